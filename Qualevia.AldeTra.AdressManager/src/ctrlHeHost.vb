''' <summary>
''' Wraps the hosted editor control briteRo in a user control. Its properties and methods pass
''' straight through to briteRo, and its Change and Saved events are re-raised with the original
''' sender and arguments. Focus loss goes through the Leave handler attached in New, which ends
''' in-place activation before LostF fires. Nothing is cached here, so every read reflects briteRo's
''' current state.
''' </summary>
Public Class ctrlHeHost
    Public Event Change(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Saved(ByVal sender As Object, ByVal e As AxbpHE.__bp_HE_SavedEvent)
    Public Event LostF(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Enabled As Boolean
        Get
            Return briteRo.Enabled
        End Get
        Set(ByVal value As Boolean)
            briteRo.Enabled = value
        End Set
    End Property
    Public Property sFormCaption() As String
        Get
            Return briteRo.sFormCaption
        End Get
        Set(ByVal Value As String)
            briteRo.sFormCaption = Value
        End Set
    End Property
    'Inhaltstransfer Document <> Browser
    Public Function MemToDoc(ByRef aByte() As Byte) As Boolean
        MemToDoc = briteRo.MemToDoc(aByte)
    End Function

    Public Property sDateiname() As String
        Get
            Return briteRo.sDateiname
        End Get
        Set(ByVal Value As String)
            briteRo.sDateiname = Value
        End Set
    End Property

    Public Property SelText As String
        Get
            Return briteRo.SelText
        End Get
        Set(value As String)
            briteRo.SelText = value
        End Set
    End Property

    Public Function DocToMem(ByRef aByte() As Byte) As Boolean
        ' The array is passed on ByRef, and briteRo's Boolean result is returned unchanged.
        DocToMem = briteRo.DocToMem(aByte)
    End Function
    Public Sub InitNewDoc()
        briteRo.InitNewDoc()
    End Sub

    Private Sub briteRo_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles briteRo.Change
        RaiseEvent Change(sender, e)
    End Sub

    Private Sub briteRo_Saved(ByVal sender As Object, ByVal e As AxbpHE.__bp_HE_SavedEvent) Handles briteRo.Saved
        RaiseEvent Saved(sender, e)
    End Sub

    ''' <summary>
    ''' Wired to briteRo.Leave in New, not through Handles; sender must be an AxHost. UIDeactivate ends
    ''' the editor's in-place UI activation before listeners see LostF.
    ''' </summary>
    Private Sub briteRo_LostFocus(sender As Object, e As EventArgs)
        Dim m_oP As IOleInPlaceObject
        ' DirectCast throws if sender is not an Axbp_HE. TryCast yields Nothing when the OCX lacks
        ' IOleInPlaceObject; then deactivation is skipped, but LostF is still raised.
        m_oP = TryCast(DirectCast(sender, AxbpHE.Axbp_HE).GetOcx, IOleInPlaceObject)
        If m_oP IsNot Nothing Then m_oP.UIDeactivate()
        RaiseEvent LostF(sender, e)
    End Sub

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        AddHandler briteRo.Leave, AddressOf briteRo_LostFocus
    End Sub
End Class
