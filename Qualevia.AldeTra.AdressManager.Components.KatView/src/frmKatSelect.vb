''' <summary>
''' Lists the category templates not yet assigned to the address, by mode: main categories, sub
''' categories of ParentKAT, or the LB categories (sub categories of "LB"). OK (or a double click)
''' returns the pick in SelectedKAT.
''' </summary>
Public Class frmKatSelect
    Inherits Form

    ''' <summary>
    ''' LB_SELECTION and LB share the value 1, and Load has no case for it, so either name ends in
    ''' Case Else and shows the LB list.
    ''' </summary>
    Public Enum KatSelectionModeEnum
        HAUPTKAT_SELECTION = 0
        LB_SELECTION = 1
        LB = 1
        UNTERKAT_SELECTION = 2
    End Enum

    Public Property AddressID As Integer
    Public Property KatSelectionMode As KatSelectionModeEnum
    Public Property ParentKAT As String

    Public ReadOnly Property SelectedKAT As String
        Get
            Return CStr(lstKAT.SelectedItem)
        End Get
    End Property

    Private WithEvents lstKAT As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}
    ''' <summary>
    ''' OK starts disabled and only an item selection turns it on; its DialogResult closes the form
    ''' when it is clicked.
    ''' </summary>
    Private WithEvents btnOK As New Button With {.Text = Trt("OK"), .DialogResult = DialogResult.OK, .Enabled = False, .Dock = DockStyle.Right}
    Private btnAbbrechen As New Button With {.Text = Trt("Abbrechen"), .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

    Public Sub New()
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 30, .Padding = New Padding(4)}
        pnl.Controls.AddRange({btnOK, btnAbbrechen})
        Controls.AddRange({lstKAT, pnl})
        AcceptButton = btnOK
        CancelButton = btnAbbrechen
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ClientSize = New Size(260, 320)
    End Sub

    ''' <summary>
    ''' The list is filled on Load, so AddressID, KatSelectionMode and ParentKAT must be set before
    ''' the form is shown; ParentKAT is read only in UNTERKAT_SELECTION.
    ''' </summary>
    Private Sub frmKatSelect_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Select Case KatSelectionMode
            Case KatSelectionModeEnum.HAUPTKAT_SELECTION
                Text = Trt("Hauptkategorie wählen")
                lstKAT.Items.AddRange(dbLogic.GetVorgabenForAdrID(AddressID, Nothing).ToArray)
            Case KatSelectionModeEnum.UNTERKAT_SELECTION
                Text = Trt("Unterkategorie wählen") & ": " & ParentKAT
                lstKAT.Items.AddRange(dbLogic.GetVorgabenForAdrID(AddressID, ParentKAT).ToArray)
            Case Else
                Text = Trt("LB") & "-" & Trt("Kategorie")
                ' The LB list asks for the sub categories of "LB", which is the main category that
                ' the main-category list leaves out.
                lstKAT.Items.AddRange(dbLogic.GetVorgabenForAdrID(AddressID, "LB").ToArray)
        End Select
    End Sub

    Private Sub lstKAT_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstKAT.SelectedIndexChanged
        btnOK.Enabled = lstKAT.SelectedIndex >= 0
    End Sub

    Private Sub lstKAT_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstKAT.DoubleClick
        ' A double click with nothing selected leaves the dialog open, which matches the rule that
        ' keeps OK disabled.
        If lstKAT.SelectedIndex >= 0 Then DialogResult = DialogResult.OK
    End Sub
End Class
