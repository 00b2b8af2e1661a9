' Partial code of the project tree form that exposes its input settings as properties backed by
' mvar fields, reacts to events from the search dialog, and builds the tree grid. buildTree reads
' mvarStartmenueKonstante and mvarShowStruktur to choose the window title, set whatKindOfTree and
' pick one of the builder methods. _SearchDialog is shared state. GotFocus shows it again while it
' exists, while EndSearch and buildTree set it to Nothing. A search hit reported by the dialog is
' scrolled into view and becomes the grid's current cell.
Imports C1.Win.C1FlexGrid
Imports BPStrukturnummerReturnValues
Imports Qualevia.Allgemein.BPSearchDialogNET

Partial Public Class frmProjTree
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by buildTree to choose the kind of tree and the title. Any value outside the listed
    ''' cases builds the same project-selection tree as 1100.
    ''' </summary>
    Public Property StartmenueKonstante() As Integer
        Get
            StartmenueKonstante = mvarStartmenueKonstante
        End Get
        Set(value As Integer)
            mvarStartmenueKonstante = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only view of mvarOutAufrufparameter, so callers can read it but can't assign it through
    ''' this property.
    ''' </summary>
    Public ReadOnly Property OutAufrufparameter() As String
        Get
            OutAufrufparameter = mvarOutAufrufparameter
        End Get
    End Property

    ''' <summary>
    ''' Clearing the reference stops GotFocus from showing the dialog again and lets buildTree skip
    ''' closing it.
    ''' </summary>
    Private Sub _SearchDialog_EndSearch() Handles _SearchDialog.EndSearch
        _SearchDialog = Nothing
    End Sub
    ''' <summary>
    ''' A Nothing result means no hit. In that case a message is shown unless parNoMsg is set, and
    ''' the grid is left untouched. Otherwise the hit's row and column become the current cell of
    ''' the grid the dialog searched.
    ''' </summary>
    Private Sub _SearchDialog_PressedSuchen(parNewRowDataBzwNodeNameBzwRowIdx As FoundInfo, parNoMsg As Boolean) Handles _SearchDialog.PressedSuchen
        Dim struchtCtrlFound As C1.Win.C1FlexGrid.C1FlexGrid

        If parNewRowDataBzwNodeNameBzwRowIdx Is Nothing Then
            If Not parNoMsg Then
                ' The search text from SuchBuffer is shown between angle brackets so an empty or
                ' space-padded term can still be seen.
                MsgBox(Trt("Suche nicht erfolgreich:") & " <" & _SearchDialog.SuchBuffer & ">",
                       MsgBoxStyle.SystemModal + MsgBoxStyle.Information, Trt("Suche"))
            End If
            Exit Sub
        End If

        struchtCtrlFound = _SearchDialog.FlexForSearch
        ' If the dialog reports no grid, the hit is ignored.
        If Not struchtCtrlFound Is Nothing Then

            ' The row is scrolled into view first, and then Row and Col are set to select the
            ' found cell.
            Flex_MakeRowVisibleNewGrid(struchtCtrlFound, parNewRowDataBzwNodeNameBzwRowIdx.FlexRowIdx)
            struchtCtrlFound.Row = parNewRowDataBzwNodeNameBzwRowIdx.FlexRowIdx
            struchtCtrlFound.Col = parNewRowDataBzwNodeNameBzwRowIdx.FlexCol
        End If
    End Sub


    Private Sub C1FlexGrid1_GotFocus(sender As Object, e As EventArgs) Handles C1FlexGrid1.GotFocus

        ' Nothing happens when no dialog exists. While one exists, it is shown again with this
        ' grid and the same fixed options each time the grid gets focus, using begin-of-text
        ' matching.
        If _SearchDialog Is Nothing Then
        Else

            _SearchDialog.ShowSearchDialog(Me, C1FlexGrid1,
            Trt("Projektbaum durchsuchen"), "", "",
            True, False, True, True, EnumMatchTyp.BeginOfText, 0.0, True)

        End If

    End Sub


    Private Sub buildTree()

        ' The open dialog is ended and released before the rebuild, so grid focus no longer brings
        ' it back.
        If Not _SearchDialog Is Nothing Then
            _SearchDialog.EndSearchDialog()
            _SearchDialog = Nothing
        End If

        ' For example, 3300 gives the title "LV-Auswahl" with TREE_PROJEKTE_MIT_LV and passes 3300
        ' on to the LV builder. 4400 gives payment selection. When mvarShowStruktur is False, the
        ' matching "Only" builder runs instead.
        Select Case mvarStartmenueKonstante
            Case 1100, 1200, 1300, 2100, 3100, 4100, 4500, 5100, 5200, 6100, 6200
                Me.Text = Trt("Projektauswahl")
                whatKindOfTree = TREE_STRUKTUREN_MIT_PROJEKTEN

                If mvarShowStruktur Then
                    buildTree_StrukturenMitProjekten()
                Else
                    buildTree_ProjekteOnly()
                End If
            Case 1400, 1500, 1600
                Me.Text = Trt("Schätzungs-/Kalkulationsauswahl")
                whatKindOfTree = TREE_PROJEKTE_MIT_KPL

                If mvarShowStruktur Then
                    buildTree_ProjekteMitKPLs()
                Else
                    buildTree_ProjekteMitKPLsOnly()
                End If
            Case 2200, 2300, 2400
                Me.Text = Trt("Raumbuchauswahl")
                whatKindOfTree = TREE_PROJEKTE_MIT_RB

                If mvarShowStruktur Then
                    buildTree_ProjekteMitRBs()
                Else
                    buildTree_ProjekteMitRBsOnly()
                End If
            Case 3200, 3300, 3400, 3500, 3600
                Me.Text = Trt("LV-Auswahl")
                whatKindOfTree = TREE_PROJEKTE_MIT_LV

                If mvarShowStruktur Then
                    buildTree_ProjekteMitLVs(mvarStartmenueKonstante)
                Else
                    buildTree_ProjekteMitLVsOnly(mvarStartmenueKonstante)
                End If
            Case 4200, 4300
                Me.Text = Trt("Auftragsauswahl")
                whatKindOfTree = TREE_PROJEKTE_MIT_AUFTRAG

                If mvarShowStruktur Then
                    buildTree_ProjekteMitAuftraege()
                Else
                    buildTree_ProjekteMitAuftraegeOnly()
                End If
            Case 4400
                Me.Text = Trt("Zahlungsauswahl")
                whatKindOfTree = TREE_PROJEKTE_MIT_AUFTRAG_ZAHLUNG

                If mvarShowStruktur Then
                    buildTree_ProjekteMitAuftraegeZahlungen()
                Else
                    buildTree_ProjekteMitAuftraegeZahlungenOnly()
                End If
            Case Else
                Me.Text = Trt("Projektauswahl")
                whatKindOfTree = TREE_STRUKTUREN_MIT_PROJEKTEN

                If mvarShowStruktur Then
                    buildTree_StrukturenMitProjekten()
                Else
                    buildTree_ProjekteOnly()
                End If
        End Select

        ' Autosizes column 0 only (from column 0 to column 0), with no extra space.
        C1FlexGrid1.AutoSizeCols(0, 0, 0)

    End Sub

    ''' <summary>
    ''' Private flag backed by mvarInShowUnassignedProjekts. Like InShowGeschlosseneProjekte below,
    ''' it can only be set from inside the class.
    ''' </summary>
    Private Property InShowUnassignedProjekts As Boolean
        Get
            InShowUnassignedProjekts = mvarInShowUnassignedProjekts
        End Get
        Set(value As Boolean)
            mvarInShowUnassignedProjekts = value
        End Set
    End Property
    Public Property InIsStudent As Boolean
        Get
            InIsStudent = mvarInIsStudent
        End Get
        Set(value As Boolean)
            mvarInIsStudent = value
        End Set
    End Property
    Private Property InShowGeschlosseneProjekte As Boolean
        Get
            InShowGeschlosseneProjekte = mvarInShowGeschlosseneProjekte
        End Get
        Set(value As Boolean)
            mvarInShowGeschlosseneProjekte = value
        End Set
    End Property
    ''' <summary>
    ''' Stores only the filter text. This property does not check or apply it.
    ''' </summary>
    Public Property InProNrFilter As String
        Get
            InProNrFilter = mvarInProNrFilter
        End Get
        Set(value As String)
            mvarInProNrFilter = value
        End Set
    End Property
    Public Property InStrukturIDFilter As Integer
        Get
            InStrukturIDFilter = mvarInStrukturIDFilter
        End Get
        Set(value As Integer)
            mvarInStrukturIDFilter = value
        End Set
    End Property
    Public Property InProjektIdToPositionTo As Integer
        Get
            InProjektIdToPositionTo = mvarInProjektIdToPositionTo
        End Get
        Set(value As Integer)
            mvarInProjektIdToPositionTo = value
        End Set
    End Property
    ''' <summary>
    ''' Any index other than 0 counts as on, including -1 when the combo box has no selection.
    ''' </summary>
    Private ReadOnly Property bProFilterIsOn As Boolean
        Get
            If cmbProFilter.SelectedIndex = 0 Then
                bProFilterIsOn = False
            Else
                bProFilterIsOn = True
            End If
        End Get
    End Property
    ''' <summary>
    ''' Read-only here. Its backing field decides in buildTree whether the builders that show
    ''' structure run or the "Only" variants do.
    ''' </summary>
    Public ReadOnly Property ShowStruktur As Boolean
        Get
            ShowStruktur = mvarShowStruktur
        End Get
    End Property
    ''' <summary>
    ''' This property and the three below only store position and size values. Nothing here applies
    ''' them to the form.
    ''' </summary>
    Public Property InFormPosX As Integer
        Get
            InFormPosX = mvarInFormPosX
        End Get
        Set(value As Integer)
            mvarInFormPosX = value
        End Set
    End Property
    Public Property InFormPosY As Integer
        Get
            InFormPosY = mvarInFormPosY
        End Get
        Set(value As Integer)
            mvarInFormPosY = value
        End Set
    End Property
    Public Property InFormHeight As Integer
        Get
            InFormHeight = mvarInFormHeight
        End Get
        Set(value As Integer)
            mvarInFormHeight = value
        End Set
    End Property
    Public Property InFormWidth As Integer
        Get
            InFormWidth = mvarInFormWidth
        End Get
        Set(value As Integer)
            mvarInFormWidth = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the value only. No range is enforced, so zero or negative values are kept as given.
    ''' </summary>
    Public Property InMaxAnzProjs As Integer
        Get
            InMaxAnzProjs = mvarInMaxAnzProjs
        End Get
        Set(value As Integer)
            mvarInMaxAnzProjs = value
        End Set
    End Property

End Class
