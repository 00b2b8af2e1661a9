' Wraps a BindingList(Of T) held in innerList and forwards every generic and non-generic list call
' to it, so the wrapper can be bound like any IBindingList. On top of that it adds sorting by one
' property: ApplySort orders the items, builds a new BindingList from them, swaps it into
' innerList, and raises a Reset. Because innerList is declared WithEvents, its Handles clause
' follows each reassignment. Events from whichever list is current are re-raised as this object's
' ListChanged. Searching is not offered, and Find answers -1 for every key.
Imports System.ComponentModel
Imports System.Linq

Friend Class EnhancedBindingList(Of T)
    Implements IBindingList, IList(Of T), IList, ICancelAddNew, IRaiseItemChangedEvents

    Public Sub New()
        ' Every constructor creates innerList, so no member ever reaches a Nothing list.
        innerList = New BindingList(Of T)
    End Sub

    Public Sub New(list As IList(Of T))
        ' The caller's list becomes the backing store, so edits made here reach it until a sort
        ' swaps in a fresh copy. A Nothing list makes BindingList throw ArgumentNullException.
        innerList = New BindingList(Of T)(list)
    End Sub

    ' Helpers with innerList

    Public Sub Add(item As T) Implements ICollection(Of T).Add
        innerList.Add(item)
    End Sub

    Sub Clear() Implements ICollection(Of T).Clear
        innerList.Clear()
    End Sub

    Public Function Contains(item As T) As Boolean Implements ICollection(Of T).Contains
        Return innerList.Contains(item)
    End Function

    Sub CopyTo(array() As T, arrayIndex As Integer) Implements ICollection(Of T).CopyTo
        innerList.CopyTo(array, arrayIndex)
    End Sub

    Public ReadOnly Property Count As Integer Implements ICollection(Of T).Count
        Get
            Return innerList.Count
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of T).IsReadOnly
        Get
            ' Read from the wrapped list, so it is True when the constructor was given a read-only
            ' list such as an array.
            Return DirectCast(innerList, ICollection(Of T)).IsReadOnly
        End Get
    End Property

    Function Remove(item As T) As Boolean Implements ICollection(Of T).Remove
        Return innerList.Remove(item)
    End Function

    Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
        Return innerList.GetEnumerator
    End Function

    Function IndexOf(item As T) As Integer Implements IList(Of T).IndexOf
        Return innerList.IndexOf(item)
    End Function

    Sub Insert(index As Integer, item As T) Implements IList(Of T).Insert
        innerList.Insert(index, item)
    End Sub

    Default Public Property Item(index As Integer) As T Implements IList(Of T).Item
        Get
            Return innerList.Item(index)
        End Get
        Set(value As T)
            innerList.Item(index) = value
        End Set
    End Property

    Sub RemoveAt(index As Integer) Implements IList(Of T).RemoveAt
        innerList.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' The non-generic members below are private and are reached only through IList or ICollection
    ''' casts, as data binding uses them. Each one forwards to innerList.
    ''' </summary>
    Private Sub CopyTo(array As Array, index As Integer) Implements ICollection.CopyTo
        DirectCast(innerList, Collections.ICollection).CopyTo(array, index)
    End Sub

    Private ReadOnly Property Count1 As Integer Implements ICollection.Count
        Get
            Return DirectCast(innerList, Collections.ICollection).Count
        End Get
    End Property

    Private ReadOnly Property IsSynchronized As Boolean Implements ICollection.IsSynchronized
        Get
            Return DirectCast(innerList, Collections.ICollection).IsSynchronized
        End Get
    End Property

    Private ReadOnly Property SyncRoot As Object Implements ICollection.SyncRoot
        Get
            Return DirectCast(innerList, Collections.ICollection).SyncRoot
        End Get
    End Property

    Private Function GetEnumerator1() As Collections.IEnumerator Implements IEnumerable.GetEnumerator
        Return DirectCast(innerList, Collections.IEnumerable).GetEnumerator
    End Function

    Private Function Add1(value As Object) As Integer Implements IList.Add
        ' BindingList checks the value's type, so anything that is not a T is rejected with an
        ' exception.
        Return DirectCast(innerList, IList).Add(value)
    End Function

    Private Sub Clear1() Implements IList.Clear
        DirectCast(innerList, IList).Clear()
    End Sub

    Private Function Contains1(value As Object) As Boolean Implements IList.Contains
        Return DirectCast(innerList, IList).Contains(value)
    End Function

    Private Function IndexOf1(value As Object) As Integer Implements IList.IndexOf
        Return DirectCast(innerList, IList).IndexOf(value)
    End Function

    Private Sub Insert1(index As Integer, value As Object) Implements IList.Insert
        DirectCast(innerList, IList).Insert(index, value)
    End Sub

    Private ReadOnly Property IsFixedSize As Boolean Implements IList.IsFixedSize
        Get
            Return DirectCast(innerList, IList).IsFixedSize
        End Get
    End Property

    Private ReadOnly Property IsReadOnly1 As Boolean Implements IList.IsReadOnly
        Get
            Return DirectCast(innerList, IList).IsReadOnly
        End Get
    End Property

    Private Property Item1(index As Integer) As Object Implements IList.Item
        Get
            Return DirectCast(innerList, IList).Item(index)
        End Get
        Set(value As Object)
            DirectCast(innerList, IList).Item(index) = value
        End Set
    End Property

    Private Sub Remove1(value As Object) Implements IList.Remove
        DirectCast(innerList, IList).Remove(value)
    End Sub

    Private Sub RemoveAt1(index As Integer) Implements IList.RemoveAt
        DirectCast(innerList, IList).RemoveAt(index)
    End Sub

    ' IBindingList
    Private Sub AddIndex(prop As PropertyDescriptor) Implements IBindingList.AddIndex
    End Sub

    Private Function AddNewObject() As Object Implements IBindingList.AddNew
        ' The new T is appended at once but stays pending until EndNew or CancelNew settles it.
        Return innerList.AddNew()
    End Function

    Public Function AddNew() As T
        ' Goes through the interface member, so the typed AddNew and the binding AddNew create
        ' items in the same way.
        Return DirectCast(CType(Me, IBindingList).AddNew, T)
    End Function

    Public ReadOnly Property AllowEdit As Boolean Implements IBindingList.AllowEdit
        Get
            ' Editing, adding and removing are always reported as allowed, whatever innerList's
            ' own flags say.
            Return True
        End Get
    End Property

    Public ReadOnly Property AllowNew As Boolean Implements IBindingList.AllowNew
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property AllowRemove As Boolean Implements IBindingList.AllowRemove
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Only ApplySort sets these three fields. IsSorted, SortDirection and SortProperty report them
    ''' back.
    ''' </summary>
    Dim bSorted As Boolean = False
    Dim sortDir As ComponentModel.ListSortDirection
    Dim sortPropDesc As PropertyDescriptor

    Public Sub ApplySort(prop As PropertyDescriptor, direction As ListSortDirection) Implements IBindingList.ApplySort
        bSorted = True
        sortPropDesc = prop
        sortDir = direction

        ' Keeps the current list so its items can be read while innerList is being replaced.
        Dim objData = innerList

        If direction = ListSortDirection.Ascending Then
            ' Keys are compared with the default object comparer, so each value must be
            ' IComparable or Nothing, and Nothing sorts first. OrderBy is stable: two items that
            ' both have key 5 keep their existing relative order. Items edited later are not moved
            ' again.
            innerList = New BindingList(Of T)(objData.OrderBy(Function(n) prop.GetValue(n)).Select(Function(n) n).ToList())
        Else
            innerList = New BindingList(Of T)(objData.OrderByDescending(Function(n) prop.GetValue(n)).Select(Function(n) n).ToList())
        End If

        ' The new BindingList raises nothing when it is built, so this Reset with index -1 is the
        ' only notice to bound controls that every position may have changed.
        OnListChanged(ListChangedType.Reset, -1)
    End Sub

    Public Function Find(prop As PropertyDescriptor, key As Object) As Integer Implements IBindingList.Find
        ' Matches SupportsSearching being False.
        Return -1 'not found
    End Function

    ReadOnly Property IsSorted As Boolean Implements IBindingList.IsSorted
        Get
            Return bSorted
        End Get
    End Property

    Public Event ListChanged As ListChangedEventHandler Implements IBindingList.ListChanged
    ' Custom handler
    Private Sub innerList_ListChanged(sender As Object, e As ListChangedEventArgs) Handles innerList.ListChanged
        ' Re-raised with Me as the sender, so listeners see the wrapper and never the inner list,
        ' including after a sort has replaced it.
        RaiseEvent ListChanged(Me, e)
    End Sub

    Public Sub RemoveIndex(prop As PropertyDescriptor) Implements IBindingList.RemoveIndex
    End Sub

    Public Sub RemoveSort() Implements IBindingList.RemoveSort
    End Sub

    Public ReadOnly Property SortDirection As ListSortDirection Implements IBindingList.SortDirection
        Get
            ' Before any sort this is Ascending, the enum's zero value.
            Return sortDir
        End Get
    End Property

    Public ReadOnly Property SortProperty As PropertyDescriptor Implements IBindingList.SortProperty
        Get
            Return sortPropDesc
        End Get
    End Property

    Public ReadOnly Property SupportsChangeNotification As Boolean Implements IBindingList.SupportsChangeNotification
        Get
            ' Backed by the innerList events relayed in innerList_ListChanged and by
            ' OnListChanged.
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsSearching As Boolean Implements IBindingList.SupportsSearching
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SupportsSorting As Boolean Implements IBindingList.SupportsSorting
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Protected so subclasses can replace the list. Assigning it detaches the handler from the old
    ''' list and attaches it to the new one.
    ''' </summary>
    Protected WithEvents innerList As BindingList(Of T)

    Public Overridable Sub CancelNew(itemIndex As Integer) Implements ICancelAddNew.CancelNew
        ' BindingList removes the item at itemIndex only if it is the one still pending from
        ' AddNew.
        CType(innerList, ICancelAddNew).CancelNew(itemIndex)
    End Sub

    Public Sub EndNew(itemIndex As Integer) Implements ICancelAddNew.EndNew
        CType(innerList, ICancelAddNew).EndNew(itemIndex)
    End Sub

    Public ReadOnly Property RaisesItemChangedEvents As Boolean Implements IRaiseItemChangedEvents.RaisesItemChangedEvents
        Get
            ' BindingList raises ItemChanged when an item that implements INotifyPropertyChanged
            ' changes. Those events reach listeners through the relay.
            Return True
        End Get
    End Property

    Protected Sub OnListChanged(listChangedType As ListChangedType, newIndex As Integer)
        ' Lets this class and its subclasses announce changes that innerList cannot report itself,
        ' such as swapping in a sorted list.
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(listChangedType, newIndex))
    End Sub
End Class
