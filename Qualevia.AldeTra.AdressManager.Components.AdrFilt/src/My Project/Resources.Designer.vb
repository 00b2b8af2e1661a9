' My.Resources of the filter tree (the SDK build does not generate this file): the images of its ImageList,
' embedded from Resources.resx as Qualevia.AldeTra.AdressManager.Components.AdrFilt.Resources.resources.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Qualevia.AldeTra.AdressManager.Components.AdrFilt.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function Bild(ByVal name As String) As System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property FILTER_DEFAULT As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_DEFAULT")
            End Get
        End Property
        Friend ReadOnly Property FILTER_BEN As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_BEN")
            End Get
        End Property
        Friend ReadOnly Property FILTER_FELD As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_FELD")
            End Get
        End Property
        Friend ReadOnly Property FILTER_ERWEI As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_ERWEI")
            End Get
        End Property
        Friend ReadOnly Property FILTER_JUST As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_JUST")
            End Get
        End Property
        Friend ReadOnly Property FILTER_TEXT As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_TEXT")
            End Get
        End Property
        Friend ReadOnly Property FILTER_FARBE As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_FARBE")
            End Get
        End Property
        Friend ReadOnly Property MARKER_RED As System.Drawing.Bitmap
            Get
                Return Bild("MARKER_RED")
            End Get
        End Property
        Friend ReadOnly Property MARKER_GREEN As System.Drawing.Bitmap
            Get
                Return Bild("MARKER_GREEN")
            End Get
        End Property
        Friend ReadOnly Property MARKER_BLUE As System.Drawing.Bitmap
            Get
                Return Bild("MARKER_BLUE")
            End Get
        End Property
        Friend ReadOnly Property MARKER_YELLOW As System.Drawing.Bitmap
            Get
                Return Bild("MARKER_YELLOW")
            End Get
        End Property
        Friend ReadOnly Property MARKER_ORANGE As System.Drawing.Bitmap
            Get
                Return Bild("MARKER_ORANGE")
            End Get
        End Property
        Friend ReadOnly Property FILTER_KAT As System.Drawing.Bitmap
            Get
                Return Bild("FILTER_KAT")
            End Get
        End Property
        Friend ReadOnly Property FILT_KATEGORIE As System.Drawing.Bitmap
            Get
                Return Bild("FILT_KATEGORIE")
            End Get
        End Property
        Friend ReadOnly Property FILT_KATEGORIE_GRAY As System.Drawing.Bitmap
            Get
                Return Bild("FILT_KATEGORIE_GRAY")
            End Get
        End Property
        Friend ReadOnly Property FILT_KATEGORIE_LIGHTGRAY As System.Drawing.Bitmap
            Get
                Return Bild("FILT_KATEGORIE_LIGHTGRAY")
            End Get
        End Property
        Friend ReadOnly Property FILT_PROJ As System.Drawing.Bitmap
            Get
                Return Bild("FILT_PROJ")
            End Get
        End Property
        Friend ReadOnly Property FILT_AUFTRAGNEHMER As System.Drawing.Bitmap
            Get
                Return Bild("FILT_AUFTRAGNEHMER")
            End Get
        End Property
        Friend ReadOnly Property FILT_PERSON_AU As System.Drawing.Bitmap
            Get
                Return Bild("FILT_PERSON_AU")
            End Get
        End Property
        Friend ReadOnly Property FILT_BIETER As System.Drawing.Bitmap
            Get
                Return Bild("FILT_BIETER")
            End Get
        End Property
        Friend ReadOnly Property FILT_BAUHERR As System.Drawing.Bitmap
            Get
                Return Bild("FILT_BAUHERR")
            End Get
        End Property
        Friend ReadOnly Property FILT_PERSON_AS As System.Drawing.Bitmap
            Get
                Return Bild("FILT_PERSON_AS")
            End Get
        End Property
    End Module
End Namespace
