' Keeps the data-binding state behind the address manager form in one shared instance. It loads
' ADDRESS and Sachbearbeiter (SB) records through DAL and joins them into one of three views. It
' exposes three BindingSources: the grid rows, the SBs of the current address and the additional
' addresses. Each source has a ChangeTracker connected to its database; SetCurrentView commits
' them before a rebuild, and SaveChanges and UndoChanges commit or roll back all three. New
' records pass through one-shot handlers: AddingNew supplies the object, CurrentChanged marks it,
' and the tracker's Commit or Rollback keeps or removes it.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports bp_Runtime
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects
Imports Qualevia.AldeTra.AdressManager.Common
Imports Qualevia.AldeTra.AdressManager.Common.CustomBusinessObjects.DataObjects

''' <summary>
''' Friend, NotInheritable and with a private constructor, so the Instance property is the only way
''' to obtain an object of this class.
''' </summary>
Friend NotInheritable Class Logic

#Region "Events"
  Public Event Zahl(ByVal no As Short)
#End Region

#Region "Eigenschaften Deklaration"

  ''' <summary>
  ''' Backing field of Instance; it is created on the first read of that property and then reused.
  ''' </summary>
  Private Shared _Instance As Logic
  ''' <summary>
  ''' Values start at 1, so a _CurrentView of 0 means no view has been built yet; SetCurrentView
  ''' relies on this to skip restoring a previous row on its first call.
  ''' </summary>
  Public Enum ViewEnum
    AddressView = 1
    SachbearbeiterView = 2
    CompleteView = 3
  End Enum
  Private _CurrentView As ViewEnum

  ''' <summary>
  ''' Form whose grid MyBechFlex is repainted, recoloured and switched to ListBox selection by the
  ''' handlers below; the CurrentChanged and PositionChanged handlers use it without a null check,
  ''' so it has to be assigned before addresses are bound.
  ''' </summary>
  Public instForm As frmAdressManager

  Private Shared iNextAdrNr As Integer = 0
  ''' <summary>
  ''' Full list of loaded addresses; SetCurrentView joins it into the views, the grid deletion
  ''' actions replace it with a filtered copy, and ReOpenDatabase reloads it from DAL.
  ''' </summary>
  Private ListADDRESS As New List(Of IADDRESS)

  ''' <summary>
  ''' Loaded lazily: every path that needs it fetches it from DAL while it is Nothing, and the
  ''' ReOpen methods set it to Nothing to force a reload.
  ''' </summary>
  Public ListSB As List(Of ISachbearbeiter)

  'diese Liste dient nur als Puffer für den Start der Filterabfrage
  Private ListADDRESS_UNI As New List(Of IADDRESS)
  'Deklaration für die Speicherung der Binding Listes
  Private BindingListAdrSbJoin As DataListAdrSB

  ''' <summary>
  ''' SBs of the current address only, rebuilt by BindingSourceAdrSB_CurrentChanged and bound to
  ''' BindingSourceSB.
  ''' </summary>
  Private BindingListSB As DataListSB

  ''' <summary>
  ''' Eigenschaft für das AdrSB entsprechend Binding Listes
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property BindingSourceAdrSB() As BindingSource
    Get
      Return _BindingSourceAdrSB
    End Get
  End Property
  Public ReadOnly Property BindingSourceSB() As BindingSource
    Get
      Return _BindingSourceSB
    End Get
  End Property
  Public ReadOnly Property BindingSourceZusAdr() As BindingSource
    Get
      Return _BindingSourceZusAdr
    End Get
  End Property

#End Region

#Region "Drag and Drop Logic"
  ''' <summary>
  ''' Clipboard object for drag and drop, created in Init_DragDrop; StartDragDropAction fills it,
  ''' and the Get and Set methods below read or write its single storage area.
  ''' </summary>
  Private clipClass As bp_Runtime.bp_Clip

  Private Sub Init_DragDrop()
    clipClass = New bp_Runtime.bp_Clip
    clipClass.sModul = "21"
  End Sub

  ''' <summary>
  ''' Builds a list of the dragged rows' IDs, separated by the character with code 158. It stores
  ''' the list with the caller's GUID as tag and the ADR database path, so the receiver gets the IDs
  ''' together with the file they belong to.
  ''' </summary>
  Public Sub StartDragDropAction(ByVal rows As RowCollection, ByVal sGUID As String)
    Dim sb As New System.Text.StringBuilder
    Dim cDelimiter As Char = Chr(158)
    Dim TypRow As Row

    Dim CurrentData As AdrSbJoin

    If rows.Count = 0 Then Exit Sub

    For Each TypRow In rows
      ' Rows without a bound data object are skipped and add nothing to the list.
      If Not TypRow.DataSource Is Nothing Then
        CurrentData = TypRow.DataSource
        sb.Append(CurrentData.ID)
        sb.Append(cDelimiter)
      End If
    Next

    ' Drops the delimiter appended after the last ID; IDs 5 and 9 end up as 5, delimiter, 9.
    sb.Length -= 1

    clipClass.sIDList = sb.ToString
    clipClass.sTag = sGUID
    clipClass.sFile = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
    clipClass.SetData(enumCLIP_StorageArea.CLIP_SINGLE)
  End Sub

  Public Function GetClipClassTag() As String
    ' Reloads from the shared storage first, so the tag returned is whatever was last stored
    ' there, which may come from the drag source rather than this instance.
    clipClass.GetData(enumCLIP_StorageArea.CLIP_SINGLE)
    Return clipClass.sTag
  End Function

  Public Sub SetClipClassTag(ByVal sTag As String)
    ' Only the tag is changed; the ID list and file currently held in clipClass are written back
    ' along with it.
    clipClass.sTag = sTag
    clipClass.SetData(enumCLIP_StorageArea.CLIP_SINGLE)
  End Sub

  ''' <summary>
  ''' Like GetClipClassTag, this reloads the storage area before returning the stored database path.
  ''' </summary>
  Public Function GetClipClassFile() As String
    clipClass.GetData(enumCLIP_StorageArea.CLIP_SINGLE)
    Return clipClass.sFile
  End Function
#End Region

#Region "Search Feature"
  ''' <summary>
  ''' Property descriptors of AdrSbJoin taken from the AdrSB currency manager; the search,
  ''' start-letter and sort methods look up columns in it by index or by name.
  ''' </summary>
  Private _DataSourceProperties As PropertyDescriptorCollection
  Public ReadOnly Property DataSourceProperties As PropertyDescriptorCollection
    Get
      Return _DataSourceProperties
    End Get
  End Property
  Private Sub Init_Search_Logic()
    ' Reads the item properties of the type the constructor bound to the AdrSB source, so it has
    ' to run after that binding.
    _DataSourceProperties = BindingSourceAdrSB.CurrencyManager.GetItemProperties
  End Sub

  ''' <summary>
  ''' State shared by SearchStringInDatasource and GetNextIndexOfSearchResult: the query, its hit
  ''' count, the walking position and the start and end positions. The first method must run before
  ''' the second.
  ''' </summary>
  Private searchQuery As IEnumerable(Of AdrSbJoin)
  Private iNumResultQuery As Integer = 0, iPosQuery As Integer = 0
  Private iStartPosQuery As Integer = 0, iEndPosQuery As Integer = 0

  ''' <summary>
  ''' Counts the rows from startIndex onward whose column DataIndex, as lower-case text, equals Key
  ''' (Exact) or matches it with the Like operator, so Key may hold wildcards such as * and ?.
  ''' Nothing is compared as an empty string. The count is returned and the walk for
  ''' GetNextIndexOfSearchResult is primed, backwards when Reverse is set.
  ''' </summary>
  Public Function SearchStringInDatasource(ByVal DataIndex As Integer, ByVal Key As String, ByVal startIndex As Integer, ByVal Reverse As Boolean, Optional ByVal Exact As Boolean = False) As Integer
    If Exact Then
      searchQuery = From x In BindingListAdrSbJoin.Skip(startIndex)
                    Where If(DataSourceProperties(DataIndex).GetValue(x), String.Empty).ToString.ToLower = Key.ToLower
    Else
      searchQuery = From x In BindingListAdrSbJoin.Skip(startIndex)
                    Where If(DataSourceProperties(DataIndex).GetValue(x), String.Empty).ToString.ToLower Like Key.ToLower
    End If
    ' The LINQ query is deferred, so Count runs it here and every later ElementAt runs it again
    ' over the current list; changing the list between calls changes the hits.
    iNumResultQuery = searchQuery.Count
    ProgDebugOut("______________LogicSearch -> Function SearchStringInDatasource: " & GetStringOfDuration(EndStopWatch2(), "msec"), False) 'Dauer >100 MilliSekunden protokollieren
    ' With 3 hits, Reverse gives start 2 and end 0 and forward gives start 0 and end 2; with no
    ' hits the count is 0 and the walk returns -1 at once.
    If Reverse Then
      iStartPosQuery = iNumResultQuery - 1 : iEndPosQuery = 0
    Else
      iStartPosQuery = 0 : iEndPosQuery = iNumResultQuery - 1
    End If
    iPosQuery = iStartPosQuery
    Return iNumResultQuery
  End Function


  ''' <summary>
  ''' Returns the list index of the next hit and advances, or -1 once the walk has passed its end,
  ''' resetting the position so the next call starts over. With 3 forward hits the calls give hits
  ''' 0, 1, 2, then -1, then hit 0 again.
  ''' </summary>
  Public Function GetNextIndexOfSearchResult() As Integer
    ' The direction comes from the stored bounds; with a single hit start and end are equal, so it
    ' counts as forward.
    Dim Reverse As Boolean = iStartPosQuery > iEndPosQuery
    If iNumResultQuery < 1 Then
      Return -1
    ElseIf Reverse Then
      If iPosQuery < iEndPosQuery Then
        iPosQuery = iStartPosQuery
        Return -1
      End If
    Else
      If iPosQuery > iEndPosQuery Then
        iPosQuery = iStartPosQuery
        Return -1
      End If
    End If
    ' ElementAt counts within the hits, while IndexOf maps that row back to its position in
    ' BindingListAdrSbJoin, the index the grid works with.
    Dim ID As Integer = BindingListAdrSbJoin.IndexOf(searchQuery.ElementAt(iPosQuery))
    If Reverse Then
      iPosQuery -= 1
    Else
      iPosQuery += 1
    End If
    Return ID
  End Function
