Imports Qualevia.AldeTra.AdressManager.Common

Partial Public Class frmAdressManager

    ''' <summary>
    ''' Start-up: joins the post receiver, the long-text editors and the bindings, fills the ribbon, lists and
    ''' settings, then takes the start properties as a STARTSHOW message does (database, caption, view, position).
    ''' </summary>
    Private Sub frmAdressManager_Load(sender As Object, e As EventArgs) Handles Me.Load
        Logic.Instance.instForm = Me
        clsPost = New bp_Runtime.bp_PostClass
        AddHandler clsPost.PostReceive, AddressOf clsPost_PostReceive
        Dim oPost As bp_Runtime.bp_Post = clsPost ' FormClosing only lets go of clsPost (a COM release): the receiver is detached here
        AddHandler FormClosed, Sub() RemoveHandler oPost.PostReceive, AddressOf clsPost_PostReceive

        briteRo_LangTXT = New ctrlHeHost With {.Dock = DockStyle.Fill}
        PanelLangText.Controls.Add(briteRo_LangTXT)
        AddHandler briteRo_LangTXT.Change, AddressOf briteRo_LangTXT_Change
        AddHandler briteRo_LangTXT.Saved, AddressOf briteRo_LangTXT_Saved
        briteRo_ZusAdr = New ctrlHeHost With {.Dock = DockStyle.Fill}
        PanelLangTextZus.Controls.Add(briteRo_ZusAdr)
        AddHandler briteRo_ZusAdr.Change, AddressOf briteRo1_ZusAdr_Change
        AddHandler briteRo_ZusAdr.Saved, AddressOf briteRo1_ZusAdr_Saved

        If DatabasePath <> "" AndAlso UCase(DatabasePath) <> UCase(DbPath.GetDbPath(DbPath.DatabaseEnum.Addresses)) Then
            DatabaseWrapper.Instance.CloseDbConnection()
            DbPath.ChangeDbPath(DbPath.DatabaseEnum.Addresses, DatabasePath)
            AdrKonvertierung()
        End If
        ShowCaption()

        With Logic.Instance
            ConnectAddressControlsToBindingSourceAdrSB(.BindingSourceAdrSB)
            ConnectZusAddressControlsToBindingSourceZusAdr(.BindingSourceZusAdr)
            ConnectSachbearbeiterControlsToBindingSourceSB(.BindingSourceSB)
            AddHandler .BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
            AddHandler .BindingSourceZusAdr.CurrentChanged, AddressOf BindingSourceZusAdr_CurrentChanged
            AddHandler .BindingSourceAdrSB.DataSourceChanged, AddressOf BindingSourceAdrSB_DataSourceChanged
            AddHandler .BindingSourceSB.DataSourceChanged, AddressOf BindingSourceSB_DataSourceChanged
            AddHandler .BindingSourceSB.ListChanged, AddressOf BindingSourceSB_DataSourceChanged ' also after AddNew and RemoveCurrent
            AddHandler .BindingSourceSB.ListChanged, Sub() ListBoxSB.Invalidate() ' Mono's list box doesn't draw a changed item again
        End With
        fill_RibbonQat()
        PopulateLetterPanel()
        ReadComboBoxes()
        FillComboBox_Land(cmbLand)
        FillComboBox_Land(cmbZLand)
        FillComboBox_Land(cmbSB_Land)
        Initialize_DragDrop()
        Initialize_SearchFunctionality()
        LoadSetting_FRMStartLocationSize()
        Logic.Instance.LastSort = Bechwin_Eintrag(GlobalAppName, "LastSort") ' the first address view sorts by it (SetCurrentView)

        ' The address view loads the addresses; then ViewMode "2" shows the contact persons and "3" the complete view
        ' (the values SwitchView sets and Take reads).
        For Each btnView As C1.Win.C1Ribbon.RibbonToggleButton In {RibbonToggleButton_ADRview, If(ViewMode = "2", RibbonToggleButton_SBview, If(ViewMode = "3", RibbonToggleButton_COMPLETEview, RibbonToggleButton_ADRview))}
            btnView.Pressed = True
            RibbonToggleButton_SwitchView(btnView, e)
        Next
        AdrZusatzFelderNamenLesen()
        PositioniereId(CInt(Val(AdressID)))
        For i As Integer = 0 To Logic.Instance.BindingSourceSB.Count - 1
            If CStr(Logic.Instance.BindingSourceSB(i).SB_ID) = SBIDwanted Then Logic.Instance.BindingSourceSB.Position = i
        Next
        SetStatusBarLabels()
    End Sub

    ''' <summary>The delayed actions that set Timer1.Tag: SEARCH (quick search box), CLOSE and FORM_SETACTIVEWINDOWTHREAD (post messages).</summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Select Case CStr(Timer1.Tag)
            Case "SEARCH"
                If Logic.Instance.SearchStringInDatasource(iSearchInDataIndex, ToolStripTextBoxSuchen.Text & "*", 0, False) > 0 Then
                    MyBechFlex.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
                    Logic.Instance.BindingSourceAdrSB.Position = Logic.Instance.GetNextIndexOfSearchResult()
                End If
            Case "CLOSE"
                Me.Close()
            Case "FORM_SETACTIVEWINDOWTHREAD"
                Form_SetActiveWindowThread(Me.Handle.ToInt32)
        End Select
    End Sub
End Class
