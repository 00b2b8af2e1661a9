' Holds the form's settable string options and the work done when the window is activated. The
' properties only store values in backing fields, except that setting Modulkennung can also switch
' on the bNO_LIZ flag. On the first activation the Activated handler does one-time setup: it
' connects the filter tree to the database and fills the sort tree. It also starts background
' updates for the current main and additional address, builds the three context menus and applies
' edit, TAPI and focus settings. Later activations only bring the window to the front.
Imports Qualevia.AldeTra.AdressManager.Common

Partial Class frmAdressManager
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region " Eigene Properties "

    Private WithEvents ctxMenuSB As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ctxMenuZusAdress As System.Windows.Forms.ContextMenuStrip
    Private WithEvents ctxMenuGrid As System.Windows.Forms.ContextMenuStrip

    Public Property FillTextBox() As String
        Get
            Return (strfFillTextBox)
        End Get
        Set(ByVal Value As String)
            strfFillTextBox = Value
        End Set
    End Property

    Public Property Modulkennung() As String
        Get
            Return (strfModulkennung)
        End Get

        Set(ByVal Value As String)
            strfModulkennung = Value
            ' Compares the first 12 characters, so a shorter value such as "QUALEVIA" cannot
            ' match; the flag is only ever set to True here, never cleared.
            If Strings.Left(strfModulkennung, 12) = "QUALEVIA_BIT" Then
                bNO_LIZ = True
            End If
        End Set
    End Property

    Public Property Caption() As String
        Get
            Return (strfCaption)
        End Get
        Set(ByVal Value As String)
            strfCaption = Value
        End Set
    End Property


    Public Property AdressID() As String
        Get
            Return (strfAdressID)
        End Get
        Set(ByVal Value As String)
            strfAdressID = Value
        End Set
    End Property

    Public Property DatabasePath() As String
        Get
            Return (strfDatabasePath)
        End Get
        Set(ByVal Value As String)
            strfDatabasePath = Value
        End Set
    End Property

    ' ev. NEW / EDIT / VIEW
    Public Property ViewMode() As String
        Get
            Return (strfViewMode)
        End Get
        Set(ByVal Value As String)
            strfViewMode = Value
        End Set
    End Property


    ' Sachbearbeiter ID, welcher im Adressmanager mit der Maske angezeigt werden soll
    Public Property SBIDwanted() As String
        Get
            ' Assigns to the property name instead of using Return, which gives the same result as
            ' the other getters.
            SBIDwanted = strfSBIDwanted
        End Get
        Set(ByVal Value As String)
            strfSBIDwanted = Value
        End Set
    End Property

#End Region