#End Region

  '.................................................................................
#Region "SetStartLetter"
  ''' <summary>
  ''' True when the column value is a string whose upper-case form starts with letter. Letter itself
  ''' is not upper-cased, so callers pass it in upper case; Nothing and non-string values give
  ''' False.
  ''' </summary>
  Public Function StartsWithLetter(ByVal x As AdrSbJoin, ByVal DataIndex As Integer, ByVal letter As String) As Boolean
    If x Is Nothing OrElse DataSourceProperties(DataIndex).GetValue(x) Is Nothing Then
      Return False
    ElseIf TypeOf DataSourceProperties(DataIndex).GetValue(x) Is String Then
      Return DataSourceProperties(DataIndex).GetValue(x).ToUpper.StartsWith(letter)
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Returns the index of the first row whose column DataIndex starts with letter, or -1. For a
  ''' non-string column Suchname is tested instead. Any exception, such as a Suchname of Nothing, is
  ''' shown in a message box and also yields -1.
  ''' </summary>
  Public Function FindFirstAdrRecordWhereSuchnameStartsWithLetter(ByVal letter As String, ByVal DataIndex As Integer) As Integer
    Dim ID As AdrSbJoin = Nothing
    Try
      If DataSourceProperties(DataIndex).PropertyType Is GetType(String) Then
        ID = BindingListAdrSbJoin.FirstOrDefault(Function(x) StartsWithLetter(x, DataIndex, letter))
      Else
        ID = BindingListAdrSbJoin.FirstOrDefault(Function(x) x.Suchname.ToUpper.StartsWith(letter))
      End If
    Catch ex As Exception
      MsgBox(ex.Message)
    End Try
    If Not ID Is Nothing Then
      Return BindingListAdrSbJoin.IndexOf(ID)
    Else
      Return -1
    End If
  End Function
#End Region

#Region "Find First Adr Record Where Parameter Is Like What Ever"
  ''' <summary>
  ''' Returns the list index of the row whose ID equals parID, or -1; parID is text and is converted
  ''' for the comparison with the numeric ID, which lets SetSort pass a Long.
  ''' </summary>
  Public Function FindFirstAdrRecordWhereIDlikeWhatEver(ByVal parID As String) As Integer
    'Gesucht wird das ID entsprechend.....
    Dim ID As AdrSbJoin

    If parID Is Nothing Then Return -1

    ID = BindingListAdrSbJoin.FirstOrDefault(Function(x) x.ID = parID)

    If Not ID Is Nothing Then
      Return BindingListAdrSbJoin.IndexOf(ID)
    Else
      Return -1
    End If
  End Function
#End Region

  ''' <summary>
  ''' Hooks ListChanged of the AdrSB source, which also fires for a column-header sort, so the form
  ''' can redraw its colour markers.
  ''' </summary>
  Private Sub Init_SetColorMarkers()
    AddHandler BindingSourceAdrSB.ListChanged, AddressOf BindingSourceAdrSB_ListChanged
  End Sub
  Private Sub BindingSourceAdrSB_ListChanged(sender As Object, e As System.ComponentModel.ListChangedEventArgs)
    'Using this handler to simulate the Position Changed Event Because the Column-Header Sort does not End this Event
    Static LastDataSource As Object = Nothing
    ' LastDataSource is static and is not reassigned here, so the markers are redrawn on every
    ' list change while the grid has a data source.
    If Not instForm Is Nothing _
      AndAlso Not instForm.MyBechFlex.DataSource Is Nothing _
      AndAlso Not (LastDataSource Is instForm.MyBechFlex.DataSource) Then
      instForm.SetColorMarkers()
    End If
  End Sub

#Region "Change Event Properties"

  'Deklaration für die Change Subroutienen um das AdrSB zu behandeln
  Private WithEvents _BindingSourceAdrSB As System.Windows.Forms.BindingSource
  ''' <summary>
  ''' WithEvents wires the Handles clauses below, the AddingNew handlers of the SB and ZusAdr
  ''' sources and CurrentChanged_SelectAktSB of the AdrSB source, as soon as the constructor assigns
  ''' these fields.
  ''' </summary>
  Private WithEvents _BindingSourceSB As System.Windows.Forms.BindingSource
  Private WithEvents _BindingSourceZusAdr As System.Windows.Forms.BindingSource

  ''' <summary>
  ''' Index 0 tracks the AdrSB source, 1 the SB source and 2 the ZusAdr source; the methods below
  ''' address them by these fixed positions.
  ''' </summary>
  Private changeTrackers As ChangeTracker()

  '!!! Bei Addressänderungen Komt dieser Wert vom Change Event
  Private currentItem As AdrSbJoin
  ''' <summary>
  ''' Row created by the last AddNewADRrecord, held between NewAdrCreation and NewAdrFinalization
  ''' and cleared once the address tracker commits or rolls back.
  ''' </summary>
  Private lastCreatedAdrSB As AdrSbJoin

#End Region

#Region "Eigenschaften"

  ''' <summary>
  ''' Eigenschaft für die Ansicht (Adr, SB oder AdrSB) '
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property CurrentView() As ViewEnum
    Get
      Return _CurrentView
    End Get

    Set(ByVal value As ViewEnum)
      ' Setting the same view again does nothing. SetCurrentView runs before _CurrentView is
      ' updated, so during the rebuild CurrentView still reports the previous view, which decides
      ' whether SetSort stores LastSort.
      If _CurrentView = value Then Exit Property
      SetCurrentView(value)
      _CurrentView = value
    End Set
  End Property

  ''' <summary>
  ''' Eigenschaft für die Abspeicherung des letzten gesetzten Filters '
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private _LastFilterArgs As Object
  ''' <summary>
  ''' Filter arguments last applied by Universal_Filter; SetCurrentView clears them and
  ''' ReOpenDatabase_WithFilter reapplies them when present.
  ''' </summary>
  Public Property LastFilterArgs() As Object
    Get
      Return _LastFilterArgs
    End Get

    Set(ByVal value As Object)
      _LastFilterArgs = value
    End Set
  End Property

  ''' <summary>
  ''' Eigenschaft für die Abspeicherung der letzten gesetzten Sortrichtung, Defaulto ist Aufsteigend
  ''' '
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private _LastSortDirection As System.ComponentModel.ListSortDirection = System.ComponentModel.ListSortDirection.Ascending
  Public ReadOnly Property LastSortDirection() As System.ComponentModel.ListSortDirection
    Get
      Return _LastSortDirection
    End Get
  End Property

  ''' <summary>
  ''' Primary sort string restored when the address view is rebuilt; SetSort updates it only for
  ''' ascending sorts made in the address view.
  ''' </summary>
  Private _LastSort As String = ""
  Public Property LastSort() As String
    Get
      Return _LastSort
    End Get

    Set(ByVal value As String)
      _LastSort = value
    End Set
  End Property

  ''' <summary>
  ''' Raised to True by SetSort, and by SetCurrentView when it restores a row, while they sort and
  ''' reposition, and lowered again afterwards.
  ''' </summary>
  Private _bNoThread4He As Boolean
  ''' <summary>
  ''' Variable to supress some EventHandlers
  ''' </summary>
  Public Property bNoThread4He() As Boolean
    Get
      Return _bNoThread4He
    End Get
    'variable to supress some EventHandlers
    Set(ByVal Value As Boolean)
      _bNoThread4He = Value
    End Set
  End Property
#End Region

  '.................................................................................

#Region "Mutter-Eigenschaften als Klasse- Instanz "
  ''' <summary>
  ''' The order matters here. First the sources are created and bound to their item types. Then the
  ''' trackers are built and connected to their databases. Then the CurrentChanged handlers are
  ''' attached and run once. Only after all that does Init_Search_Logic read the item properties of
  ''' the AdrSB source.
  ''' </summary>
  Private Sub New()
    _BindingSourceAdrSB = New BindingSourceMitNeuPosition
    _BindingSourceSB = New BindingSourceMitNeuPosition
    _BindingSourceZusAdr = New BindingSourceMitNeuPosition

    BindingSourceAdrSB.AllowNew = True
    ' Binding a type instead of a list gives the source its item schema before any data is loaded,
    ' so bound controls and property descriptors exist from the start.
    BindingSourceAdrSB.DataSource = GetType(AdrSbJoin)

    BindingSourceSB.AllowNew = True
    BindingSourceSB.DataSource = GetType(ISachbearbeiter)

    BindingSourceZusAdr.AllowNew = True
    BindingSourceZusAdr.DataSource = GetType(AdrSbJoin)


    changeTrackers = New ChangeTracker() _
                             {
                                  New ChangeTracker(BindingSourceAdrSB, "ADDRESS"),
                                  New ChangeTracker(BindingSourceSB),
                                  New ChangeTracker(BindingSourceZusAdr)
                             }


    ' The tracker positions must match the databases connected here: 0 with ADR, 1 with SB, 2 with
    ' ZusADR.
    DAL.Instance.ConnectChangeTracker(changeTrackers(0), DAL.DatabaseEnum.ADR)
    DAL.Instance.ConnectChangeTracker(changeTrackers(1), DAL.DatabaseEnum.SB)
    DAL.Instance.ConnectChangeTracker(changeTrackers(2), DAL.DatabaseEnum.ZusADR)

    AddHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
    ' Run once by hand so the SB source starts in a defined state before any address is loaded.
    BindingSourceAdrSB_CurrentChanged(Nothing, Nothing)

    AddHandler BindingSourceZusAdr.CurrentChanged, AddressOf BindingSourceZusAdr_CurrentChanged
    BindingSourceZusAdr_CurrentChanged(Nothing, Nothing)

    'Initialisiert die Klasse objekt de:
    DAL.Init()
    Init_Search_Logic()
    Init_SetColorMarkers()
    Init_DragDrop()
  End Sub

  ''' <summary>
  ''' Creates the instance on first access; later reads return the same object.
  ''' </summary>
  Public Shared ReadOnly Property Instance() As Logic
    Get
      If _Instance Is Nothing Then
        _Instance = New Logic
      End If
      Return _Instance
    End Get
  End Property
