' Stand-in for the library's numeric grid column: its cells are edited with a NumericUpDown, so a
' value typed in is held to Minimum..Maximum with DecimalPlaces decimals.

Public Class JK_DGV_NUD_Column
    Inherits DataGridViewColumn

    Public Property Minimum As Decimal = 0
    Public Property Maximum As Decimal = 100
    Public Property DecimalPlaces As Integer = 0

    Public Sub New()
        MyBase.New(New JK_DGV_NUD_Cell)
    End Sub

    Public Overrides Function Clone() As Object
        Dim _Kopia As JK_DGV_NUD_Column = MyBase.Clone()
        _Kopia.Minimum = Minimum
        _Kopia.Maximum = Maximum
        _Kopia.DecimalPlaces = DecimalPlaces
        Return _Kopia
    End Function

End Class

Public Class JK_DGV_NUD_Cell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(JK_DGV_NUD_EditingControl)
        End Get
    End Property

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' The text box cell's own setup is left out: it would put a text box in place of the NumericUpDown.
        Dim _Kolumna As JK_DGV_NUD_Column = OwningColumn
        Dim _Edycja As JK_DGV_NUD_EditingControl = DataGridView.EditingControl
        _Edycja.Inicjuj(_Kolumna.Minimum, _Kolumna.Maximum, _Kolumna.DecimalPlaces, GetValue(rowIndex))
    End Sub

End Class

Public Class JK_DGV_NUD_EditingControl
    Inherits NumericUpDown
    Implements IDataGridViewEditingControl

    Private _Inicjowanie As Boolean

    Friend Sub Inicjuj(ByVal _Minimum As Decimal, ByVal _Maximum As Decimal, ByVal _Miejsca As Integer, ByVal _Wartosc As Object)
        _Inicjowanie = True
        Minimum = _Minimum
        Maximum = _Maximum
        DecimalPlaces = _Miejsca
        Dim _Liczba As Decimal = 0
        If Not IsDBNull(_Wartosc) AndAlso Not IsNothing(_Wartosc) AndAlso IsNumeric(_Wartosc) Then _Liczba = CDec(_Wartosc)
        Value = Math.Min(Math.Max(_Liczba, Minimum), Maximum)
        EditingControlValueChanged = False
        _Inicjowanie = False
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
        MyBase.OnValueChanged(e)
        Zmiana()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Zmiana()
    End Sub

    Private Sub Zmiana()
        If _Inicjowanie Then Exit Sub
        EditingControlValueChanged = True
        EditingControlDataGridView?.NotifyCurrentCellDirty(True)
    End Sub

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

    ''' <summary>
    ''' The typed text, held to the bounds; unchanged, the cell's own value (which code may have set
    ''' meanwhile).
    ''' </summary>
    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            If Not EditingControlValueChanged AndAlso Not IsNothing(EditingControlDataGridView) Then Return EditingControlDataGridView.CurrentCell.Value & ""
            ValidateEditText()
            Return Value.ToString
        End Get
        Set(ByVal _Wartosc As Object)
            _Inicjowanie = True
            Text = _Wartosc & ""
            ValidateEditText()
            _Inicjowanie = False
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return Cursors.Default
        End Get
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Font = dataGridViewCellStyle.Font
    End Sub

    Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case keyData And Keys.KeyCode
            Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End
                Return True
        End Select
        Return Not dataGridViewWantsInputKey
    End Function

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return EditingControlFormattedValue
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        If selectAll Then MyBase.Select(0, Text.Length)
    End Sub

End Class