#Region " Umstrukturierte Events "

    Private Sub frmAdressManager_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The flag is set before the Try, so if setup throws part way, it is not retried on a
        ' later activation and that activation takes the Else branch instead.
        If bWasActivated = False Then ' Wenn das 1. Mal aktiviert
            bWasActivated = True

            Try
                With FilterTree1
                    ' für Filterbaum
                    If .InterfaceDB Is Nothing Then
                        .InterfaceDB = DatabaseWrapper.Instance
                        .Nodes(0).EnsureVisible()
                    End If
                End With

                ' user defined sorts in TreeView anzeigen (personalisiert und allgemein) 
                MultiSortEdit1.FillTreeViewSort()

                ' The thread is created in every case but only started when the binding source has
                ' a current row; Start passes the id as the thread's Object argument.
                Dim th As New Threading.Thread(AddressOf UpdateHeAdr)
                If Logic.Instance.BindingSourceAdrSB.Current IsNot Nothing Then
                    briteRo_LangTXT.sFormCaption = Trt("BEMERKUNG")
                    ' Current is typed Object, so .id is resolved late-bound at run time and then
                    ' converted with CInt.
                    adrID = CInt(Logic.Instance.BindingSourceAdrSB.Current.id)
                    th.Start(adrID)
                End If

                Dim thZusAdr As New Threading.Thread(AddressOf UpdateHeZusAdr)
                If Logic.Instance.BindingSourceZusAdr.Current IsNot Nothing Then
                    briteRo_ZusAdr.sFormCaption = Trt("Bemerkung Zusatzadresse")
                    ZusAdrID = CInt(Logic.Instance.BindingSourceZusAdr.Current.id)
                    thZusAdr.Start(ZusAdrID)
                Else
                    ' With no current additional address, no thread is started and the binding
                    ' source is reloaded from the full list instead.
                    Logic.Instance.BindingSourceZusAdr.DataSource = DAL.Instance.GetListZusatzADDRESS()
                End If

                ctxMenuSB = New ContextMenuStrip

                ' Each item gets its click handler directly via the Add overload that takes text,
                ' image and handler.
                ctxMenuSB.Items.Add(Trt("Neuer Sachbearbeiter"), Nothing, AddressOf ctxMenuSB_NewSB)
                ctxMenuSB.Items.Add(Trt("Sachbearbeiter löschen"), Nothing, AddressOf ctxMenuSB_DeleteCurrentSB)

                '1.) Kontextmenü für Zusatzadressen - Grid
                ctxMenuZusAdress = New ContextMenuStrip

                ctxMenuZusAdress.Items.Add(Trt("Neue Zusatzadresse"), Nothing, AddressOf ctxMenuZusAdress_NewZusAdr)
                ctxMenuZusAdress.Items.Add(Trt("Zusatzadresse löschen"), Nothing, AddressOf ctxMenuZusAdress_DeleteCurrentZusAdr)

                '3.) Kontextmenü für Hauptadress-Grid erstellen
                ctxMenuGrid = New ContextMenuStrip

                ' These keyed adds run only because of the first-activation guard; adding the same
                ' key a second time to the collection would fail.
                dictCtxMenus.Add("CopyRecords", New ToolStripMenuItem(Trt("Kopieren"), Nothing, AddressOf ctxMenuGrid_CopyGridRecords))
                dictCtxMenus.Add("PasteRecords", New ToolStripMenuItem(Trt("Einfügen"), Nothing, AddressOf ctxMenuGrid_PasteGridRecords))
                dictCtxMenus.Add("DeleteRecords", New ToolStripMenuItem(Trt("Löschen"), Nothing, AddressOf ctxMenuGrid_DeleteGridRecords))
                dictCtxMenus.Add("DetailView", New ToolStripMenuItem(Trt("Adressen-Details ein/aus"), Nothing, AddressOf ctxMenuGrid_DetailView))
                ' SetCats and ColorMarkers have no click handler of their own; they only hold the
                ' submenus added below.
                dictCtxMenus.Add("SetCats", New ToolStripMenuItem(Trt("Kategorie/n setzen")))
                dictCtxMenus.Add("ColorMarkers", New ToolStripMenuItem(Trt("Farbmarkierung setzen")))

                ctxMenuGrid.Items.Add(dictCtxMenus("CopyRecords"))
                ctxMenuGrid.Items.Add(dictCtxMenus("PasteRecords"))
                ctxMenuGrid.Items.Add(dictCtxMenus("DeleteRecords"))
                ctxMenuGrid.Items.Add(dictCtxMenus("DetailView"))
                ctxMenuGrid.Items.Add(dictCtxMenus("SetCats"))
                ctxMenuGrid.Items.Add(dictCtxMenus("ColorMarkers"))

                ' All five colour entries share ctxMenuGrid_SetColorMarkers, and the one-letter
                ' Tag (R, Y, G, B, O) is what tells them apart.
                Dim ctxToReda As New ToolStripMenuItem(Trt("Rot"), ColorBitmap.Red, AddressOf ctxMenuGrid_SetColorMarkers)
                ctxToReda.Tag = "R"
                dictCtxMenus("ColorMarkers").DropDownItems.Add(ctxToReda)

                Dim ctxToYellowa As New ToolStripMenuItem(Trt("Gelb"), ColorBitmap.Yellow, AddressOf ctxMenuGrid_SetColorMarkers)
                ctxToYellowa.Tag = "Y"
                dictCtxMenus("ColorMarkers").DropDownItems.Add(ctxToYellowa)

                Dim ctxToGreena As New ToolStripMenuItem(Trt("Grün"), ColorBitmap.Green, AddressOf ctxMenuGrid_SetColorMarkers)
                ctxToGreena.Tag = "G"
                dictCtxMenus("ColorMarkers").DropDownItems.Add(ctxToGreena)

                Dim ctxToBluea As New ToolStripMenuItem(Trt("Blau"), ColorBitmap.Blue, AddressOf ctxMenuGrid_SetColorMarkers)
                ctxToBluea.Tag = "B"
                dictCtxMenus("ColorMarkers").DropDownItems.Add(ctxToBluea)

                Dim ctxToOrangea As New ToolStripMenuItem(Trt("Orange"), ColorBitmap.Orange, AddressOf ctxMenuGrid_SetColorMarkers)
                ctxToOrangea.Tag = "O"
                dictCtxMenus("ColorMarkers").DropDownItems.Add(ctxToOrangea)

                ' Removing the marker uses a separate handler and has no Tag.
                dictCtxMenus("ColorMarkers").DropDownItems.Add(New ToolStripMenuItem(Trt("Farbmarkierung löschen"), Nothing, AddressOf ctxMenuGrid_SetColorMarkersRemove))

                Dim ctxToHauptKat As New ToolStripMenuItem(Trt("Allgemeine Kategorien zuordnen"), Nothing, AddressOf ctxMenuGrid_VorhandeneHaptKat)
                dictCtxMenus("SetCats").DropDownItems.Add(ctxToHauptKat)

                Dim ctxToLbKat As New ToolStripMenuItem(Trt("LB-Kategorie"), Nothing, AddressOf ctxMenuGrid_LBKategorie)
                dictCtxMenus("SetCats").DropDownItems.Add(ctxToLbKat)

                Dim ctxRemCats As New ToolStripMenuItem(Trt("Alle zugeordneten Kategorien entfernen"), Nothing, AddressOf ctxMenuGrid_AllKatsDelete)
                dictCtxMenus("SetCats").DropDownItems.Add(ctxRemCats)

                ' Logs the elapsed time from EndStopWatch2 in milliseconds after the menus are
                ' built.
                ProgDebugOut("______________frmAdressManagerLoad -> Menüs einrichten: " & GetStringOfDuration(EndStopWatch2(), "msec"), False)
                Setze_UserverwLeseStatus(DbPath.GetDbPath(DbPath.DatabaseEnum.Adressen))
                SETAdressEditierStatus()

                SetImages4TabEdit()

                Call ActivateTapi()

                ' Passes the form's window handle converted to a 32-bit integer.
                Call Form_SetActiveWindowThread(Me.Handle.ToInt32)
                bWasActivated = True

                ' Focus goes to the search box as the last setup step, once the menus and status
                ' have been applied.
                ToolStripTextBoxSuchen.Focus()

            Catch exfEx As Exception
                ' Logs the full exception text, then shows only the message to the user with the
                ' form's title.
                ProgDebugOut("frmAdressManager_Activated: " & exfEx.ToString(), False)
                MessageBox.Show(Me, exfEx.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            Try
                ' Turning topmost on and straight off again brings the window to the front without
                ' leaving it on top; any error here is ignored.
                Call Form_SetTopMost(Me, True, True)
                Call Form_SetTopMost(Me, False, True)
            Catch exfEx2 As Exception
            End Try
        End If
        bWasActivated = True

        ' Runs on both branches, so the cursor is reset after the first activation and after every
        ' later one.
        Me.Cursor = Cursors.Default
    End Sub

#End Region

End Class