#End Region

#Region "Proceduren zur Zusammensetzung des Objektes (Methode Join) "
  ''' <summary>
  ''' Left join: one row per address and matching SB, matched on Akt_SB_ID = SB_ID; an address
  ''' without a match still appears, with Nothing as its SB. SetCurrentView takes the address view
  ''' from DAL instead.
  ''' </summary>
  Public Function CreateViewADR(ByVal ListADR As List(Of IADDRESS), ByVal ListSB As List(Of ISachbearbeiter)) As DataListAdrSB

    Return New DataListAdrSB(
    (From x In ListADR
     Group Join y In ListSB On x.Akt_SB_ID Equals y.SB_ID Into grp = Group
     From s In grp.DefaultIfEmpty
     Select New AdrSbJoin(x, s)).ToList())

  End Function

  ''' <summary>
  ''' Inner join on address ID = SB_AdrID: one row per SB together with its address; addresses
  ''' without any SB are left out. Used for the SB view and after deletions there.
  ''' </summary>
  Public Function CreateViewSB(ByVal ListADR As List(Of IADDRESS), ByVal ListSB As List(Of ISachbearbeiter)) As DataListAdrSB
    Return New DataListAdrSB(
    (From x In ListADR
     Join y In ListSB On x.ID Equals y.SB_AdrID
     Select New AdrSbJoin(x, y)).ToList())

  End Function

  ''' <summary>
  ''' Left join on ID = SB_AdrID: an address with SBs 3 and 4 gives two rows, and an address without
  ''' SBs gives one row with Nothing as SB. Used for the complete view.
  ''' </summary>
  Public Function CreateViewAdrSB(ByVal ListADR As List(Of IADDRESS), ByVal ListSB As List(Of ISachbearbeiter)) As DataListAdrSB

    Return New DataListAdrSB(
    (From x In ListADR
     Group Join y In ListSB On x.ID Equals y.SB_AdrID Into grp = Group
     From s In grp.DefaultIfEmpty
     Select New AdrSbJoin(x, s)).ToList())

  End Function


  ''' <summary>
  ''' Rebuilds BindingListAdrSbJoin for the view, rebinds and re-sorts it, and selects the
  ''' previously current row again by its ID where it still exists.
  ''' </summary>
  Public Sub SetCurrentView(ByVal view As ViewEnum)
    Dim lastID As Long = 0, CT As ChangeTracker

    ' While _CurrentView is still 0 there is no previous view, so nothing is restored; otherwise
    ' the current row's ID is kept for reselection after the rebuild.
    If _CurrentView > 0 AndAlso Not currentItem Is Nothing Then
      lastID = currentItem.ID
    End If

    ' committe alle änderungen....
    If Not changeTrackers Is Nothing Then
      ' Pending edits are saved before the lists are replaced, since the rows being edited leave
      ' the binding.
      For Each CT In changeTrackers
        CT.Commit()
      Next
    End If

    Select Case view
      Case ViewEnum.AddressView
        BindingListAdrSbJoin = DAL.Instance.GetListViewADR(ListADDRESS)
        GridRecordDeletionAction = AddressOf GridRecordDeletionAction_ViewADR
      Case ViewEnum.SachbearbeiterView
        If ListSB Is Nothing Then 'Abfrage zum entfangen der Letzen ID
          ListSB = DAL.Instance.GetListSB
        End If
        BindingListAdrSbJoin = Me.CreateViewSB(ListADDRESS, ListSB)
        GridRecordDeletionAction = AddressOf GridRecordDeletionAction_ViewSB
      Case ViewEnum.CompleteView

        If ListSB Is Nothing Then 'Abfrage zum entfangen der Letzen ID
          ListSB = DAL.Instance.GetListSB
        End If
        BindingListAdrSbJoin = Me.CreateViewAdrSB(ListADDRESS, ListSB)
        GridRecordDeletionAction = AddressOf GridRecordDeletionAction_ViewAdrSB
    End Select

    ' lastID is a Long used as a condition, so any non-zero ID counts as True.
    If lastID Then bNoThread4He = True

    BindingSourceAdrSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
    BindingSourceAdrSB.DataSource = BindingListAdrSbJoin
    ' Additional addresses are loaded only when the new view has rows.
    If BindingListAdrSbJoin.Count > 0 Then
      BindingSourceZusAdr.DataSource = DAL.Instance.GetListZusatzADDRESS
    End If

    ' The address view keeps the last sort, and the other views sort by Suchname, then SB_Name.
    ' Both pass lastID so SetSort reselects that row.
    If view = ViewEnum.AddressView Then
      'Sort nach der letzen Sortierung
      If LastSort = "" Then LastSort = "Suchname"
      Me.SetSort(LastSort, System.ComponentModel.ListSortDirection.Ascending, "Suchname",, lastID)
    Else
      Me.SetSort("Suchname", System.ComponentModel.ListSortDirection.Ascending, "SB_Name",, lastID)
    End If
    If lastID Then bNoThread4He = False
    ' The rebuilt view is unfiltered, so the stored filter no longer applies.
    Me.LastFilterArgs = Nothing

  End Sub
#End Region

  ''' <summary>
  ''' Always add a last SortString2 = Suchname for getting Sort in Form List.... !!!...
  ''' </summary>
  ''' <param name="sSortString1"></param>
  ''' <param name="SortDirection"></param>
  ''' <param name="sSortString2"></param>
  ''' <param name="sSortString3"></param>
  ''' <param name="parPosAtID"></param>
  ''' <remarks></remarks>
  Public Sub SetSort(ByVal sSortString1 As String,
                        ByVal SortDirection As System.ComponentModel.ListSortDirection,
           Optional ByVal sSortString2 As String = "Suchname",
           Optional ByVal sSortString3 As String = "",
           Optional ByVal parPosAtID As Long = -1)
    ' A parPosAtID of -1 reselects the current row after sorting, a positive value reselects that
    ' ID, and 0 skips reselection.
    Dim lastID As Long = 0

    If Not currentItem Is Nothing And parPosAtID = -1 Then
      lastID = currentItem.ID
    ElseIf parPosAtID > 0 Then
      lastID = parPosAtID
    End If

    ' Outside the designer, errors from here on are skipped and execution continues; Err.Number
    ' later decides whether the sort settings are stored.
    If Not IsDesignNET() Then On Error Resume Next

    If sSortString1 = "" Then
      sSortString1 = "Suchname"
    End If
    ' Avoids sorting twice by the same field: SetSort("Suchname", …) with the default second key
    ' sorts by Suchname, Name1, AdrNr.
    If sSortString1 = "Suchname" And sSortString2 = "Suchname" Then
      sSortString2 = "Name1"
    End If
    ' AdrNr is added as last key unless one of the first two already names it; SetSort("Ort",
    ' Ascending) sorts by Ort, Suchname, AdrNr.
    If sSortString3 = "" And InStr(sSortString1, "AdrNr") = 0 And InStr(sSortString2, "AdrNr") = 0 Then sSortString3 = "AdrNr"

    Dim lstSortProp As New List(Of ListSortDescription)
    Dim SortDesc As ListSortDescription
    For Each sSortTeil As String In sSortString1.Split(","c) ' also a multi-level sort (frmMultiSort): "Name1 ASC, Ort DESC"
      Dim w() As String = sSortTeil.Trim.Split(" "c)
      ' Each part is "Field" or "Field DIR", and only an explicit DESC overrides SortDirection, so
      ' "Name1 ASC, Ort DESC" with Ascending sorts Name1 ascending and Ort descending.
      lstSortProp.Add(New ListSortDescription(DataSourceProperties(w(0)), If(w.Length > 1 AndAlso w(1) = "DESC", ListSortDirection.Descending, SortDirection)))
    Next

    If sSortString2 <> "" Then
      SortDesc = New ListSortDescription(DataSourceProperties(sSortString2), SortDirection)
      lstSortProp.Add(SortDesc)
    End If
    If sSortString3 <> "" Then
      SortDesc = New ListSortDescription(DataSourceProperties(sSortString3), SortDirection)
      lstSortProp.Add(SortDesc)
    End If

    Dim prop As New ListSortDescriptionCollection(lstSortProp.ToArray)
    bNoThread4He = True
    ' ApplySort on the list itself, rather than a Sort string on the BindingSource, combines the
    ' collected property descriptors into one multi-key sort.
    BindingListAdrSbJoin.ApplySort(prop)
    ' Err.Number also holds any error skipped earlier in this method, so a failed lookup of a sort
    ' field blocks storing the sort settings as well.
    If Err.Number = 0 Then
      If SortDirection = ListSortDirection.Ascending And Me.CurrentView = Logic.ViewEnum.AddressView Then
        LastSort = sSortString1
      End If
      _LastSortDirection = SortDirection
    End If

    If lastID > 0 Then
      If FindFirstAdrRecordWhereIDlikeWhatEver(lastID) <> -1 Then
        BindingSourceAdrSB.Position = FindFirstAdrRecordWhereIDlikeWhatEver(lastID)
      End If
    End If

    bNoThread4He = False
  End Sub

