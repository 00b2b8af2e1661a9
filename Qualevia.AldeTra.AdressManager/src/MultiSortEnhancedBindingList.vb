' Adds sorting by several properties to EnhancedBindingList. ApplySort orders by the first sort
' description and uses each later one as a tie-breaker. It then replaces innerList with the result
' and raises a Reset. Filtering is not offered: Filter always reads empty.
Imports System.ComponentModel
Imports System.Linq

Friend Class MultiSortEnhancedBindingList(Of T)
    Inherits EnhancedBindingList(Of T)
    Implements IBindingListView

    ''' <summary>
    ''' The descriptions from the last ApplySort call, returned by SortDescriptions. It is Nothing
    ''' until the first call.
    ''' </summary>
    Private ListSortDescriptors As ListSortDescriptionCollection

    Public Sub New()
        MyBase.new()
    End Sub

    Public Sub New(list As IList(Of T))
        MyBase.new(list)
    End Sub

    Public Sub ApplySort(sorts As ListSortDescriptionCollection) Implements IBindingListView.ApplySort
        ListSortDescriptors = sorts
        ' On an empty list the descriptions are still stored, but nothing is reordered and no
        ' Reset is raised.
        If innerList.Count > 0 Then
            ' ToList runs the deferred LINQ query against the current list before innerList is
            ' reassigned.
            innerList = New BindingList(Of T)(MultiSort(innerList, sorts).ToList())
            OnListChanged(ListChangedType.Reset, -1)
        End If
    End Sub

    Public Property Filter As String Implements IBindingListView.Filter
        Get
            Return String.Empty
        End Get
        Set(value As String)
        End Set
    End Property

    Public Sub RemoveFilter() Implements IBindingListView.RemoveFilter
    End Sub

    Public ReadOnly Property SortDescriptions As ListSortDescriptionCollection Implements IBindingListView.SortDescriptions
        Get
            Return ListSortDescriptors
        End Get
    End Property

    Public ReadOnly Property SupportsAdvancedSorting As Boolean Implements IBindingListView.SupportsAdvancedSorting
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsFiltering As Boolean Implements IBindingListView.SupportsFiltering
        Get
            Return False
        End Get
    End Property

    Private Function MultiSort(Of TElement)(ByVal sequence As IEnumerable(Of TElement),
    ByVal ListSortDescriptors As ListSortDescriptionCollection) As IOrderedEnumerable(Of TElement)
        Dim sortedSequence As IOrderedEnumerable(Of TElement) = Nothing

        ' With no descriptions, control falls to the last branch, which keeps the current order.
        If sequence.Count > 0 AndAlso ListSortDescriptors.Count > 0 Then
            If ListSortDescriptors(0).SortDirection = ListSortDirection.Ascending Then
                ' For sorts [Name ascending, City descending] this builds OrderBy(Name) and the
                ' loop adds ThenByDescending(City).
                sortedSequence = sequence.OrderBy(Function(x) ListSortDescriptors(0).PropertyDescriptor.GetValue(x))
            Else
                sortedSequence = sequence.OrderByDescending(Function(x) ListSortDescriptors(0).PropertyDescriptor.GetValue(x))
            End If

            If ListSortDescriptors.Count > 1 Then
                For i = 1 To ListSortDescriptors.Count - 1
                    Dim d As ListSortDescription = ListSortDescriptors(i) ' the lambdas run after the loop, so they must not read i
                    If ListSortDescriptors(i).SortDirection = ListSortDirection.Ascending Then
                        sortedSequence = sortedSequence.ThenBy(Function(x) d.PropertyDescriptor.GetValue(x))
                    Else
                        sortedSequence = sortedSequence.ThenByDescending(Function(x) d.PropertyDescriptor.GetValue(x))
                    End If
                Next
            End If

            Return sortedSequence
        Else
            ' A constant key under the stable OrderBy leaves every item where it is, while still
            ' returning the IOrderedEnumerable type.
            Return sequence.OrderBy(Function(x) 0) ' no keys: an ordered sequence in the order as it is
        End If
    End Function
End Class
