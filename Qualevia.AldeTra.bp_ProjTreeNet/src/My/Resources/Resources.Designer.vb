' My.Resources of the project tree dialog (the SDK build does not generate this file): the three filter-button
' bitmaps of Resources.resx.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Qualevia.AldeTra.bp_ProjTreeNet.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property btnprofilter_weiss() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnprofilter_weiss"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnprofilter_gelb() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnprofilter_gelb"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnclearstrukturfilter() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnclearstrukturfilter"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