#Region "Event procedures of the writable properties"
  'Event Prozedur für  bei Änderung der AdrSB actu
  Private Sub BindingSourceAdrSB_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    'Beim Laden von einer neuen Adresse den aktuell verlinkten SB auswählen
    'So kann z.B. beim wechseln vom "Stammblatt" auf die Suchliste mit dem Cursor-Key ein SB neu als aktueller datensatz anagewählten "stammblatt-tab" werden.
    Dim currentItem As AdrSbJoin
    ' Survives between calls, so the SB list is rebuilt only when the address changes or a list is
    ' missing. The local currentItem above hides the field of the same name, which this handler
    ' leaves untouched.
    Static lastAdressID_tmp As Integer = -1

    ' With no current address the SB source falls back to the bare ISachbearbeiter type and shows
    ' no rows.
    If Not BindingSourceAdrSB.Current Is Nothing Then
      currentItem = BindingSourceAdrSB.Current
      'Während der Änderung in der Klasse cADR wird eine Event ausgelöst
      'EventHandler vom Current Sachbearbeiter fortlaufend Triggern.
      RemoveHandler BindingSourceSB.PositionChanged, AddressOf BindingSourceSB_PositionChanged
      If currentItem.ID <> lastAdressID_tmp OrElse ListSB Is Nothing OrElse BindingListSB Is Nothing Then
        lastAdressID_tmp = currentItem.ID

        If ListSB Is Nothing Then
          'Abfrage zum entfangen der Letzen ListSB
          ListSB = DAL.Instance.GetListSB
        End If

        ' With ListSB loaded, the current address's SBs come from it ordered by SB_Name; without
        ' it they come from DAL, and the current row's own SB is added to them.
        If Not ListSB Is Nothing Then
          BindingListSB = New DataListSB _
          (ListSB.Where(Function(x) x.SB_AdrID = currentItem.ID) _
          .OrderBy(Function(x) x.SB_Name).ToList())
        Else
          Dim BindingListSBNoFilter = DAL.Instance.GetListSBForAdrID(currentItem.ID, currentItem.Akt_SB_ID)
          If Not currentItem.Sachbearbeiter Is Nothing Then BindingListSBNoFilter.Add(currentItem.Sachbearbeiter)
          BindingListSB = New DataListSB _
          (BindingListSBNoFilter _
          .OrderBy(Function(x) x.SB_Name).ToList())


        End If
        BindingSourceSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
        BindingSourceSB.DataSource = BindingListSB
        ' Repaints the grid's current cell.
        instForm.MyBechFlex.Invalidate(instForm.MyBechFlex.Row, instForm.MyBechFlex.Col)
      End If
      ' Selects the current row's SB in the SB list; the NoEvents call then runs the
      ' PositionChanged logic with this handler detached, so it cannot re-enter itself.
      If BindingListSB.Count > 0 AndAlso Not currentItem.Sachbearbeiter Is Nothing Then
        BindingSourceSB.Position = GetIndexOf_SB_In_BindingListSB(currentItem.SB_ID)
        BindingSourceSB_PositionChanged_NoEvents()
      End If
      AddHandler BindingSourceSB.PositionChanged, AddressOf BindingSourceSB_PositionChanged
    Else
      BindingSourceSB.DataSource = GetType(ISachbearbeiter)
    End If
  End Sub

  Private Sub BindingSourceZusAdr_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs)


  End Sub

  ''' <summary>
  ''' In the joined views, choosing an SB in its list switches the grid to ListBox selection and
  ''' moves it to the first joined row with that SB_ID; in the address view it does nothing.
  ''' </summary>
  Private Sub BindingSourceSB_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not IsDesignNET() Then On Error Resume Next

    If Me.CurrentView <> ViewEnum.AddressView AndAlso Not BindingSourceSB.Current Is Nothing Then
      instForm.MyBechFlex.SelectionMode = SelectionModeEnum.ListBox
      Dim Pos As Integer = GetIndexOf_SB_In_BindingListAdrSbJoin(DirectCast(BindingSourceSB.Current, ISachbearbeiter).SB_ID)
      If Pos > 0 Then
        BindingSourceAdrSB.Position = Pos
      End If
    End If
  End Sub

  ''' <summary>
  ''' Runs the PositionChanged logic while BindingSourceAdrSB_CurrentChanged is detached, so the
  ''' address move made from here does not rebuild the SB list again.
  ''' </summary>
  Private Sub BindingSourceSB_PositionChanged_NoEvents()
    RemoveHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
    BindingSourceSB_PositionChanged(Nothing, Nothing)
    AddHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
  End Sub

  ''' <summary>
  ''' Linear search over the grid list; SB_ID 0 stands for no SB and always returns -1.
  ''' </summary>
  Private Function GetIndexOf_SB_In_BindingListAdrSbJoin(ByVal SB_ID As Integer) As Integer

    If SB_ID = 0 Then
      Return -1
    End If

    Dim i As Integer
    For i = 0 To BindingListAdrSbJoin.Count - 1
      If BindingListAdrSbJoin(i).SB_ID = SB_ID Then
        Return i
      End If
    Next
    Return -1
  End Function

  ''' <summary>
  ''' Same search in the per-address SB list; a miss is reported in a message box only when
  ''' FunktionenNET.bIstEntwicklungNET() is True.
  ''' </summary>
  Private Function GetIndexOf_SB_In_BindingListSB(ByVal SB_ID As Integer) As Integer

    If SB_ID = 0 Then
      Return -1
    End If

    Dim i As Integer
    For i = 0 To BindingListSB.Count - 1
      If BindingListSB(i).SB_ID = SB_ID Then
        Return i
      End If
    Next
    If FunktionenNET.bIstEntwicklungNET() Then
      MsgBox("GetIndexOf_SB_In_BindingListSB(): SB_ID not found in BindingListSB!", vbSystemModal, "bistEntw.")
    End If
    Return -1
  End Function

  ''' <summary>
  ''' Searches the full ListSB, and a miss is always shown in a message box;
  ''' DeleteCurrentSachbearbeiter uses the result with RemoveAt.
  ''' </summary>
  Private Function GetIndexOf_SB_In_ListSB(ByVal SB_ID As Integer) As Integer

    If SB_ID = 0 Then
      Return -1
    End If

    Dim i As Integer
    For i = 0 To ListSB.Count - 1
      If ListSB.Item(i).SB_ID = SB_ID Then
        Return i
      End If
    Next
    MsgBox("GetIndexOf_SB_In_ListSB(): SB_ID not found in ListSB!!")
    Return -1
  End Function

#End Region

  ''' <summary>
  ''' Moves the SB event subscriptions from the previous current row to the new one and updates the
  ''' currentItem field. Rows with an SB forward its PropertyChanging and PropertyChanged. Rows
  ''' without one listen to InnerNullReference, whose handler attaches a new SB. Unsubscribing first
  ''' keeps each object at one subscription.
  ''' </summary>
  Private Sub BindingSourceAdrSB_CurrentChanged_SelectAktSB(ByVal sender As Object, ByVal e As System.EventArgs) Handles _BindingSourceAdrSB.CurrentChanged

    If Not (currentItem Is Nothing) Then
      If Not currentItem.Sachbearbeiter Is Nothing Then
        RemoveHandler DirectCast(currentItem.Sachbearbeiter, INotifyPropertyChanging).PropertyChanging, AddressOf AktSB_PropertyChanging
        RemoveHandler currentItem.Sachbearbeiter.PropertyChanged, AddressOf SB_PropertyChanged
      End If
      RemoveHandler DirectCast(currentItem, BindingObjectBase).InnerNullReference, AddressOf CurrentAdrSB_SB_InnerNullReference
    End If

    If BindingSourceAdrSB.Current IsNot Nothing Then
      currentItem = DirectCast(BindingSourceAdrSB.Current, AdrSbJoin)
      If Not currentItem.Sachbearbeiter Is Nothing Then
        AddHandler DirectCast(currentItem.Sachbearbeiter, INotifyPropertyChanging).PropertyChanging, AddressOf AktSB_PropertyChanging
        AddHandler currentItem.Sachbearbeiter.PropertyChanged, AddressOf SB_PropertyChanged
      Else
        AddHandler DirectCast(currentItem, BindingObjectBase).InnerNullReference, AddressOf CurrentAdrSB_SB_InnerNullReference
      End If
    Else
      currentItem = Nothing
    End If
  End Sub
  ''' <summary>
  ''' Re-raises an SB property change as a change of the same property on the current joined row, so
  ''' controls bound to BindingSourceAdrSB refresh.
  ''' </summary>
  Private Sub SB_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
    DirectCast(BindingSourceAdrSB.Current, IPropertyChangedEventRaiser).RaisePropertyChangedEvent(e.PropertyName)
  End Sub

  ''' <summary>
  ''' Used only in the address view: when the changing SB isn't the current item of BindingSourceSB,
  ''' it is made current first. The named property is then read through ISachbearbeiter and, when
  ''' not Nothing, written back unchanged to that SB. A sender that isn't a Sachbearbeiter ends the
  ''' loop at once.
  ''' </summary>
  Private Sub AktSB_PropertyChanging(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangingEventArgs)

    If CurrentView = ViewEnum.AddressView AndAlso sender IsNot BindingSourceSB.Current Then

      Dim i As Integer
      For i = 0 To BindingListSB.Count - 1
        If Not TypeOf sender Is Sachbearbeiter Then Exit For
        If BindingListSB(i).SB_ID = DirectCast(sender, Sachbearbeiter).SB_ID Then
          BindingSourceSB.Position = i
          If Not changeTrackers Is Nothing Then
            Dim SB As ISachbearbeiter = DirectCast(BindingSourceSB.Current, ISachbearbeiter)
            Dim Dtp As System.Reflection.PropertyInfo = GetType(ISachbearbeiter).GetProperty(e.PropertyName)
            Dim value = Dtp.GetValue(SB, Nothing)
            If value IsNot Nothing Then
              Dtp.SetValue(SB, value, Nothing)
            End If

          End If
          Exit For
        End If
      Next
    ElseIf IsDesignNET() Then
      MsgBox(Trt("Problem in Event-Handler: AktSB_PropertyChanged()"))
    End If
  End Sub


  ''' <summary>
  ''' Creates an SB for a joined row that had none. It is added to ListSB when loaded and to the SB
  ''' list, made current in the SB source and in changeTrackers(1), and linked through SB_AdrID =
  ''' the row's ID, Akt_SB_ID = -1 and a default name. RemoveCreatedSB_ChangeTrackingAction undoes
  ''' this if the SB tracker rolls back.
  ''' </summary>
  Private Sub CurrentAdrSB_SB_InnerNullReference(ByVal sender As Object, ByVal e As InnerNullReferenceEventArgs)
    Dim SbAdrJoin As AdrSbJoin = DirectCast(sender, AdrSbJoin)

    RemoveHandler BindingSourceSB.PositionChanged, AddressOf BindingSourceSB_PositionChanged
    SbAdrJoin.Sachbearbeiter = New DataObjects.Sachbearbeiter

    If ListSB Is Nothing Then
    Else
      ListSB.Add(SbAdrJoin.Sachbearbeiter)
    End If
    BindingListSB.Add(SbAdrJoin.Sachbearbeiter)
    BindingSourceSB.Position = BindingSourceSB.IndexOf(SbAdrJoin.Sachbearbeiter)
    changeTrackers(1).CurrentObject = SbAdrJoin.Sachbearbeiter

    SbAdrJoin.SB_AdrID = SbAdrJoin.ID
    SbAdrJoin.Akt_SB_ID = -1
    SbAdrJoin.SB_Name = "Neuer Sachbearbeiter"
    AddHandler DirectCast(currentItem.Sachbearbeiter, INotifyPropertyChanging).PropertyChanging, AddressOf AktSB_PropertyChanging
    AddHandler changeTrackers(1).ChangeTrackingAction, AddressOf Me.RemoveCreatedSB_ChangeTrackingAction

  End Sub

  ''' <summary>
  ''' One-shot: property edits are ignored, and any other tracker action detaches it. On Rollback
  ''' the created SB is removed from ListSB and the SB list and unlinked from the current row; on
  ''' Commit it stays.
  ''' </summary>
  Private Sub RemoveCreatedSB_ChangeTrackingAction(sender As Object, e As ChangeTrackingActionEventArgs)
    If e.ActionType = ChangeTrackingActionEventArgs.ActionTypeEnum.CurrentObjectModified Then Exit Sub
    RemoveHandler changeTrackers(1).ChangeTrackingAction, AddressOf Me.RemoveCreatedSB_ChangeTrackingAction

    If e.ActionType = ChangeTrackingActionEventArgs.ActionTypeEnum.Rollback Then
      Dim Adr = DirectCast(BindingSourceAdrSB.Current, AdrSbJoin)

      If Not ListSB Is Nothing Then
        ListSB.Remove(Adr.Sachbearbeiter)
      End If

      Adr.Sachbearbeiter = Nothing
      BindingSourceSB.RemoveCurrent()
    End If

  End Sub

