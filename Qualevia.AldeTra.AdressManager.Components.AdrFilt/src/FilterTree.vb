' Shows a WinForms tree of address filters and turns clicks on its nodes into filter events.
' Setting InterfaceDB runs BuildTree. BuildTree puts the user-defined filters first, building them
' from flat filter-definition rows linked by ID and ParentID. It then adds a "general" branch with
' colour, category, project and AS-trade filters. A left click raises FilterApply with the
' cFilterBase kept in the node's Tag, or FilterApplyLangtext for string tags. A right click sorts
' the node by its own Name and its ancestors' Names and fills one shared context menu, whose
' handlers change both the tree and the database. Node Name keys such as "CUSTOM_FILTERS" and
' "SINGLE_FIELD_FILTERS" link building, sorting, menus and the public update methods, so renaming
' one breaks lookups elsewhere.
Imports System.IO
Imports System.Xml.Serialization
Imports Qualevia.AldeTra.AdressManager.Common

Public Class FilterTree : Inherits TreeView

    ''' <summary>
    ''' A single menu reused for every right click; the Create_*_ContextMenu routines empty it and
    ''' refill it from menuItems before each Show.
    ''' </summary>
    Private ctxMenu As ContextMenuStrip
    ''' <summary>
    ''' Built once in the constructor and keyed by names such as "ApplyFilter"; the menu builders
    ''' look items up by these exact keys, so an unknown key throws KeyNotFoundException.
    ''' </summary>
    Private menuItems As Dictionary(Of String, ToolStripItem)
    ''' <summary>
    ''' Maps the upper-cased text of each row whose ParentID is the single-field root ID to that
    ''' row's ID. Add and edit use it to reuse an existing field parent row instead of inserting a
    ''' second one. It is recreated on every CreateCustomFiltersTreeNode call.
    ''' </summary>
    Private dict_SFF_Parent_Nodes As Dictionary(Of String, Integer)

    ''' <summary>
    ''' Carries the cFilterBase taken from the chosen node's Tag, wrapped in FilterEventArgs with
    ''' this control as sender.
    ''' </summary>
    Public Event FilterApply As EventHandler(Of FilterEventArgs)
    Public Delegate Sub FilterApplyLangtextEventHandler(ByVal SuchWort As String)
    ''' <summary>
    ''' Raised with a Langtext node's text when it is applied, and with an empty string from the
    ''' Langtext add menu item.
    ''' </summary>
    Public Event FilterApplyLangtext As FilterApplyLangtextEventHandler
    Public Delegate Sub DeactivateFilterEventHandler(ByVal sDum As String)
    ''' <summary>
    ''' Always raised with an empty string; the parameter carries no data.
    ''' </summary>
    Public Event DeactivateFilter As DeactivateFilterEventHandler

    ''' <summary>
    ''' Filled in CreateCustomFiltersTreeNode from the rows keyed "Quick", "Special" and "Suchwort".
    ''' They mark the root rows of the single-field, multi-field and Langtext groups and become the
    ''' ParentID of newly stored entries.
    ''' </summary>
    Private iSFF_ROOT_ID, iMFF_ROOT_ID, iLFF_ROOT_ID As Integer     ' IDs in der Filter_Def-Table

    ''' <summary>
    ''' Result of IdentifyTreeNode; it decides which context menu is shown and how
    ''' ctxMenuItem_DeleteFilter and DeleteFilterNodes behave.
    ''' </summary>
    Private Enum NodeTypeEnum
        UNKNOWN = 0
        SFF_ROOT_NODE = 1
        SFF_PARENT_NODE = 2
        SFF_FILTER_NODE = 3
        MFF_ROOT_NODE = 4
        MFF_FILTER_NODE = 5
        FIX_FILTER_NODE = 6
        LT_FILTER_NODE = 7
        LT_PARENT_NODE = 8
    End Enum

#Region "Konstruktor"

    ''' <summary>
    ''' Prepares the menu items and image list only; the tree stays empty until InterfaceDB is set
    ''' to a non-null database.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        BeginUpdate()
        BackColor = Color.FromArgb(164, 195, 235)

        ctxMenu = New ContextMenuStrip()
        menuItems = CreateMenuItems()
        dict_SFF_Parent_Nodes = New Dictionary(Of String, Integer)

        ' Nodes refer to these images by key string, so a key used in node creation must be added
        ' here to show that image.
        ImageList = New ImageList()
        ImageList.Images.Add("FILTER_DEFAULT", My.Resources.FILTER_DEFAULT)
        ImageList.Images.Add("FILTER_JUST_BEN", My.Resources.FILTER_BEN)
        ImageList.Images.Add("FILTER_FELD", My.Resources.FILTER_FELD)
        ImageList.Images.Add("FILTER_ERWEI", My.Resources.FILTER_ERWEI)
        ImageList.Images.Add("FILTER_JUST", My.Resources.FILTER_JUST)
        ImageList.Images.Add("FILTER_TEXT", My.Resources.FILTER_TEXT)
        ImageList.Images.Add("FILTER_FARBE", My.Resources.FILTER_FARBE)

        ImageList.Images.Add("MARKER_RED", My.Resources.MARKER_RED)
        ImageList.Images.Add("MARKER_GREEN", My.Resources.MARKER_GREEN)
        ImageList.Images.Add("MARKER_BLUE", My.Resources.MARKER_BLUE)
        ImageList.Images.Add("MARKER_YELLOW", My.Resources.MARKER_YELLOW)
        ImageList.Images.Add("MARKER_ORANGE", My.Resources.MARKER_ORANGE)

        ImageList.Images.Add("FILTER_KAT", My.Resources.FILTER_KAT)
        ImageList.Images.Add("FILT_KATEGORIE", My.Resources.FILT_KATEGORIE)
        ImageList.Images.Add("FILT_KATEGORIE_GRAY", My.Resources.FILT_KATEGORIE_GRAY)
        ImageList.Images.Add("FILT_KATEGORIE_LIGHTGRAY", My.Resources.FILT_KATEGORIE_LIGHTGRAY)
        ImageList.Images.Add("FILT_PROJ", My.Resources.FILT_PROJ)
        ImageList.Images.Add("FILT_AUFTRAGNEHMER", My.Resources.FILT_AUFTRAGNEHMER)
        ImageList.Images.Add("FILT_PERSON_AU", My.Resources.FILT_PERSON_AU)
        ImageList.Images.Add("FILT_BIETER", My.Resources.FILT_BIETER)
        ImageList.Images.Add("FILT_BAUHERR", My.Resources.FILT_BAUHERR)
        ImageList.Images.Add("FILT_PERSON_AS", My.Resources.FILT_PERSON_AS)

        ' Keeps the selected filter highlighted while focus is elsewhere, so the user still sees
        ' which node was last chosen.
        HideSelection = False
        EndUpdate()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The value lives on cDbLogic.dbLogic, not in this control. Assigning a database rebuilds the
    ''' whole tree from it; assigning Nothing only empties the tree.
    ''' </summary>
    Public Property InterfaceDB() As IDatabase
        Get
            Return cDbLogic.dbLogic.InterfaceDB
        End Get
        Set(value As IDatabase)
            cDbLogic.dbLogic.InterfaceDB = value
            If value IsNot Nothing Then
                BuildTree(cDbLogic.dbLogic.DbGetFilterEntries())
            Else
                Nodes.Clear()
            End If
        End Set
    End Property

#End Region

