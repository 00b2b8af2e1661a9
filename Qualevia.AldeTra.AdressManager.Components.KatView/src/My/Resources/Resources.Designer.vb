Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>The images of the category tree (Resources.resx).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Qualevia.AldeTra.AdressManager.Components.KatView.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Blitz() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Blitz", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BlitzOrange() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BlitzOrange", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FilterGrau() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FilterGrau", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