#Region "Datenbankzugriffe"
  ''' <summary>
  ''' Second step of the new-address chain started by AddNewADRrecord. It detaches itself so it
  ''' serves one AddNew only, supplies a join of a new ADDRESS without SB, and arms NewAdrCreation
  ''' for the CurrentChanged that follows the insert.
  ''' </summary>
  Private Sub BindingSourceAdrSB_AddingNew_AttachADR(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs)
    RemoveHandler BindingSourceAdrSB.AddingNew, AddressOf BindingSourceAdrSB_AddingNew_AttachADR
    Dim newAdrSb = New AdrSbJoin(New ADDRESS, Nothing)
    AddHandler BindingSourceAdrSB.CurrentChanged, AddressOf NewAdrCreation
    e.NewObject = newAdrSb
  End Sub

  Private Sub NewAdrCreation(ByVal sender As Object, ByVal e As System.EventArgs)
    RemoveHandler BindingSourceAdrSB.CurrentChanged, AddressOf NewAdrCreation
    ' Runs once, for the CurrentChanged raised by the insert, keeping the new row and arming
    ' NewAdrFinalization on the address tracker.
    lastCreatedAdrSB = BindingSourceAdrSB.Current
    lastCreatedAdrSB.ID = 0
    AddHandler changeTrackers(0).ChangeTrackingAction, AddressOf NewAdrFinalization
  End Sub

  ''' <summary>
  ''' Ignores property edits and detaches itself on the first other action: a Commit adds the new
  ''' ADDRESS to ListADDRESS, anything else rolls back the SB tracker and removes the new row from
  ''' the grid.
  ''' </summary>
  Private Sub NewAdrFinalization(ByVal sender As Object, ByVal e As ChangeTrackingActionEventArgs)
    If e.ActionType = ChangeTrackingActionEventArgs.ActionTypeEnum.CurrentObjectModified Then Exit Sub
    RemoveHandler changeTrackers(0).ChangeTrackingAction, AddressOf NewAdrFinalization
    If e.ActionType = ChangeTrackingActionEventArgs.ActionTypeEnum.Commit Then
      ListADDRESS.Add(DirectCast(lastCreatedAdrSB, AdrSbJoin).ADDRESS)
    Else
      changeTrackers(1).Rollback()
      BindingSourceAdrSB.RemoveCurrent()
    End If
    lastCreatedAdrSB = Nothing ' beendet das letzte
  End Sub

#End Region

#Region "Add new managenfunctions"
  ' Neuen Datensatz anfügen
  Public Function AddNewADRrecord() As AdrSbJoin
    ' Attached for this call only; the handler detaches itself, so later AddNew calls on this
    ' source aren't affected.
    AddHandler BindingSourceAdrSB.AddingNew, AddressOf BindingSourceAdrSB_AddingNew_AttachADR

    ' Returns the new joined row, which AttachADR, NewAdrCreation and NewAdrFinalization then
    ' finish in turn.
    Return BindingSourceAdrSB.AddNew()

  End Function

#End Region

