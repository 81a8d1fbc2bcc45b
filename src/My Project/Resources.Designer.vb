' Strongly typed access to the images in Resources.resx (blank placeholders in Resources\).

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("JK_DRADETRO_Kompletacja.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Atrybut_Dokumentu_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Atrybut_Dokumentu_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Atrybut_Towaru_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Atrybut_Towaru_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckBox_Checked_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CheckBox_Checked_16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CheckBox_UnChecked_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CheckBox_UnChecked_16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Dokument_16x16_niebieski() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dokument_16x16_niebieski", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_CZERWONA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_CZERWONA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_NIEBIESKA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_NIEBIESKA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_NIEBIESKA_CZERWONA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_NIEBIESKA_CZERWONA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_ZIELONA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_ZIELONA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_ZIELONA_CZERWONA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_ZIELONA_CZERWONA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_ZIELONA_NIEBIESKA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_ZIELONA_NIEBIESKA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FLAGA_ZIELONA_NIEBIESKA_CZERWONA_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FLAGA_ZIELONA_NIEBIESKA_CZERWONA_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Grad_niebieski_Jasny2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Grad_niebieski_Jasny2", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ICO_Szukaj_Formatka_32x32x32bit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ICO_Szukaj_Formatka_32x32x32bit", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Kod_Kreskowy_EAN_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Kod_Kreskowy_EAN_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Puste_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Puste_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tree_Minus_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tree_Minus_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Tree_Plus_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Tree_Plus_32x32", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZAMKNIJ_16x16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZAMKNIJ_16x16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