#Region "private function"


    ''' <summary>
    ''' Rebuilds every node from scratch in a fixed order: the custom-filter subtree at index 0,
    ''' then GENERAL_FILTERS with colour, category and AS children. Stopwatch 3 times each step for
    ''' the debug output. The rebuild ends with everything expanded except the Auftragnehmer node.
    ''' </summary>
    Private Sub BuildTree(ByVal dbEntries As IList(Of cDbFilterEntry))
        Dim ChildNode As TreeNode

        StartStopWatch3()
        BeginUpdate()
        Nodes.Clear()
        ProgDebugOut("__________________Sub BuildTree ->  Me.Nodes.Clear(): " & GetStringOfDuration(EndStopWatch3(), "msec"), False)

        StartStopWatch3()
        ' CreateCustomFiltersTreeNode also resets the three root IDs and dict_SFF_Parent_Nodes,
        ' which the add and edit handlers depend on afterwards.
        Nodes.Add(CreateCustomFiltersTreeNode(dbEntries))
        ProgDebugOut("__________________Sub BuildTree ->  Me.Nodes.Add aus der Liste: " & GetStringOfDuration(EndStopWatch3(), "msec"), False)

        StartStopWatch3()
        'Rootknoten für die Standardfilter definieren
        Dim GeneralFilter As TreeNode = Nodes.Add("GENERAL_FILTERS", Trt("Allgemeine Filter"), "FILTER_JUST", "FILTER_JUST")
        ProgDebugOut("__________________Sub BuildTree ->  General Filter nur Hauptknoten ADD: " & GetStringOfDuration(EndStopWatch3(), "msec"), False)

        StartStopWatch3()
        'Zweigknoten für Color Filters erzeugen
        Dim iColorFilters As TreeNode = GeneralFilter.Nodes.Add("COLOR_FILTERS", Trt("Filter nach Farbmarkierung"), "FILTER_FARBE", "FILTER_FARBE")

        'Zweigknoten für einzelne Color Filters erzeugen
        ChildNode = iColorFilters.Nodes.Add("COLOR_FILTER_RED", Trt("Rot"), "MARKER_RED", "MARKER_RED")
        ' Each colour node carries a cColorFilter, so a left click raises FilterApply with it.
        ' IdentifyTreeNode reaches its non-null-Tag fallback and returns FIX_FILTER_NODE for these
        ' nodes.
        ChildNode.Tag = New cColorFilter("COLOR_FILTER_RED", cColorFilter.ColorFilterEnum.RED)

        ChildNode = iColorFilters.Nodes.Add("COLOR_FILTER_GREEN", Trt("Grün"), "MARKER_GREEN", "MARKER_GREEN")
        ChildNode.Tag = New cColorFilter("COLOR_FILTER_GREEN", cColorFilter.ColorFilterEnum.GREEN)

        ChildNode = iColorFilters.Nodes.Add("COLOR_FILTER_BLUE", Trt("Blau"), "MARKER_BLUE", "MARKER_BLUE")
        ChildNode.Tag = New cColorFilter("COLOR_FILTER_BLUE", cColorFilter.ColorFilterEnum.BLUE)

        ChildNode = iColorFilters.Nodes.Add("COLOR_FILTER_YELLOW", Trt("Gelb"), "MARKER_YELLOW", "MARKER_YELLOW")
        ChildNode.Tag = New cColorFilter("COLOR_FILTER_YELLOW", cColorFilter.ColorFilterEnum.YELLOW)

        ChildNode = iColorFilters.Nodes.Add("COLOR_FILTER_ORANGE", Trt("Orange"), "MARKER_ORANGE", "MARKER_ORANGE")
        ChildNode.Tag = New cColorFilter("COLOR_FILTER_ORANGE", cColorFilter.ColorFilterEnum.ORANGE)

        ProgDebugOut("__________________Sub BuildTree ->  Color Filters ADD: " & GetStringOfDuration(EndStopWatch3(), "msec"), False)
        StartStopWatch3()

        'Zweigknoten für Kategorien erzeugen
        GeneralFilter.Nodes.Add(CreateKatFiltersTreeNode(cDbLogic.dbLogic.GetKategorien()))
        ' The category branch also holds the Projekt subtree with Auftragnehmer, Bieter and
        ' Bauherr (see CreateKatFiltersTreeNode).
        ProgDebugOut("__________________Sub BuildTree ->  Kategorien Filter alle Unterknoten ADD: " & GetStringOfDuration(EndStopWatch3(), "msec"), False)
        StartStopWatch3()

        'Zweigknoten für AS-Gewerke erzeugen
        GeneralFilter.Nodes.Add(Create_AS_FiltersTreeNode(cDbLogic.dbLogic.GetAS_GewerkNamen()))
        ProgDebugOut("__________________Sub BuildTree ->  AS Filters ADD: " & GetStringOfDuration(EndStopWatch3(), "msec"), False)

        StartStopWatch3()
        ' Nodes.Find(...)(0) needs a node named "AU_FILTERS". Create_AuftragnehmerTreeNode always
        ' creates it inside the category branch, so the index is valid. Only that node is
        ' collapsed again, with its project children beneath it.
        ExpandAll()
        Nodes.Find("AU_FILTERS", True)(0).Collapse()
        ProgDebugOut("__________________Sub BuildTree ->  Expand all und Collapse: " & GetStringOfDuration(EndStopWatch3(), "msec"), False)
        EndUpdate()
    End Sub


    ''' <summary>
    ''' Turns the flat rows into a tree in two passes. The first pass makes one node per row and
    ''' keys it by ID. The second pass hangs each node under the node of its ParentID. The children
    ''' of the three root rows are then moved into the three group nodes, which are sorted and
    ''' returned under a new CUSTOM_FILTERS node.
    ''' </summary>
    Private Function CreateCustomFiltersTreeNode(ByVal dbEntries As IList(Of cDbFilterEntry)) As TreeNode
        Dim ChildNode As TreeNode
        Dim dictChildNodes As Dictionary(Of Integer, TreeNode)
        dict_SFF_Parent_Nodes = New Dictionary(Of String, Integer)

        ' These IDs must name rows that the first pass adds, because dictChildNodes(iSFF_ROOT_ID),
        ' (iMFF_ROOT_ID) and (iLFF_ROOT_ID) are read by key further down.
        iSFF_ROOT_ID = dbEntries.FirstOrDefault(Function(x) x.Key = "Quick").ID
        iMFF_ROOT_ID = dbEntries.FirstOrDefault(Function(x) x.Key = "Special").ID
        iLFF_ROOT_ID = dbEntries.FirstOrDefault(Function(x) x.Key = "Suchwort").ID
        Dim rootNode As TreeNode = New TreeNode(Trt("Benutzerdefinierte Filter"))
        rootNode.Name = "CUSTOM_FILTERS"
        rootNode.ImageKey = "FILTER_JUST_BEN"
        rootNode.SelectedImageKey = "FILTER_JUST_BEN"

        dictChildNodes = New Dictionary(Of Integer, TreeNode)
        ' Placeholder for ParentID 0, so rows with ParentID 0 find a parent in the second pass
        ' instead of failing. The placeholder itself is never put into the tree.
        dictChildNodes.Add(0, New TreeNode("ROOT"))

        For Each dbEntry As cDbFilterEntry In dbEntries         ' alle DB-Einträge aus Table Filter_Definition durcharbeiten
            Try
                ' Name is set to the row text so that later key lookups by field name
                ' (ContainsKey, Nodes.Find) find the node.
                ChildNode = New TreeNode(dbEntry.Text) : ChildNode.Name = dbEntry.Text

                ' Rows directly under the single-field root are field-name parents. They get no
                ' Tag; only their upper-cased text and ID are recorded. A second parent whose text
                ' differs only in case makes Add throw, and the Catch then skips that row
                ' completely, because dictChildNodes.Add is never reached.
                If dbEntry.ParentID = iSFF_ROOT_ID Then                ' keine Parent-Einträge sondern nur einzelne Filtereinträge enrollen !!!
                    dict_SFF_Parent_Nodes.Add(dbEntry.Text.ToUpper, dbEntry.ID)
                ElseIf dbEntry.ParentID = iLFF_ROOT_ID Then
                    ' Langtext rows keep their Key string as Tag. The click and delete code treat
                    ' a string Tag containing "tFilter_" as a Langtext filter.
                    ChildNode.Tag = dbEntry.Key.ToString()
                Else
                    ' Every other row gets whatever TryCreateFilter returns as its Tag; clicks
                    ' later cast that Tag to cFilterBase.
                    ChildNode.Tag = cFeldFilterBase.TryCreateFilter(dbEntry)
                End If
                dictChildNodes.Add(dbEntry.ID, ChildNode)                               ' alle Einträge in Dictionary aufnehmen !!!
            Catch ex As Exception
                ' Any failure skips the row. When IsDesignNET() is True, Stop also breaks into the
                ' debugger.
                If IsDesignNET() Then Stop
            End Try
        Next

        For Each dbEntry As cDbFilterEntry In dbEntries         ' Parent-Daten aufhängen
            Try
                ' All nodes exist before any are attached, so row order does not matter: a child
                ' listed before its parent still lands under it. A ParentID with no node throws
                ' KeyNotFoundException, which is swallowed, and that node stays out of the tree.
                dictChildNodes(dbEntry.ParentID).Nodes.Add(dictChildNodes(dbEntry.ID))      ' Node an seinen Parentnode anheften
            Catch                                           ' 'KEIN' Parent-Node vorhanden, dann gibt's einen Fehler !!
            End Try
        Next

        ChildNode = New TreeNode(Trt("Filter nach Feld"))
        ChildNode.Name = "SINGLE_FIELD_FILTERS"
        ChildNode.ImageKey = "FILTER_FELD"
        ChildNode.SelectedImageKey = "FILTER_FELD"
        ' Only field parents that hold at least one filter appear. Empty ones stay out of the
        ' tree, but their IDs remain in dict_SFF_Parent_Nodes for reuse.
        For Each abc As TreeNode In dictChildNodes(iSFF_ROOT_ID).Nodes
            If abc.Nodes.Count > 0 Then
                Try
                    ChildNode.Nodes.Add(abc)
                    ' Field parent nodes get the image key "FIELD", the same key the add and edit
                    ' handlers give to newly created field nodes.
                    abc.ImageKey = "FIELD"
                    abc.SelectedImageKey = "FIELD"
                Catch
                    Continue For
                End Try
            End If
        Next
        ' Sorts the field names and, recursively, the filters under each of them.
        SortNodes(ChildNode)
        rootNode.Nodes.Add(ChildNode)
        ' -------------- Multi-Feld-Sortierung ------------------
        ChildNode = New TreeNode(Trt("Erweiterte Filter")) : ChildNode.Name = "MULTI_FIELD_FILTERS"
        ChildNode.ImageKey = "FILTER_ERWEI" : ChildNode.SelectedImageKey = "FILTER_ERWEI"
        ' Every child of the multi-field root is taken, with no check for grandchildren as in the
        ' single-field loop.
        For Each abc As TreeNode In dictChildNodes(iMFF_ROOT_ID).Nodes
            ChildNode.Nodes.Add(abc)
        Next
        SortNodes(ChildNode)
        rootNode.Nodes.Add(ChildNode)
        ' -------------- Langtext-Sortierung ------------------
        ChildNode = New TreeNode(Trt("Filtern im Langtext")) : ChildNode.Name = "LANGTEXT_FILTERS"
        ChildNode.ImageKey = "FILTER_TEXT" : ChildNode.SelectedImageKey = "FILTER_TEXT"
        For Each abc As TreeNode In dictChildNodes(iLFF_ROOT_ID).Nodes
            ChildNode.Nodes.Add(abc)
        Next
        SortNodes(ChildNode)
        rootNode.Nodes.Add(ChildNode)
        Return rootNode
    End Function


    ''' <summary>
    ''' Builds the category branch and the project branch. A main category node is made the first
    ''' time its name appears and is cached in dictKatNodes, so KatList need not be sorted. For
    ''' example, (A,x),(B,y),(A,z) gives A with x and z, and B with y. An item with an empty
    ''' subcategory only makes sure its main node exists.
    ''' </summary>
    Private Function CreateKatFiltersTreeNode(ByVal KatList As IList(Of cKAT)) As TreeNode
        Dim dictKatNodes As Dictionary(Of String, TreeNode)   ' Dictionary erzeugen
        dictKatNodes = New Dictionary(Of String, TreeNode)
        Dim katNode As TreeNode
        Dim rootNode As TreeNode = New TreeNode(Trt("Filter nach Kategorien"))
        rootNode.Name = "KAT_FILTERS" : rootNode.ImageKey = "FILTER_KAT" : rootNode.SelectedImageKey = "FILTER_KAT"
        Dim treeNodeKats As TreeNode = rootNode.Nodes.Add("Kategorien", Trt("Kategorien"), "FILT_KATEGORIE", "FILT_KATEGORIE") ' Hauptknoten für Kategorien
        StartStopWatch4()
        For Each KatItem As cKAT In KatList
            If dictKatNodes.ContainsKey(KatItem.HauptKategorie) = True Then      ' dictKatNodes enthält KeyValues und 
                katNode = dictKatNodes(KatItem.HauptKategorie)                   ' katNode entspricht dem Key (...also die Hauptkategorienamen)
            Else                                                                 ' Hauptkategoriename wird hier als Knoten zugefügt
                ' The main category name is the node key, so KAT_Filter_Update can find a category
                ' such as "LB" with Nodes.Find.
                katNode = treeNodeKats.Nodes.Add(KatItem.HauptKategorie, KatItem.HauptKategorie, "FILT_KATEGORIE_GRAY", "FILT_KATEGORIE_GRAY")
                katNode.Tag = New KatFilter(KatItem.HauptKategorie)

                dictKatNodes.Add(KatItem.HauptKategorie, katNode)
            End If
            If String.IsNullOrEmpty(KatItem.UnterKategorie) = False Then        ' Unterkategorienamen zum Hauptkategoriennamen hinzufügen
                ' katNode now points at the subcategory node; this is harmless because the next
                ' item fetches its main node from dictKatNodes again.
                katNode = katNode.Nodes.Add(KatItem.UnterKategorie, KatItem.UnterKategorie, "FILT_KATEGORIE_LIGHTGRAY", _
                                            "FILT_KATEGORIE_LIGHTGRAY")
                katNode.Tag = New KatFilter(KatItem.HauptKategorie, KatItem.UnterKategorie)
            End If
        Next
        ProgDebugOut("_____________________AdrFilt FiterTree Function CreateKatFiltersTreeNode -> TreeNode schreiben: " & GetStringOfDuration(EndStopWatch4(), "msec"), False)

        'Projektnr-Filter
        Dim treeNodeProj As TreeNode = rootNode.Nodes.Add("Projekt", Trt("Projekt"), "FILT_PROJ", "FILT_PROJ")

        'Second Level: Auftragnehmer, Bieter, Bauherr
        StartStopWatch4()
        ' The order Auftragnehmer, Bieter, Bauherr is fixed here. BuildTree finds the first child
        ' by its name "AU_FILTERS" to collapse it.
        treeNodeProj.Nodes.Add(Create_AuftragnehmerTreeNode(cDbLogic.dbLogic.GetAuftragnehmer()))
        treeNodeProj.Nodes.Add(Create_BieterTreeNode())
        treeNodeProj.Nodes.Add(Create_BauherrTreeNode())

        ProgDebugOut("_____________________AdrFilt FiterTree Function CreateKatFiltersTreeNode -> alle Bauherren,Bieter,AN installieren: " & GetStringOfDuration(EndStopWatch4(), "msec"), False)

        Return rootNode
    End Function

    ''' <summary>
    ''' The root's Tag is an ASadrFilter with Nothing, so applying the root uses that filter. Each
    ''' non-empty trade name adds a child filtered by that name. The list is used as given, so a
    ''' name listed twice gives two sibling nodes.
    ''' </summary>
    Private Function Create_AS_FiltersTreeNode(ByVal AS_ADRList As IList(Of cAS_ADR)) As TreeNode
        Dim dictAS_FilterNodes As Dictionary(Of String, TreeNode)   ' Dictionary erzeugen
        Dim ChildNode As TreeNode
        dictAS_FilterNodes = New Dictionary(Of String, TreeNode)
        Dim rootNode As TreeNode = New TreeNode(Trt("Filter") & " " & Trt("nach") & " AS-Adressen")
        rootNode.Name = "AS_FILTERS"
        rootNode.ImageKey = "FILT_PERSON_AS" : rootNode.SelectedImageKey = "FILT_PERSON_AS"
        rootNode.Tag = New ASadrFilter(Nothing)

        For Each AS_ADR As cAS_ADR In AS_ADRList
            If String.IsNullOrEmpty(AS_ADR.AS_GewerkName) = False Then
                ChildNode = rootNode.Nodes.Add(AS_ADR.AS_GewerkName, AS_ADR.AS_GewerkName, "FILT_KATEGORIE_LIGHTGRAY", "FILT_KATEGORIE_LIGHTGRAY")
                ChildNode.Tag = New ASadrFilter(AS_ADR.AS_GewerkName)
            End If
        Next

        Return rootNode
    End Function

    ''' <summary>
    ''' The root filter selects addresses that take part in projects. Each project with a non-empty
    ''' number adds a child whose query is limited to that PROJID. Each query goes into an
    ''' AuftragnehmerNewSQL stored as the node's Tag.
    ''' </summary>
    Private Function Create_AuftragnehmerTreeNode(ByVal NrBezList As IList(Of cProNr_ProBez)) As TreeNode
        Dim SqlString As String = ""
        Dim aktNode As TreeNode
        Dim rootNode As TreeNode = New TreeNode(Trt("Auftragnehmer"))
        rootNode.Name = "AU_FILTERS"
        rootNode.ImageKey = "FILT_AUFTRAGNEHMER" : rootNode.SelectedImageKey = "FILT_AUFTRAGNEHMER"

        ' Um eine Vereinheitlichung der Rückgabefelder zu gewährleisten ist es besser immer ADRID als Feldnamen zu verwenden !
        SqlString = "SELECT DISTINCT LVADR.AdrID FROM LVAdr left join ProjAdr on LvAdr.AdrId = ProjAdr.AdrID WHERE LVADR.VergabeDatum > 0 OR ProjAdr.AdrTyp LIKE '" & Trt("Auftrag").Replace("'", "''") & ":'"

        ' Adr-Ids die zu Projekten gehören OHNE Projnr in das RootNode einbauen
        Dim filtAuftrnhmNew As AuftragnehmerNewSQL = New AuftragnehmerNewSQL(SqlString)
        ' Single quotes in the translated text are doubled before it is built into the LIKE
        ' literal, so the SQL string literal stays closed.
        rootNode.Tag = filtAuftrnhmNew

        For Each Projnr_Projbez As cProNr_ProBez In NrBezList
            If String.IsNullOrEmpty(Projnr_Projbez.ProjektNummer) = False Then
                ' The project number is the node key; the visible text comes from
                ' cProNr_ProBez.ToString().
                aktNode = rootNode.Nodes.Add(Projnr_Projbez.ProjektNummer, Projnr_Projbez.ToString(), "FILT_PERSON_AU", "FILT_PERSON_AU")
                ' Um eine Vereinheitlichung der Rückgabefelder zu gewährleisten ist es besser immer ADRID als Feldnamen zu verwenden !
                SqlString = "SELECT ADRID FROM PROJADR WHERE PROJID=" & Projnr_Projbez.ProjektID & " AND LVID > 0"
                filtAuftrnhmNew = New AuftragnehmerNewSQL(SqlString)
                aktNode.Tag = filtAuftrnhmNew
            End If
        Next
        Return rootNode
    End Function


    ''' <summary>
    ''' A single node with no children; its filter selects every distinct address in LVAdr.
    ''' </summary>
    Private Function Create_BieterTreeNode() As TreeNode
        Dim SqlString As String = ""
        Dim rootNode As TreeNode = New TreeNode(Trt("Bieter")) With {.Name = "BI_FILTERS", .ImageKey = "FILT_BIETER",
                                                                 .SelectedImageKey = "FILT_BIETER"}

        SqlString = "SELECT DISTINCT LVAdr.AdrID FROM LVAdr"
        Dim filtAuftrnhm As AuftragnehmerNewSQL = New AuftragnehmerNewSQL(SqlString)
        rootNode.Tag = filtAuftrnhm

        Return rootNode
    End Function


    Private Function Create_BauherrTreeNode() As TreeNode
        Dim SqlString As String = ""
        Dim rootNode As TreeNode = New TreeNode(Trt("Bauherr")) With {.Name = "BA_FILTERS", .ImageKey = "FILT_BAUHERR",
                                                                 .SelectedImageKey = "FILT_BAUHERR"}

        ' AdrBauherr is renamed to ADRID so this query returns the same column name as the
        ' Auftragnehmer and Bieter queries.
        SqlString = "SELECT DISTINCT Projekt.AdrBauherr as ADRID FROM Projekt WHERE AdrBauherr > 0"
        Dim filtBauherr As AuftragnehmerNewSQL = New AuftragnehmerNewSQL(SqlString)
        rootNode.Tag = filtBauherr

        Return rootNode
    End Function

    Private Sub OnDeactivateFilter(ByVal sDum As String)
        ' The incoming argument is ignored; DeactivateFilter always receives an empty string.
        RaiseEvent DeactivateFilter("")
    End Sub


    Private Sub OnFilterApplyLangtext(ByVal SuchWort As String)
        RaiseEvent FilterApplyLangtext(SuchWort)
    End Sub

    Private Sub OnFilterApply(ByVal filter As cFilterBase)
        RaiseEvent FilterApply(Me, New FilterEventArgs(filter))
    End Sub

    ''' <summary>
    ''' Each action item is created once. "DeleteFilter" and "DeleteAllFilters" share
    ''' ctxMenuItem_DeleteFilter, which works out from the node type what to delete. The
    ''' single-field and multi-field add and edit items have the same captions but different
    ''' handlers.
    ''' </summary>
    Private Function CreateMenuItems() As Dictionary(Of String, ToolStripItem)
        Dim dictToolStripItems As Dictionary(Of String, ToolStripItem) = New Dictionary(Of String, ToolStripItem)
        Dim fname As String = Trt("Filter")

        ' One separator instance, put back into the menu by each builder that needs it.
        dictToolStripItems.Add("separator", New ToolStripSeparator)

        dictToolStripItems.Add("ApplyFilter", _
                               New ToolStripMenuItem(fname & " " & Trt("aktivieren"), Nothing, AddressOf ctxMenuItem_ApplyFilter))
        dictToolStripItems.Add("DeactivateFilter", _
                               New ToolStripMenuItem(fname & " " & Trt("deaktivieren"), Nothing, AddressOf ctxMenuItem_DeactivateFilter))
        dictToolStripItems.Add("SFF_AddFilter", New ToolStripMenuItem(fname & " " & Trt("hinzufügen"), Nothing, AddressOf ctxMenuItem_SFF_AddFilter))
        dictToolStripItems.Add("SFF_EditFilter", _
                               New ToolStripMenuItem(fname & " " & Trt("bearbeiten"), Nothing, AddressOf ctxMenuItem_SFF_EditFilter))

        dictToolStripItems.Add("MFF_AddFilter", New ToolStripMenuItem(fname & " " & Trt("hinzufügen"), Nothing, AddressOf ctxMenuItem_MFF_AddFilter))
        dictToolStripItems.Add("MFF_EditFilter", _
                               New ToolStripMenuItem(fname & " " & Trt("bearbeiten"), Nothing, AddressOf ctxMenuItem_MFF_EditFilter))

        dictToolStripItems.Add("DeleteFilter", New ToolStripMenuItem(fname & " " & Trt("löschen"), Nothing, AddressOf ctxMenuItem_DeleteFilter))
        dictToolStripItems.Add("DeleteAllFilters", New ToolStripMenuItem(Trt("Alle Filter löschen"), Nothing, AddressOf ctxMenuItem_DeleteFilter))

        dictToolStripItems.Add("LT_AddFilter", New ToolStripMenuItem(fname & " " & Trt("hinzufügen"), Nothing, AddressOf ctxMenuItem_LT_AddFilter))
        Return dictToolStripItems
    End Function

    ''' <summary>
    ''' Each builder clears the menu first because the same item instances are reused for every node
    ''' type.
    ''' </summary>
    Private Sub Create_FixFilter_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("ApplyFilter"))
        ctxMenu.Items.Add(menuItems("DeactivateFilter"))
    End Sub

    Private Sub Create_SFF_FilterNode_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("ApplyFilter"))
        ctxMenu.Items.Add(menuItems("DeactivateFilter"))
        ctxMenu.Items.Add(menuItems("separator"))
        ctxMenu.Items.Add(menuItems("SFF_AddFilter"))
        ctxMenu.Items.Add(menuItems("SFF_EditFilter"))
        ctxMenu.Items.Add(menuItems("DeleteFilter"))
    End Sub

    Private Sub Create_LT_FilterNode_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("ApplyFilter"))
        ctxMenu.Items.Add(menuItems("DeactivateFilter"))
        ctxMenu.Items.Add(menuItems("separator"))
        ctxMenu.Items.Add(menuItems("LT_AddFilter"))
        ctxMenu.Items.Add(menuItems("DeleteFilter"))
    End Sub

    ''' <summary>
    ''' Also used for the single-field root; both offer adding and deleting all filters below the
    ''' node.
    ''' </summary>
    Private Sub Create_SFF_ParentNode_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("SFF_AddFilter"))
        ctxMenu.Items.Add(menuItems("DeleteAllFilters"))
    End Sub


    Private Sub Create_LT_ParentNode_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("LT_AddFilter"))
        ctxMenu.Items.Add(menuItems("DeleteAllFilters"))
    End Sub

    Private Sub Create_MFF_RootNode_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("MFF_AddFilter"))
        ctxMenu.Items.Add(menuItems("DeleteAllFilters"))
    End Sub

    Private Sub Create_MFF_FilterNode_ContextMenu()
        ctxMenu.Items.Clear()
        ctxMenu.Items.Add(menuItems("ApplyFilter"))
        ctxMenu.Items.Add(menuItems("DeactivateFilter"))
        ctxMenu.Items.Add(menuItems("separator"))
        ctxMenu.Items.Add(menuItems("MFF_AddFilter"))
        ctxMenu.Items.Add(menuItems("MFF_EditFilter"))
        ctxMenu.Items.Add(menuItems("DeleteFilter"))
    End Sub

    ''' <summary>
    ''' A left click applies a filter at once. A right click only selects the node and opens a
    ''' context menu. Setting SelectedNode on a right click matters because every menu handler works
    ''' on SelectedNode, which a right click does not change by itself.
    ''' </summary>
    Private Sub FilterControl_NodeMouseClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles Me.NodeMouseClick
        Dim doBreak As Boolean = False
        If e.Button = MouseButtons.Left Then                                ' Mausklick mit Filteraktivierung (Links)
            If e.Node.Tag IsNot Nothing Then
                ' String tags are Langtext entries and are applied by node text only when they
                ' contain "tFilter_"; other strings are ignored. Any other Tag is cast with
                ' DirectCast, which throws InvalidCastException if it is not a cFilterBase.
                If e.Node.Tag.GetType().Equals(GetType(String)) = True Then
                    If InStr(CStr(e.Node.Tag), "tFilter_") > 0 Then
                        OnFilterApplyLangtext(e.Node.Text.ToString())
                    End If
                Else    ' in e.Node.Tag liegt die Filterdefinition
                    OnFilterApply(DirectCast(e.Node.Tag, cFilterBase))
                End If
            End If
        ElseIf e.Button = MouseButtons.Right Then               ' Mausklick ohne Filteraktivierung (Rechts)
            SelectedNode = e.Node
            ' The single-field root and a field parent share one menu, because both only allow
            ' adding or deleting everything below them.
            Select Case IdentifyTreeNode(e.Node)
                Case NodeTypeEnum.SFF_FILTER_NODE
                    Create_SFF_FilterNode_ContextMenu()
                Case NodeTypeEnum.SFF_PARENT_NODE           ' Zielschlitten auf SF-Parentnode
                    Create_SFF_ParentNode_ContextMenu()
                Case NodeTypeEnum.SFF_ROOT_NODE             ' Zielschlitten auf RootNode der SF-Filter
                    Create_SFF_ParentNode_ContextMenu()
                Case NodeTypeEnum.MFF_FILTER_NODE
                    Create_MFF_FilterNode_ContextMenu()
                Case NodeTypeEnum.MFF_ROOT_NODE             ' Zielschlitten auf RootNode der MF-Filter
                    Create_MFF_RootNode_ContextMenu()
                Case NodeTypeEnum.FIX_FILTER_NODE
                    Create_FixFilter_ContextMenu()
                Case NodeTypeEnum.LT_PARENT_NODE            ' Zielschlitten auf Langtext-RootNode
                    Create_LT_ParentNode_ContextMenu()
                Case NodeTypeEnum.LT_FILTER_NODE
                    Create_LT_FilterNode_ContextMenu()
                Case Else
                    ' Group nodes such as CUSTOM_FILTERS, GENERAL_FILTERS or COLOR_FILTERS have no
                    ' matching name, parent rule or Tag, come back as UNKNOWN and get no menu.
                    doBreak = True
            End Select
            If doBreak = False Then
                ctxMenu.Show(Me, e.Location)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Checks run in a fixed order: exact group names, then the parent's name, then the
    ''' grandparent's name, and finally any non-null Tag, which counts as a fixed filter. For
    ''' example, a filter under field "Ort" below SINGLE_FIELD_FILTERS fails the parent test,
    ''' matches its grandparent and gives SFF_FILTER_NODE. A colour node falls through to the Tag
    ''' test and gives FIX_FILTER_NODE.
    ''' </summary>
    Private Function IdentifyTreeNode(ByVal node As TreeNode) As NodeTypeEnum
        If node.Name = "SINGLE_FIELD_FILTERS" Then Return NodeTypeEnum.SFF_ROOT_NODE
        If node.Name = "MULTI_FIELD_FILTERS" Then Return NodeTypeEnum.MFF_ROOT_NODE
        ' The AS root is matched by name here so it gets the fixed-filter menu, although its Tag
        ' would also classify it that way.
        If node.Name = "AS_FILTERS" Then Return NodeTypeEnum.FIX_FILTER_NODE
        If node.Name = "LANGTEXT_FILTERS" Then Return NodeTypeEnum.LT_PARENT_NODE
        If node.Parent IsNot Nothing Then
            If node.Parent.Name = "SINGLE_FIELD_FILTERS" Then Return NodeTypeEnum.SFF_PARENT_NODE
            If node.Parent.Name = "MULTI_FIELD_FILTERS" Then Return NodeTypeEnum.MFF_FILTER_NODE
            If node.Parent.Name = "LANGTEXT_FILTERS" Then Return NodeTypeEnum.LT_FILTER_NODE
            If node.Parent.Parent IsNot Nothing AndAlso node.Parent.Parent.Name = "SINGLE_FIELD_FILTERS" _
              Then Return NodeTypeEnum.SFF_FILTER_NODE
        End If
        If node.Tag IsNot Nothing Then
            Return NodeTypeEnum.FIX_FILTER_NODE
        End If
        Return NodeTypeEnum.UNKNOWN
    End Function

    Private Sub ctxMenuItem_ApplyFilter(ByVal sender As Object, ByVal e As EventArgs)
        ' Langtext-Filter
        If InStr((SelectedNode.Tag.ToString()), "tFilter_") > 0 Then
            OnFilterApplyLangtext(SelectedNode.Text.ToString())
        Else
            OnFilterApply(DirectCast(SelectedNode.Tag, cFilterBase))                     ' SelectedNode ist cFilter
        End If
    End Sub

    Private Sub ctxMenuItem_DeactivateFilter(ByVal sender As Object, ByVal e As EventArgs)
        OnDeactivateFilter("")
    End Sub

    ''' <summary>
    ''' Adds a single-field filter in two places. In the tree, a new node goes under the field
    ''' parent keyed by FilterFeldOhneTblPrefix, and that parent is created if missing. In the
    ''' database, the field's parent row is reused, or inserted first so that its ID can become the
    ''' new filter's ParentID, and then the filter row is inserted.
    ''' </summary>
    Private Sub ctxMenuItem_SFF_AddFilter(ByVal sender As Object, ByVal e As EventArgs)
        Dim Node As TreeNode = Nothing
        Dim NodeTyp As NodeTypeEnum = IdentifyTreeNode(SelectedNode)
        Dim iFilterKey As String
        Dim iFILT_DEF As cDbFilterEntry

        Using frm As New frmSFFedit()
            ' On the single-field root no field is prefilled; the user picks it in the dialog.
            Select Case NodeTyp
                Case NodeTypeEnum.SFF_PARENT_NODE
                    frm.FilterFeld = SelectedNode.Text
                Case NodeTypeEnum.SFF_FILTER_NODE
                    frm.FilterFeld = SelectedNode.Parent.Text
            End Select
            If frm.ShowDialog() = DialogResult.OK Then
                BeginUpdate()
                Node = Nodes("CUSTOM_FILTERS").Nodes("SINGLE_FIELD_FILTERS")
                iFilterKey = frm.Filter.FilterFeldOhneTblPrefix
                ' TreeNodeCollection keys ignore case, matching the upper-cased keys of
                ' dict_SFF_Parent_Nodes, so "ort" and "ORT" end up under the same field.
                If Node.Nodes.ContainsKey(iFilterKey) = False Then
                    Node = Node.Nodes.Add(iFilterKey, iFilterKey, "FIELD", "FIELD")
                Else
                    Node = Node.Nodes.Item(iFilterKey)
                End If
                ' The filter node gets no Name, only text, which is why IdentifyTreeNode
                ' recognises it through its grandparent.
                Node.Nodes.Add(frm.Filter.Name).Tag = frm.Filter
                SortNodes(Node)
                Node.Expand()
                ' The field parent, not the new filter node, ends up selected and expanded.
                SelectedNode = Node
                EndUpdate()

                ' Filters in ROOT!               hier wird der neue Feldname an das Root-Filter Feldname hinzugefügt!
                If dict_SFF_Parent_Nodes.ContainsKey(iFilterKey.ToUpper) Then           ' Key ist immer Großgeschrieben
                    frm.Filter.dbEntry.ParentID = dict_SFF_Parent_Nodes.Item(iFilterKey.ToUpper)
                Else
                    ' A new parent row under the single-field root, named after the field. The
                    ' code reads iFILT_DEF.ID after the insert as that row's ID.
                    iFILT_DEF = New cDbFilterEntry(0, iSFF_ROOT_ID, Nothing, iFilterKey, "-Field;10")

                    If cDbLogic.dbLogic.DbInsertFilterEntry(iFILT_DEF) = False Then
                        MsgBox("SFF_AddFilter ERROR while creating parentEntry!", MsgBoxStyle.Critical)
                        ' If the parent row cannot be stored, the method returns before the filter
                        ' row is written.
                        Exit Sub
                    End If
                    frm.Filter.dbEntry.ParentID = iFILT_DEF.ID
                    dict_SFF_Parent_Nodes.Add(iFilterKey.ToUpper, iFILT_DEF.ID)
                End If
                cDbLogic.dbLogic.DbInsertFilterEntry(frm.Filter.dbEntry)
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Leaves adding a Langtext filter to the FilterApplyLangtext handler by raising it with an
    ''' empty search word. LangText_Filter_Update is the public way to rebuild the Langtext group
    ''' afterwards.
    ''' </summary>
    Private Sub ctxMenuItem_LT_AddFilter(ByVal sender As Object, ByVal e As EventArgs)
        Dim NodeTyp As NodeTypeEnum = IdentifyTreeNode(SelectedNode)
        OnFilterApplyLangtext("")
    End Sub

    ''' <summary>
    ''' Edits a single-field filter. A clone of the old filter is kept only to see whether its field
    ''' changed. If only the name changed, the node text is updated and the node stays where it is.
    ''' If the field changed, the node moves under the new field parent and gets a ParentID with the
    ''' same reuse-or-insert logic as adding. The row is then updated.
    ''' </summary>
    Private Sub ctxMenuItem_SFF_EditFilter(ByVal sender As Object, ByVal e As EventArgs)
        Dim Node As TreeNode
        Dim iFilterKey As String
        Dim iFILT_DEF As cDbFilterEntry
        Dim OldFilterData As cSFF = DirectCast(SelectedNode.Tag, cSFF).Clone()

        Using frm As New frmSFFedit()
            frm.Filter = DirectCast(SelectedNode.Tag, cSFF)
            If frm.ShowDialog() = DialogResult.OK Then
                If frm.FilterChanged Then
                    SelectedNode.Tag = frm.Filter                                           ' Node.Tag wird geändert und gespeichert
                    SelectedNode.Text = frm.Filter.Name

                    If frm.Filter.FilterFeld <> OldFilterData.FilterFeld Then              ' Feld geändert: Node verschieben
                        OldFilterData = frm.Filter

                        ' A field parent left empty is removed, as BuildTree also leaves out empty
                        ' fields. Its database row stays and remains in dict_SFF_Parent_Nodes for
                        ' reuse.
                        If SelectedNode.Parent.Nodes.Count = 1 Then                         ' Node löschen
                            SelectedNode.Parent.Remove()
                        Else
                            SelectedNode.Remove()
                        End If

                        Node = Nodes("CUSTOM_FILTERS").Nodes("SINGLE_FIELD_FILTERS")        ' Node Einfügen (Verschieben)
                        iFilterKey = frm.Filter.FilterFeldOhneTblPrefix
                        If Node.Nodes.ContainsKey(iFilterKey) = False Then
                            Node = Node.Nodes.Add(iFilterKey, iFilterKey, "FIELD", "FIELD")
                        Else
                            Node = Node.Nodes.Item(iFilterKey)
                        End If
                        ' A fresh node replaces the removed one; Tag and text come from the edited
                        ' filter.
                        Node.Nodes.Add(frm.Filter.Name).Tag = frm.Filter

                        Node.Expand()
                        SelectedNode = Node
                        ' Filters in ROOT!!
                        If dict_SFF_Parent_Nodes.ContainsKey(iFilterKey.ToUpper) Then           ' Key ist immer Großgeschrieben
                            frm.Filter.dbEntry.ParentID = dict_SFF_Parent_Nodes.Item(iFilterKey.ToUpper)
                        Else
                            iFILT_DEF = New cDbFilterEntry(0, iSFF_ROOT_ID, Nothing, iFilterKey, "-Field;10")

                            If cDbLogic.dbLogic.DbInsertFilterEntry(iFILT_DEF) = False Then
                                MsgBox("SFF_AddFilter ERROR while creating parentEntry!", MsgBoxStyle.Critical)
                                Exit Sub
                            End If
                            frm.Filter.dbEntry.ParentID = iFILT_DEF.ID
                            dict_SFF_Parent_Nodes.Add(iFilterKey.ToUpper, iFILT_DEF.ID)
                        End If
                    End If
                    ' Runs whether or not the field changed, so a move also saves the new
                    ' ParentID.
                    cDbLogic.dbLogic.DbUpdateFilterEntry(frm.Filter.dbEntry)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Builds a confirmation text suited to the node type and, on Yes, hands the node to
    ''' DeleteFilterNodes. Fixed-filter and unknown nodes return without a prompt, so menu entries
    ''' can never delete them.
    ''' </summary>
    Private Sub ctxMenuItem_DeleteFilter(ByVal sender As Object, ByVal e As EventArgs)
        Dim nodeType As NodeTypeEnum = IdentifyTreeNode(SelectedNode)
        Dim msg As String

        Select Case nodeType
            Case NodeTypeEnum.SFF_FILTER_NODE
                msg = Trt("Filter: ") & SelectedNode.Text & Trt(" wirklich löschen?")
            Case NodeTypeEnum.SFF_PARENT_NODE, NodeTypeEnum.LT_PARENT_NODE
                msg = Trt("Wirklich alle Filter löschen für:  ") & SelectedNode.Text
            Case NodeTypeEnum.SFF_ROOT_NODE
                msg = Trt("Wirklich alle Feld-Filter löschen?")
            Case NodeTypeEnum.MFF_FILTER_NODE, NodeTypeEnum.LT_FILTER_NODE
                msg = Trt("Filter: ") & "'" & SelectedNode.Text & "'" & Trt(" wirklich löschen?")
            Case NodeTypeEnum.MFF_ROOT_NODE
                msg = Trt("Wirklich alle erweiterten Filter löschen?")
            Case NodeTypeEnum.FIX_FILTER_NODE
                Exit Sub
            Case Else
                Exit Sub
        End Select

        If MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Trt("Filter löschen")) = MsgBoxResult.Yes Then
            DeleteFilterNodes(SelectedNode, nodeType)
        End If
    End Sub


    ''' <summary>
    ''' The node is added and sorted before its Tag is set; this is fine because Node keeps pointing
    ''' at the same object after SortNodes puts it back. The new row gets the multi-field root as
    ''' ParentID.
    ''' </summary>
    Private Sub ctxMenuItem_MFF_AddFilter(ByVal sender As Object, ByVal e As EventArgs)
        Dim Node As TreeNode
        Using frm As New frmMFFedit()
            If frm.ShowDialog() = DialogResult.OK Then                  ' frmMFFedit anzeigen
                BeginUpdate()
                Node = Nodes("CUSTOM_FILTERS").Nodes("MULTI_FIELD_FILTERS").Nodes.Add(frm.Filter.Name)      ' Neue Node einfügen
                SortNodes(Node.Parent)  ' MFF-RootNode ist Parent !
                EndUpdate()
                Node.Tag = frm.Filter   ' Nur in die Node das Filterobjekt selbst speichern !
                frm.Filter.dbEntry.ParentID = iMFF_ROOT_ID
                If cDbLogic.dbLogic.DbInsertFilterEntry(frm.Filter.dbEntry) = False Then
                    ' A failed insert shows an error, but the node remains in the tree until the
                    ' next rebuild.
                    MsgBox(Trt("MFF_AddFilter ERROR!"), MsgBoxStyle.Critical)
                End If
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Only a confirmed dialog that reports a change writes to the database. The node is then
    ''' renamed and its siblings sorted again.
    ''' </summary>
    Private Sub ctxMenuItem_MFF_EditFilter(ByVal sender As Object, ByVal e As EventArgs)
        'Öffne die Edit-Form
        Using frm As New frmMFFedit()
            frm.Filter = DirectCast(SelectedNode.Tag, cMFF)
            If frm.ShowDialog() = DialogResult.OK AndAlso frm.FilterChanged Then
                BeginUpdate()
                If cDbLogic.dbLogic.DbUpdateFilterEntry(frm.Filter.dbEntry) = False Then
                    MsgBox(Trt("MFF_EditFilter ERROR!"), MsgBoxStyle.Critical)
                End If
                SelectedNode.Text = frm.Filter.Name
                SortNodes(SelectedNode.Parent)
                EndUpdate()
            End If
        End Using
    End Sub


    ''' <summary>
    ''' parentNode is the node that was right-clicked, whatever its level. The code collects the
    ''' database entries of the affected filters, removes their nodes and passes the list to
    ''' DbDeleteFilterEntries with an empty SQL string. Langtext cases instead pass an empty list
    ''' with a delete-by-Key statement and return early. Outside IsDesignNET(), On Error Resume Next
    ''' keeps going past any failing statement.
    ''' </summary>
    Private Sub DeleteFilterNodes(ByVal parentNode As TreeNode, ByVal nodeType As NodeTypeEnum)
        If IsDesignNET() = False Then
            On Error Resume Next
        End If

        Dim filterDefsList As List(Of cDbFilterEntry) = New List(Of cDbFilterEntry)

        ' Die einzelnen FilterEntrys müssen aus der DB gelöscht werden! dh. in der Liste hinzufügen für die Ausgabe in den DB-Löscher
        If nodeType = NodeTypeEnum.SFF_FILTER_NODE Or nodeType = NodeTypeEnum.MFF_FILTER_NODE Then
            filterDefsList.Add(DirectCast(SelectedNode.Tag, cFeldFilterBase).dbEntry)
            ' When the filter is its field's only child, the whole field node is removed. For
            ' example, field "Ort" holding one filter disappears entirely.
            If nodeType = NodeTypeEnum.SFF_FILTER_NODE And SelectedNode.Parent.Nodes.Count = 1 Then
                parentNode.Parent.Remove()                  ' wenn dieser die letzte Node ist, dann parentNode = FeldnameNode entfernen !!! = SFF_PARENT_NODE
            Else
                parentNode.Remove()
            End If
        ElseIf nodeType = NodeTypeEnum.SFF_PARENT_NODE Or nodeType = NodeTypeEnum.MFF_ROOT_NODE Then
            ' alle Einträge in Liste aufnehmen für DB-Löschroutine!
            For Each Node As TreeNode In parentNode.Nodes
                If Node.Tag IsNot Nothing Then
                    filterDefsList.Add(DirectCast(Node.Tag, cFeldFilterBase).dbEntry)
                End If
            Next
            If nodeType = NodeTypeEnum.SFF_PARENT_NODE Then
                parentNode.Remove()
            Else
                ' The multi-field group node stays and is only emptied; a single-field parent node
                ' is removed entirely.
                parentNode.Nodes.Clear()                    ' Multi
            End If
        ElseIf nodeType = NodeTypeEnum.SFF_ROOT_NODE Then           ' alle Feldnamen löschen
            ' Two levels below the single-field root: field parents, then their filters, whose
            ' entries are all collected.
            For Each Node As TreeNode In parentNode.Nodes
                For Each subNode As TreeNode In Node.Nodes
                    If subNode.Tag IsNot Nothing Then
                        filterDefsList.Add(DirectCast(subNode.Tag, cFeldFilterBase).dbEntry)
                    End If
                Next
            Next
            parentNode.Nodes.Clear()                    ' hier wird alles gelöscht was im Root-Filter-Baum hängt
        ElseIf nodeType = NodeTypeEnum.LT_FILTER_NODE Then
            If parentNode.Tag IsNot Nothing Then
                Dim deleteCommand As String = parentNode.Tag.ToString()       ' Filtername auslesen Langtextfilter
                parentNode.Remove()
                ' The Langtext Tag is the row Key. Quotes in it are doubled before it is placed in
                ' the delete statement.
                cDbLogic.dbLogic.DbDeleteFilterEntries(filterDefsList, "delete * from Tree_Filter where [Key] = '" & deleteCommand.Replace("'", "''") & "'")
                Exit Sub
            End If
        ElseIf nodeType = NodeTypeEnum.LT_PARENT_NODE Then
            ' hier löschen wir alle Filternamen die in den Keys stehen auf allen Langtextfiltern
            For Each SingleNode As TreeNode In parentNode.Nodes
                If SingleNode IsNot Nothing Then
                    If SingleNode.Tag.GetType().Equals(GetType(String)) Then
                        If InStr(SingleNode.Tag.ToString(), "tFilter_") > 0 Then
                            ' One delete statement is run per Langtext node whose Tag contains
                            ' "tFilter_".
                            cDbLogic.dbLogic.DbDeleteFilterEntries(filterDefsList, "delete * from Tree_Filter where [Key] = '" & SingleNode.Tag.ToString().Replace("'", "''") & "'")
                        End If
                    End If
                End If
            Next
            parentNode.Nodes.Clear()
            Exit Sub
        End If
        cDbLogic.dbLogic.DbDeleteFilterEntries(filterDefsList, "")
    End Sub

    ''' <summary>
    ''' Depth first, each child's own children are sorted before the current level. Sorting is by
    ''' upper-cased text, so "beta", "Alpha", "Gamma" become Alpha, beta, Gamma. Clear and AddRange
    ''' put back the same node objects, so Name and Tag survive.
    ''' </summary>
    Private Sub SortNodes(ByVal parentNode As TreeNode)
        Dim allNodes As List(Of TreeNode) = New List(Of TreeNode)
        Dim sortedNodes As TreeNode()

        For Each Node As TreeNode In parentNode.Nodes       ' alle Knoten einsammeln
            If Node.Nodes.Count > 0 Then
                SortNodes(Node)
            End If
            allNodes.Add(Node)
        Next
        sortedNodes = (From x In allNodes Order By x.Text.ToUpper() Ascending).ToArray        ' alle sortieren und in Array schreiben
        parentNode.Nodes.Clear()
        parentNode.Nodes.AddRange(sortedNodes)
    End Sub


    ''' <summary>
    ''' F2 shows the stored ID and ParentID of a filter whose Tag's direct base type is
    ''' cFeldFilterBase. F4 shows the SELECT statement the node's filter builds, in a wide
    ''' read-only-looking text window.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        Dim filter As cFilterBase

        If e.KeyCode = Keys.F2 Then
            If SelectedNode IsNot Nothing AndAlso SelectedNode.Tag IsNot Nothing _
              AndAlso SelectedNode.Tag.GetType().BaseType.Equals(GetType(cFeldFilterBase)) = True Then
                Dim SelectedFilter As cFeldFilterBase = DirectCast(SelectedNode.Tag, cFeldFilterBase)
                MsgBox(Trt("ID: ") & SelectedFilter.dbEntry.ID.ToString & Trt("   ParentID: ") & SelectedFilter.dbEntry.ParentID.ToString())
            End If
        ElseIf e.KeyCode = Keys.F4 Then
            If SelectedNode IsNot Nothing AndAlso TypeOf SelectedNode.Tag Is cFilterBase Then
                ' A string tag on a Langtext node is not a filter and shows nothing.
                filter = DirectCast(SelectedNode.Tag, cFilterBase)
                Using frm As New Form()
                    frm.Size = New Size(1500, 100)
                    Dim textBox As TextBox = New TextBox()
                    textBox.Multiline = True
                    textBox.Font = New Font("Courier New", 10, FontStyle.Regular)
                    textBox.Dock = DockStyle.Fill
                    frm.Controls.Add(textBox)
                    textBox.Text = filter.CreateSelectSQL("ADR.ID", "ADR.Suchname")
                    ' Places the caret at the end with nothing selected, so the text does not open
                    ' fully highlighted.
                    textBox.[Select](textBox.TextLength, 0)
                    frm.ShowDialog()
                End Using
            End If
        End If
    End Sub


    ''' <summary>
    ''' Walks the tree depth first and writes one entry per node that has children, as
    ''' "FullPath%True" or "FullPath%False". Leaves write nothing.
    ''' </summary>
    Private Sub SaveNodeState(ByVal node As TreeNode, ByVal listNodeStates As List(Of String))
        If node.Nodes.Count > 0 Then
            listNodeStates.Add(node.FullPath & "%" & node.IsExpanded.ToString())
            For Each subNode As TreeNode In node.Nodes
                SaveNodeState(subNode, listNodeStates)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Serialises the list of expand flags to an XML string in memory, the form RestoreTreeState
    ''' reads back.
    ''' </summary>
    Private Function SaveTreeState() As String
        Dim listNodeStates As List(Of String) = New List(Of String)
        Dim treeSerializer As XmlSerializer = New XmlSerializer(GetType(List(Of String)))
        Dim ms As MemoryStream = New MemoryStream()

        For Each node As TreeNode In Nodes
            SaveNodeState(node, listNodeStates)
        Next
        treeSerializer.Serialize(ms, listNodeStates)
        ms.Position = 0
        Return (New StreamReader(ms)).ReadToEnd()
    End Function

    ''' <summary>
    ''' Depends on the tree having the same shape as when it was saved. It visits nodes with
    ''' children in the same depth-first order and moves the shared ByRef index forward. Only the
    ''' flag after "%" is read. For example, ["A%True","A\B%False"] expands A and collapses B. A
    ''' different shape puts flags on the wrong nodes or runs past the end of the list.
    ''' </summary>
    Private Sub RestoreNodeState(ByVal node As TreeNode, ByRef iPos As Integer, ByVal listNodeStates As List(Of String))
        If node.Nodes.Count > 0 Then
            If listNodeStates(iPos).Split("%")(1).Equals(Boolean.TrueString) Then
                node.Expand()
            Else
                ' Collapse(True) leaves the children as they are; the recursion below sets each
                ' child's own flag.
                node.Collapse(True)
            End If
            iPos = iPos + 1
            For Each subNode As TreeNode In node.Nodes
                RestoreNodeState(subNode, iPos, listNodeStates)
            Next
        End If
    End Sub


    Private Sub RestoreTreeState(ByVal sTreeState As String)
        Dim treeSerialzer As XmlSerializer = New XmlSerializer(GetType(List(Of String)))
        ' The string is turned into bytes with Encoding.Default before deserialising, so it must
        ' be the XML produced by SaveTreeState.
        Dim ms As MemoryStream = New MemoryStream(System.Text.Encoding.Default.GetBytes(sTreeState))
        Dim listNodeStates As List(Of String) = DirectCast(treeSerialzer.Deserialize(ms), List(Of String))
        Dim pos As Integer = 0

        BeginUpdate()
        For Each node As TreeNode In Nodes
            RestoreNodeState(node, pos, listNodeStates)
        Next
        EndUpdate()
    End Sub


#End Region

#Region "public function"


    ''' <summary>
    ''' Rebuilds only the CUSTOM_FILTERS subtree from the database, puts it back at index 0 so it
    ''' stays first, and expands it and its Langtext group. It then tries to select the node named
    ''' parKnotenName with everything up to the first "_" cut off. InStr is 1-based and Substring
    ''' 0-based, so "tFilter_Miete" gives InStr 8 and Substring(8) returns "Miete". A name with no
    ''' "_" gives InStr 0 and is used whole.
    ''' </summary>
    Public Sub LangText_Filter_Update(ByVal parKnotenName As String)
        Dim rootNode As TreeNode()
        Dim expNode As TreeNode()

        rootNode = Nodes.Find("CUSTOM_FILTERS", True)
        If rootNode(0) IsNot Nothing Then
            rootNode(0).Remove()

            ' CreateCustomFiltersTreeNode also resets the root IDs and dict_SFF_Parent_Nodes, so
            ' they stay in step with the new nodes.
            Nodes.Insert(0, CreateCustomFiltersTreeNode(cDbLogic.dbLogic.DbGetFilterEntries()))
            Nodes.Find("CUSTOM_FILTERS", True)(0).Expand()

            expNode = Nodes.Find("LANGTEXT_FILTERS", True)
            expNode(0).Expand()

            Dim newFilterNodeName As String = parKnotenName.Substring(InStr(parKnotenName, "_")) ' Präfix bis "_" abschneiden

            Try
                ' Nodes.Find returns an empty array when no node matches, and indexing it throws.
                ' The exception is swallowed and the selection stays as it was.
                SelectedNode = expNode(0).Nodes.Find(newFilterNodeName, False)(0)
            Catch ex As Exception
                ' Fehler, wenn der Node zum neuen Filter noch nicht existiert
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces the AS subtree with a fresh one from the database and expands it. It is added as
    ''' the last child of GENERAL_FILTERS, where BuildTree also put it.
    ''' </summary>
    Public Sub AS_Adressen_Filter_Update()
        Dim rootNode As TreeNode()
        Dim expNode As TreeNode()

        rootNode = Nodes.Find("GENERAL_FILTERS", True)
        expNode = Nodes.Find("AS_FILTERS", True)
        If expNode(0) IsNot Nothing Then
            expNode(0).Remove() ' Alter AS-Node rauslöschen
            rootNode(0).Nodes.Add(Create_AS_FiltersTreeNode(cDbLogic.dbLogic.GetAS_GewerkNamen()))
            Nodes.Find("AS_FILTERS", True)(0).Expand()
        End If
    End Sub

    ''' <summary>
    ''' Walks every descendant of tn depth first and shows one message box per node with its Name.
    ''' </summary>
    Public Sub myFindNode(ByVal tn As TreeNode, ByVal name As String)
        For Each tn2 As TreeNode In tn.Nodes
            MsgBox(tn2.Name)
            myFindNode(tn2, name)
        Next tn2
    End Sub

    ''' <summary>
    ''' Replaces the category subtree with a fresh one and expands KAT_FILTERS, "Kategorien" and a
    ''' node keyed "LB", if there is one. The new subtree is added as the last child of
    ''' GENERAL_FILTERS, so it now comes after the AS node instead of before it.
    ''' </summary>
    Public Sub KAT_Filter_Update()
        Dim rootNode As TreeNode()
        Dim expNode As TreeNode()
        Dim LbNode As TreeNode()

        rootNode = Nodes.Find("GENERAL_FILTERS", True)
        expNode = Nodes.Find("KAT_FILTERS", True)
        If expNode(0) IsNot Nothing Then
            expNode(0).Remove()

            rootNode(0).Nodes.Add(CreateKatFiltersTreeNode(cDbLogic.dbLogic.GetKategorien()))
            Nodes.Find("KAT_FILTERS", True)(0).Expand()

            Nodes.Find("Kategorien", True)(0).Expand()
            LbNode = Nodes.Find("LB", True)
            If LbNode.Length > 0 Then
                LbNode(0).Expand()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public full rebuild; expand states and the selection go back to BuildTree's defaults.
    ''' </summary>
    Public Sub TreeNeuaufbauFilter()
        BuildTree(cDbLogic.dbLogic.DbGetFilterEntries())
    End Sub

    ''' <summary>
    ''' Runs parSQL against the AdrCommon database path through InterfaceDB and joins each row's
    ''' parFeldName value with commas. For example, rows with 5 and 9 give "5,9," and then "5,9". An
    ''' empty result gives "0", so the caller always receives a non-empty list.
    ''' </summary>
    Private Function getAdrIdFromSQL(ByVal parSQL As String, ByVal parFeldName As String) As String
        Dim MyResultHashlist As List(Of Hashtable)
        Dim ZusamenstellungIDs As String = ""
        Dim strZielDb As String = Common.DbPath.GetDbPath(Common.DbPath.DatabaseEnum.AdrCommon)

        MyResultHashlist = Me.InterfaceDB.ExecuteSelectSQL(strZielDb, parSQL)

        For Each MyHash As Hashtable In MyResultHashlist
            ZusamenstellungIDs = ZusamenstellungIDs & CStr(MyHash(parFeldName)) & ","
        Next

        If Not String.IsNullOrEmpty(ZusamenstellungIDs) Then        ' wenn TXT nicht leer ist
            If ZusamenstellungIDs.EndsWith(",") Then
                ZusamenstellungIDs = ZusamenstellungIDs.Substring(0, ZusamenstellungIDs.Length - 1)
            End If
        Else    ' wenn leerer String dann auf "0" setzen
            ZusamenstellungIDs = "0"
        End If
        Return ZusamenstellungIDs
    End Function

#End Region

End Class