#Region "Datenänderung speichern und verwerfen"
  ''' <summary>
  ''' Commits in array order: addresses, SBs, additional addresses.
  ''' </summary>
  Public Sub SaveChanges()
    For Each c As ChangeTracker In changeTrackers
      c.Commit()
    Next
  End Sub

  Public Sub Delete_Neuer_SB() 'Löscht den Datensatz mit dem Namen: "Neuer Sachbearbeiter"
    DAL.Instance.Delete_Neuer_SB()
  End Sub

  ' alle änderungen verwerfen
  Dim bClearSB_ChangedProperties As Boolean = False
  ''' <summary>
  ''' After AddNewSachbearbeiter has added an SB in a joined view, the SB tracker's recorded
  ''' properties are cleared first; then all three trackers roll back in array order.
  ''' </summary>
  Public Sub UndoChanges()
    If bClearSB_ChangedProperties Then
      changeTrackers(1).ChangedProperties.Clear()
      bClearSB_ChangedProperties = False
    End If
    For Each c As ChangeTracker In changeTrackers
      c.Rollback()
    Next
  End Sub
#End Region

  ' Neuen Sachbearbeiter erzeugen
  Private Sub BindingSourceSB_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles _BindingSourceSB.AddingNew

    ' Gives BindingSourceSB.AddNew a concrete Sachbearbeiter to insert.
    e.NewObject = New DataObjects.Sachbearbeiter

  End Sub
  ''' <summary>
  ''' Position of the joined row added by AddNewSachbearbeiter in a joined view, or -1 when there is
  ''' none; a rollback removes the row at this position.
  ''' </summary>
  Dim iIndexAdrSbRollback As Integer = -1

  ''' <summary>
  ''' Adds an SB to the current address. In the address view only the SB list grows; in the joined
  ''' views a joined row for the new SB is also added to the grid and selected.
  ''' SB_Creation_Finalization_ChangeTrackingAction undoes both on rollback.
  ''' </summary>
  Public Sub AddNewSachbearbeiter()
    Dim adressAdrSB As AdrSbJoin
    Dim sb As ISachbearbeiter
    adressAdrSB = BindingSourceAdrSB.Current
    ' Detached so the position change caused by AddNew doesn't move the grid; the address view
    ' attaches it again at the end.
    RemoveHandler BindingSourceSB.PositionChanged, AddressOf BindingSourceSB_PositionChanged
    sb = BindingSourceSB.AddNew
    If CurrentView = ViewEnum.AddressView Then
      sb.SB_AdrID = adressAdrSB.ID
      sb.SB_Name = Trt("Neuer Sachbearbeiter")
    Else
      With DirectCast(sb, DataObjects.Sachbearbeiter)
        ' The temporary SB_ID -5 lets GetIndexOf_SB_In_BindingListAdrSbJoin find the new joined
        ' row after sorting; it is set back to 0 right after.
        .SB_ID = -5 'An erste stelle im Sort
        .SB_AdrID = adressAdrSB.ID
        .SB_Name = Trt("Neuer Sachbearbeiter")
      End With
    End If
    BindingSourceSB.ResetCurrentItem() ' the bound controls show the new SB's values

    If Not ListSB Is Nothing Then
      ListSB.Add(sb)
    End If


    AddHandler changeTrackers(1).ChangeTrackingAction, AddressOf SB_Creation_Finalization_ChangeTrackingAction

    If CurrentView <> ViewEnum.AddressView Then
      ' Detached so adding and selecting the joined row does not run the SB list rebuild; attached
      ' again a few lines below.
      RemoveHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
      AddHandler BindingSourceAdrSB.AddingNew, AddressOf BindingSourceAdrSB_AddingNew_AttachSB
      ' AttachSB builds the row from the current address and the new SB, which AddNew made current
      ' in BindingSourceSB.
      BindingSourceAdrSB.AddNew()
      BindingSourceAdrSB.Sort = "Suchname ASC, SB_AdrID ASC" ' Mono finds the property by its exact name
      BindingSourceAdrSB.Position = GetIndexOf_SB_In_BindingListAdrSbJoin(-5)
      sb.SB_ID = 0
      ' Assigning SB_AdrID and SB_Name to themselves runs their setters again after the ID change.
      sb.SB_AdrID = sb.SB_AdrID
      sb.SB_Name = sb.SB_Name
      iIndexAdrSbRollback = BindingSourceAdrSB.Position
      AddHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
      bClearSB_ChangedProperties = True
    Else
      AddHandler BindingSourceSB.PositionChanged, AddressOf BindingSourceSB_PositionChanged
    End If
  End Sub

  ''' <summary>
  ''' Creates an additional address linked to the current address through TypAdrID, copies its AdrNr
  ''' and Suchname, and appends it to ListADDRESS.
  ''' </summary>
  Public Sub AddNewZusAdress()
    Dim adressAdrSB As AdrSbJoin
    Dim zusAdr As IADDRESS
    adressAdrSB = BindingSourceAdrSB.Current
    zusAdr = BindingSourceZusAdr.AddNew
    zusAdr.TypAdrID = adressAdrSB.ID
    zusAdr.Name1 = "Neue Zusatzadresse"
    zusAdr.AdrNr = adressAdrSB.AdrNr
    zusAdr.Suchname = adressAdrSB.Suchname

    If Not ListADDRESS Is Nothing Then
      ListADDRESS.Add(zusAdr)
    End If


    AddHandler changeTrackers(1).ChangeTrackingAction, AddressOf SB_Creation_Finalization_ChangeTrackingAction

    If CurrentView = ViewEnum.AddressView Then
      AddHandler BindingSourceZusAdr.PositionChanged, AddressOf BindingSourceZusAdr_PositionChanged
    End If
  End Sub

  ''' <summary>
  ''' Deletes the SB selected in the SB list after a confirmation whose default button is No; only
  ''' the address view is handled, other views return without any change.
  ''' </summary>
  Public Sub DeleteCurrentSachbearbeiter()
    Dim AdrSb As AdrSbJoin, SB As ISachbearbeiter
    Dim IDHashSet As New HashSet(Of Integer)
    Dim AdrNrHashSet As New HashSet(Of Integer)
    Dim DeletionType As Logic.RecordDeletionTypeEnum = RecordDeletionTypeEnum.SACHBEARBEITER
    Select Case CurrentView
      Case ViewEnum.AddressView
        AdrSb = BindingSourceAdrSB.Current
        SB = BindingSourceSB.Current
        If SB Is Nothing Then Exit Sub
        'Msgbox zur Abfrage, ob der SB wirklich gelöscht werden soll.....
        If MsgBox(Trt("Wollen Sie den Sachbearbeiter") & " '" & SB.SB_Name & "' " & Trt("wirklich löschen") & "?",
                  MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.SystemModal +
                  MsgBoxStyle.Critical, Trt("Datensätze entfernen")) = MsgBoxResult.Yes Then
          'Datenbank Update ausführen

          If Not (AdrSb.Sachbearbeiter Is Nothing) AndAlso AdrSb.Sachbearbeiter.SB_ID = SB.SB_ID Then 'Wenn der gelöschte SB der Aktive ist, dann lösche auch den SB-Link
            ' When the deleted SB is the active one, the link is cleared and the address committed
            ' before the SB goes, so the stored address no longer refers to it.
            AdrSb.Akt_SB_ID = 0
            changeTrackers(0).Commit()
            AdrSb.Sachbearbeiter = Nothing
            BindingSourceAdrSB.ResetCurrentItem()
          End If
          changeTrackers(1).ChangedProperties.Clear() ' there should be no changes for this object
          BindingSourceSB.RemoveCurrent()

          If Not ListSB Is Nothing Then
            ' An SB with SB_ID 0 is removed by reference; any other is located by its ID in
            ' ListSB.
            If SB.SB_ID = 0 Then ListSB.Remove(SB) Else ListSB.RemoveAt(GetIndexOf_SB_In_ListSB(SB.SB_ID))
          End If
          IDHashSet.Add(SB.SB_ID)
          ' The address set stays empty; only the SB's ID is passed, with type SACHBEARBEITER.
          DAL.Instance.DeleteRecsADR(AdrNrHashSet, IDHashSet, DeletionType)
        End If
    End Select

  End Sub

  ''' <summary>
  ''' Removes the current additional address from its source and passes its ID to DeleteRecsADR in
  ''' the first set, with type ZUSATZADRESSE. Both branches do the same; the address view returns
  ''' early when nothing is selected.
  ''' </summary>
  Public Sub DeleteCurrentZusAdress()
    Dim AdrSb As IADDRESS, SB As IADDRESS
    Dim IDHashSet As New HashSet(Of Integer)
    Dim AdrNrHashSet As New HashSet(Of Integer)
    Dim DeletionType As Logic.RecordDeletionTypeEnum = RecordDeletionTypeEnum.ZUSATZADRESSE
    Select Case CurrentView
      Case ViewEnum.AddressView
        If BindingSourceZusAdr.Current Is Nothing Then Exit Sub
        AdrSb = BindingSourceZusAdr.Current
        SB = BindingSourceZusAdr.Current
        changeTrackers(2).ChangedProperties.Clear() ' there should be no changes for this object
        BindingSourceZusAdr.RemoveCurrent()
        AdrNrHashSet.Add(SB.ID)
        DAL.Instance.DeleteRecsADR(AdrNrHashSet, IDHashSet, DeletionType)
      Case Else
        If BindingSourceZusAdr.Current IsNot Nothing Then
          AdrSb = BindingSourceZusAdr.Current
          changeTrackers(2).ChangedProperties.Clear() ' there should be no changes for this object
          BindingSourceZusAdr.RemoveCurrent()
          AdrNrHashSet.Add(AdrSb.ID)
          DAL.Instance.DeleteRecsADR(AdrNrHashSet, IDHashSet, DeletionType)
        End If
    End Select
  End Sub

#Region "GridUpdateAction"

  'je nach Ansicht gesetzt
  Private GridRecordDeletionAction As System.Action(Of RowCollection, Logic.RecordDeletionTypeEnum)

  ''' <summary>
  ''' Runs the deletion action chosen by the last SetCurrentView, so a view must have been built
  ''' before this is called.
  ''' </summary>
  Public Sub DeleteGridRecords(ByVal rows As RowCollection, ByVal DeletionType As Logic.RecordDeletionTypeEnum)
    GridRecordDeletionAction.Invoke(rows, DeletionType)
  End Sub

  ''' <summary>
  ''' Address view: removes the rows' addresses from ListADDRESS and their SBs (by SB_AdrID) from
  ''' ListSB, and deletes them through DAL. The bound list is then filtered rather than rebuilt,
  ''' which keeps its current sort. Errors are shown only in design mode.
  ''' </summary>
  Private Sub GridRecordDeletionAction_ViewADR(ByVal rows As RowCollection, ByVal DeletionType As Logic.RecordDeletionTypeEnum)
    Try
      Dim AdrRows As New HashSet(Of Integer)
      Dim SBRows As New HashSet(Of Integer)
      For Each SBADRRow As Row In rows
        AdrRows.Add(DirectCast(SBADRRow.DataSource, AdrSbJoin).ID)
      Next
      ListADDRESS = (ListADDRESS.Where(Function(x) (Not AdrRows.Contains(x.ID)))).ToList

      If Not ListSB Is Nothing Then
        ListSB = (ListSB.Where(Function(x) (Not AdrRows.Contains(x.SB_AdrID)))).ToList
      End If

      ' SBRows stays empty here; only the address IDs are passed.
      DAL.Instance.DeleteRecsADR(AdrRows, SBRows, DeletionType)

      BindingListAdrSbJoin = New DataListAdrSB(
        (BindingListAdrSbJoin.Where(Function(x) (Not AdrRows.Contains(x.ID)))).ToList)
      BindingSourceAdrSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
      BindingSourceAdrSB.DataSource = BindingListAdrSbJoin


    Catch ex As Exception
      If IsDesignNET() Then
        MsgBox(ex.Message & vbNewLine & "StackTrace:" & vbNewLine & ex.StackTrace &
        vbNewLine & "Source:" & vbNewLine & ex.Source, vbSystemModal, "DEV Exception only in DesignMode")
      End If
    End Try
  End Sub

  ''' <summary>
  ''' SB view: the rows' SB IDs are always deleted, their addresses only when DeletionType is
  ''' ADDRESS. The view is rebuilt from the lists, so ListSB must be loaded, which SetCurrentView
  ''' does for this view.
  ''' </summary>
  Private Sub GridRecordDeletionAction_ViewSB(ByVal rows As RowCollection, ByVal DeletionType As Logic.RecordDeletionTypeEnum)
    Dim SBRows As New HashSet(Of Integer)
    Dim AdrRows As New HashSet(Of Integer)
    Dim s As AdrSbJoin
    Dim Adr As Boolean = (DeletionType = Logic.RecordDeletionTypeEnum.ADDRESS)
    For Each SBADRRow As Row In rows
      s = DirectCast(SBADRRow.DataSource, AdrSbJoin)
      If Adr Then AdrRows.Add(s.ID)
      SBRows.Add(s.SB_ID)
    Next

    ListSB = (ListSB.Where(Function(x) (Not SBRows.Contains(x.SB_ID)))).ToList
    If Adr Then
      ListADDRESS = (ListADDRESS.Where(Function(x) (Not AdrRows.Contains(x.ID)))).ToList
    End If

    DAL.Instance.DeleteRecsADR(AdrRows, SBRows, DeletionType)
    BindingListAdrSbJoin = Me.CreateViewSB(ListADDRESS, ListSB)
    BindingSourceAdrSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
    BindingSourceAdrSB.DataSource = BindingListAdrSbJoin

  End Sub

  ''' <summary>
  ''' Complete view: works like the SB view, except that rows without an SB add no SB ID, and the
  ''' lists are rebound before DAL deletes the records.
  ''' </summary>
  Private Sub GridRecordDeletionAction_ViewAdrSB(ByVal rows As RowCollection, ByVal DeletionType As Logic.RecordDeletionTypeEnum)

    Dim SBRows As New HashSet(Of Integer)
    Dim AdrRows As New HashSet(Of Integer)
    Dim s As AdrSbJoin
    Dim Adr As Boolean = (DeletionType = Logic.RecordDeletionTypeEnum.ADDRESS)
    For Each SBADRRow As Row In rows
      s = DirectCast(SBADRRow.DataSource, AdrSbJoin)
      If Adr Then
        AdrRows.Add(s.ID)
      End If

      ' Rows of addresses without an SB carry Nothing here, so no SB_ID is collected for them.
      If Not s.Sachbearbeiter Is Nothing Then
        SBRows.Add(s.SB_ID)
      End If
    Next

    ListSB = (ListSB.Where(Function(x) (Not SBRows.Contains(x.SB_ID)))).ToList
    If Adr Then
      ListADDRESS = (ListADDRESS.Where(Function(x) (Not AdrRows.Contains(x.ID)))).ToList
    End If
    BindingListAdrSbJoin = Me.CreateViewAdrSB(ListADDRESS, ListSB)
    BindingSourceAdrSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
    BindingSourceAdrSB.DataSource = BindingListAdrSbJoin

    DAL.Instance.DeleteRecsADR(AdrRows, SBRows, DeletionType)

  End Sub

#End Region

#Region "Move-Sub"

  ''' <summary>
  ''' Joins the rows' address IDs, each followed by ";SB_ID" when bWithSB is set; IDs 10 and 12 with
  ''' SB_IDs 3 and 0 and separator "|" give "10;3|12;0". The trailing separator is cut by one
  ''' character, so only a one-character separator is removed completely.
  ''' </summary>
  Public Function MakeIDListAdressen_with_Sep(ByVal rows As RowCollection, ByVal bWithSB As Boolean, ByVal sSeperator As String) As String
    Dim sAdressenListe As String = ""
    Dim sID As String
    Dim sSB As String
    For Each AdrSBRow As Row In rows
      sID = DirectCast(AdrSBRow.DataSource, AdrSbJoin).ID.ToString
      If bWithSB Then
        sSB = DirectCast(AdrSBRow.DataSource, AdrSbJoin).SB_ID.ToString
        If sSB = "" Then sSB = "0"
        sAdressenListe &= sID & ";" & sSB & sSeperator
      Else
        sAdressenListe &= sID & sSeperator
      End If
    Next

    ' alle Adr,SB wie 010-0 von MarkRows -> sAdress
    If (Not String.IsNullOrEmpty(sAdressenListe) AndAlso sAdressenListe.EndsWith(sSeperator)) Then sAdressenListe = sAdressenListe.Substring(0, sAdressenListe.Length - 1)

    Return sAdressenListe

  End Function

  ''' <summary>
  ''' Same as MakeIDListAdressen_with_Sep, but lists AdrNr instead of ID, with the same
  ''' one-character trailing cut.
  ''' </summary>
  Public Function MakeADRNRListAdressen_with_Sep(ByVal rows As RowCollection, ByVal bWithSB As Boolean, ByVal sSeperator As String) As String
    Dim sAdressenListe As String = ""
    Dim sADRNR As String
    Dim sSB As String
    For Each AdrSBRow As Row In rows
      sADRNR = DirectCast(AdrSBRow.DataSource, AdrSbJoin).AdrNr.ToString
      If bWithSB Then
        sSB = DirectCast(AdrSBRow.DataSource, AdrSbJoin).SB_ID.ToString
        If sSB = "" Then sSB = "0"
        sAdressenListe &= sADRNR & ";" & sSB & sSeperator
      Else
        sAdressenListe &= sADRNR & sSeperator
      End If
    Next

    ' alle Adr,SB wie 010-0 von MarkRows -> sAdress
    If (Not String.IsNullOrEmpty(sAdressenListe) AndAlso sAdressenListe.EndsWith(sSeperator)) Then sAdressenListe = sAdressenListe.Substring(0, sAdressenListe.Length - 1)

    Return sAdressenListe

  End Function

