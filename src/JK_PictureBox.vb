''' <summary>
''' Wraps an inner PictureBox and Label, exposing their settings as single properties and, when the
''' label is hidden or shown, resizing the picture to take over or free up the label's space.
''' </summary>
Public Class JK_PictureBox

    '' ************ PictureBox 
    Public Property PictureBox_SizeMode() As PictureBoxSizeMode    '' PictureBox 1
        Get
            ' The get and set simply pass through to the inner control, so the wrapper keeps no
            ' copy of the mode.
            Return PictureBox.SizeMode
        End Get
        Set(ByVal Value As PictureBoxSizeMode)
            PictureBox.SizeMode = Value
        End Set
    End Property
    Public Property PictureBox_ImageLocation() As String    '' PictureBox 2
        Get
            Return PictureBox.ImageLocation
        End Get
        Set(ByVal Value As String)
            PictureBox.ImageLocation = Value
        End Set
    End Property
    Public Property PictureBox_Image() As Image    '' PictureBox 3
        Get
            Return PictureBox.Image
        End Get
        Set(ByVal Value As Image)
            PictureBox.Image = Value
        End Set
    End Property
    '' ************ Label 
    Public Property Label_Text() As String    '' Label 1
        Get
            Return Label.Text
        End Get
        Set(ByVal Value As String)
            Label.Text = Value
        End Set
    End Property
    Public Property Label_Visible() As Boolean    '' Label 2
        Get
            Return Label.Visible
        End Get
        Set(ByVal Value As Boolean)
            ' The label is toggled before resizing, but the height formulas read only positions,
            ' not visibility.
            Label.Visible = Value
            ' With Label.Top 100, Label.Height 20, PictureBox.Top 0 and a bottom margin of 3,
            ' hiding gives a height of 120 and showing gives 97, which ends the picture just above
            ' the label.
            If Value = False Then
                PictureBox.Height = Label.Top + Label.Height
            Else
                PictureBox.Height = Label.Top - PictureBox.Top - PictureBox.Margin.Bottom
            End If
        End Set
    End Property

End Class