#End Region

  ' Neuen Sachbearbeiter anhängen
  Private Sub BindingSourceAdrSB_AddingNew_AttachSB(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs)
    ' One-shot: the new joined row pairs the current address with the current SB, which
    ' AddNewSachbearbeiter has just created.
    RemoveHandler BindingSourceAdrSB.AddingNew, AddressOf BindingSourceAdrSB_AddingNew_AttachSB
    e.NewObject = New AdrSbJoin(DirectCast(BindingSourceAdrSB.Current, AdrSbJoin).ADDRESS, BindingSourceSB.Current)

  End Sub

  ''' <summary>
  ''' Finishes AddNewSachbearbeiter. Property edits are ignored, and the handler detaches itself on
  ''' the first commit or rollback. A rollback removes the current SB, the joined row at
  ''' iIndexAdrSbRollback and the last entry of ListSB, which is the SB appended there.
  ''' </summary>
  Private Sub SB_Creation_Finalization_ChangeTrackingAction(ByVal sender As Object, ByVal e As ChangeTrackingActionEventArgs)
    If e.ActionType = ChangeTrackingActionEventArgs.ActionTypeEnum.CurrentObjectModified Then Exit Sub
    RemoveHandler changeTrackers(1).ChangeTrackingAction, AddressOf SB_Creation_Finalization_ChangeTrackingAction
    If e.ActionType = ChangeTrackingActionEventArgs.ActionTypeEnum.Rollback Then
      BindingSourceSB.RemoveCurrent()
      If iIndexAdrSbRollback >= 0 Then BindingSourceAdrSB.RemoveAt(iIndexAdrSbRollback)

      If Not ListSB Is Nothing Then
        ListSB.RemoveAt(ListSB.Count - 1)
      End If
    End If
    iIndexAdrSbRollback = -1
    RemoveHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged ' attached once: AddNewSachbearbeiter may have attached it
    AddHandler BindingSourceAdrSB.CurrentChanged, AddressOf BindingSourceAdrSB_CurrentChanged
  End Sub

  'Nur für die Debug Routienen von cADRsb.Debug_UpdateDateien
  Public Function dbgGetChangeTrackers() As ChangeTracker()
    Return changeTrackers
  End Function

#Region "Datenbank neu öffnen und filtern"
  'Anpassungen, weil bei der letzen Version beim Sortieren Fehler entstehen....

  Public Sub ReOpenDatabase()
    ' Reloads addresses from DAL and rebuilds the address view; ListSB and the per-address SB list
    ' are cleared so they reload on next use.
    If Not IsDesignNET() Then On Error Resume Next

    GlobalUpdateFlag = True
    BindingListAdrSbJoin = Nothing
    ListADDRESS = Nothing
    ListSB = Nothing
    BindingListSB = Nothing
    ListADDRESS = DAL.Instance.GetListADDRESS
    'Sichten Variable definieren (damit die Sichten Aktualisiert werden)
    SetCurrentView(Logic.ViewEnum.AddressView)
    ' SetCurrentView was called directly, bypassing the no-change check of the CurrentView setter,
    ' so the view is stored here.
    _CurrentView = Logic.ViewEnum.AddressView

    GlobalUpdateFlag = False
  End Sub

  ''' <summary>
  ''' Like ReOpenDatabase, but when a filter is stored it is reapplied instead of rebuilding the
  ''' plain address view.
  ''' </summary>
  Public Sub ReOpenDatabase_WithFilter()
    GlobalUpdateFlag = True
    BindingListAdrSbJoin = Nothing
    ListADDRESS = Nothing
    ListSB = Nothing
    BindingListSB = Nothing
    ListADDRESS = DAL.Instance.GetListADDRESS

    If LastFilterArgs Is Nothing Then
      'Sichten Variable definieren (damit die Sichten Aktualisiert werden)
      SetCurrentView(Logic.ViewEnum.AddressView)
      _CurrentView = Logic.ViewEnum.AddressView

    Else
      ' The cast expects LastFilterArgs to hold the FilterEventArgs stored by Universal_Filter.
      Me.Universal_Filter(CType(LastFilterArgs, Qualevia.AldeTra.AdressManager.Components.AdrFilt.FilterEventArgs), Nothing)
    End If
    GlobalUpdateFlag = False

  End Sub

  Public Sub ReorgAdrNr4ZusatzAdr()
    DAL.Instance.ReorgAdrNr4ZusatzAdr()
  End Sub

  Public Sub ReorgAdrNr(ByVal sSortFeld1 As String, Optional ByVal sSortFeld2 As String = "")
    DAL.Instance.ReorgAdrNr(sSortFeld1, sSortFeld2)
  End Sub

  ''' <summary>
  ''' Finds the address with this ID in ListADDRESS and passes it to DAL.UpdateADDRESS; the loop
  ''' casts each element it visits to ADDRESS.
  ''' </summary>
  Public Sub UpdateRecord(ByVal Id As Integer)

    For Each x As ADDRESS In ListADDRESS
      If x.ID = Id Then
        DAL.Instance.UpdateADDRESS(x)
        Exit For
      End If
    Next

  End Sub

  ''' <summary>
  ''' Builds the grid list through DAL from ListADDRESS_UNI, the filter arguments, sender and the
  ''' current view, and stores e as LastFilterArgs when no error was skipped. Returns False only
  ''' when the Auftragnehmer_ filter is refused.
  ''' </summary>
  Public Function Universal_Filter(ByVal e As Qualevia.AldeTra.AdressManager.Components.AdrFilt.FilterEventArgs,
                                   ByVal sender As Object) As Boolean
    'parAdresseSQL wurde nach Objekt "cAdFilter" verschoben und kann als Eigenschaft angesprochen werden
    If Not IsDesignNET() Then On Error Resume Next

    If ListSB Is Nothing Then
      'Abfrage zum entfangen der Letzen ID
      ListSB = DAL.Instance.GetListSB
    End If

    'Wenn in der "Andren_Adressen" Datenbank das Feld filter.Name = "Auftragnehmer_" verwendet wird.
    If e.AppliedFilter.Name = "Auftragnehmer_" Then
      Dim adr As String = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
      ' The path is upper-cased and "/" is turned into "\", so a path ending in /adressen.bp3db
      ' also matches.
      If InStr(UCase(adr.Replace("/", "\")), "\ADRESSEN.BP3DB") = 0 Then ' Linux paths have "/"
        MsgBox(Trt("Dieser Filter kann nur in der original Adressdatei gesetzt werden"),
               MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "")
        Return False
      End If
    End If
    BindingListAdrSbJoin = DAL.Instance.GetListViewADR_Universal_Filter(ListADDRESS_UNI, e, sender, CurrentView)
    BindingSourceAdrSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
    BindingSourceAdrSB.DataSource = BindingListAdrSbJoin
    If Err.Number = 0 Then
      LastFilterArgs = e
    End If
    Return True
  End Function

  ''' <summary>
  ''' wird von cADR.Langtext_Filter aufgerufen,
  ''' um Adr aus ListADDRESS_UNI
  ''' mit IDs: parIDList. 
  ''' </summary>
  ''' <param name="parIDList">kommagetr. Liste Adr.ID Zahlen</param>
  ''' <returns>True if execution was successful</returns>
  ''' <remarks></remarks>
  Public Function Langtext_Filter(ByVal parIDList As String) As Boolean

    ' Rebinds the grid to the list DAL builds from ListADDRESS_UNI for the comma-separated IDs in
    ' parIDList; always returns True.
    If ListSB Is Nothing Then
      'Abfrage zum entfangen der Letzen ID
      ListSB = DAL.Instance.GetListSB
    End If

    BindingListAdrSbJoin = DAL.Instance.GetListViewADR_Langtext_Filter(ListADDRESS_UNI, parIDList)
    BindingSourceAdrSB.Position = 0 ' Mono: a position past the end of the next list breaks the bindings
    BindingSourceAdrSB.DataSource = BindingListAdrSbJoin
    Return True
  End Function

  ' Neuen Datensatz in Bindingsource einfügen ( hier Zusatzadresse )
  Private Sub _BindingSourceZusAdr_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles _BindingSourceZusAdr.AddingNew
    ' Gives BindingSourceZusAdr.AddNew a new ADDRESS object.
    e.NewObject = New DataObjects.ADDRESS
  End Sub

  Private Sub BindingSourceZusAdr_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
  End Sub

#End Region

#Region "Create New Adr Database"
  ''' <summary>
  ''' When cdObject is given, it asks for a target file, and an empty name or Cancel gives False. It
  ''' then copies the structure database to the target and copies the selected records into it.
  ''' parTargetPath returns the chosen file; without a dialog the passed path is used. The result
  ''' reflects only the structure copy.
  ''' </summary>
  Public Function CreateNewAdrDatabase(ByRef parTargetPath As String,
                                    ByVal cdObject As SaveFileDialog,
                                    ByVal parIDList As String) As Boolean
    Dim lErrorCode As Integer
    Dim lCopyErrorCode As Integer
    Dim SourcePath As String, SourceDBStructureFile As String

    If Not cdObject Is Nothing Then
      Dim sPfad As String = ModBpIniNET.WinPfad("ADRESSEN", False)

      cdObject.DefaultExt = ".BP3AD"
      cdObject.InitialDirectory = sPfad
      cdObject.FileName = ""
      cdObject.Filter = Trt("Adress-Datenbank") & " *.BP3AD|*.BP3AD"

      If cdObject.ShowDialog() = DialogResult.OK Then
        If cdObject.FileName = "" Then
          CreateNewAdrDatabase = False
          Exit Function
        Else
          parTargetPath = cdObject.FileName
        End If
      Else
        CreateNewAdrDatabase = False
        Exit Function
      End If

    End If

    ' A non-empty Tag on the dialog names the structure file; otherwise ADRSTRUK.BP3DB in the
    ' STRUKTUREN folder from the ini is used.
    If cdObject IsNot Nothing AndAlso cdObject.Tag <> "" Then
      SourceDBStructureFile = cdObject.Tag
    Else
      'Database Pfad Adrstruk aus Init-Datei holen
      SourceDBStructureFile = ModBpIniNET.WinPfad("STRUKTUREN", False) & "ADRSTRUK.BP3DB"
    End If

    FunktionenNET.UFileCopyNET(SourceDBStructureFile, parTargetPath, lErrorCode, True, False, True, False, False)
    If lErrorCode <> 0 Then
      CreateNewAdrDatabase = False
      Exit Function
    End If

    SourcePath = DbPath.GetDbPath(DbPath.DatabaseEnum.ADR)
    DAL.Instance.CopySelectdedDataIntoDB(parIDList, parTargetPath, SourcePath, lCopyErrorCode)

    CreateNewAdrDatabase = True

  End Function

#Region "procedure from cAdrsb"

  ''' <summary>
  ''' True when any entry has the given AdrNr or Suchname, both compared as text with Nothing as
  ''' empty Suchname; False when none matches.
  ''' </summary>
  Public Function SachbearbeiterSuchExist(ByVal locADNR As String, ByVal locSuchname As String, ByVal locADRColl As List(Of Qualevia.Allgemein.DB.SingleDBObj)) As Boolean

    For Each adr As cBaseADR In locADRColl

      Dim adrnr As String = adr.AdrNr.ToString
      Dim Suchname As String = If(adr.Suchname Is Nothing, "", adr.Suchname.ToString)

      If locADNR = adrnr Or locSuchname = Suchname Then
        Return True
      End If
    Next

  End Function

  ''' <summary>
  ''' Same test, except that a missing collection, as in the list case, gives False.
  ''' </summary>
  Public Function AdrnrSuchExist(ByVal locADNR As String, ByVal locSuchname As String, ByVal locADRColl As List(Of Qualevia.Allgemein.DB.SingleDBObj)) As Boolean
    ' Wenn nach ADNR nicht gefunden worden ist.
    'dann nach ADNR suchen gehen !!!!
    'Bei Liste ist locADRColl = Nothing
    If locADRColl Is Nothing Then Return False

    For Each adr As cBaseADR In locADRColl

      Dim adrnr As String = adr.AdrNr.ToString
      Dim Suchname As String
      If Not adr.Suchname Is Nothing Then Suchname = adr.Suchname.ToString Else Suchname = ""

      If locADNR = adrnr Or locSuchname = Suchname Then
        Return True
      End If
    Next
  End Function

  ''' <summary>
  ''' Returns parAdrNr unless an entry has that AdrNr with a different Suchname; then the result of
  ''' DAL.GetNextUnassignedAdrNr is returned. An empty collection gives 0. With 10 and "A": an entry
  ''' 10/"B" gives the unassigned number, while only 10/"A" gives 10.
  ''' </summary>
  Public Function GetMaxAdrNr(ByVal parAdrNr As Integer, ByVal parSuchname As String, ByVal locADRColl As List(Of Qualevia.Allgemein.DB.SingleDBObj), ByVal parADRPath As String) As Integer
    Dim adr As cBaseADR
    Dim adrnr As String
    Dim Suchname As String
    GetMaxAdrNr = 0


    For Each adr In locADRColl

      adrnr = adr.AdrNr.ToString
      Suchname = adr.Suchname.ToString

      If parAdrNr = adrnr And parSuchname <> Suchname Then
        GetMaxAdrNr = DAL.GetNextUnassignedAdrNr(parADRPath)
        Exit For
      Else
        GetMaxAdrNr = parAdrNr
      End If
    Next

  End Function
#End Region

#End Region

  ''' <summary>
  ''' Passed to DeleteRecsADR; in the joined views ADDRESS makes grid deletions include the
  ''' addresses, not only their SBs.
  ''' </summary>
  Public Enum RecordDeletionTypeEnum
    ADDRESS = 1
    SACHBEARBEITER = 2
    ZUSATZADRESSE = 3
  End Enum

End Class
