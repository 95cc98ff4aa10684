''' <summary>
''' A BindingList that a DataGridView can sort by clicking a column header, or that the code sorts
''' by a property.
''' </summary>
<Serializable()>
Public Class SortableBindingList(Of T)
    Inherits BindingList(Of T)

    ''' <summary>
    ''' The descriptor is not saved with the list, so after loading from a file it is Nothing.
    ''' </summary>
    <NonSerialized()> Private sortProperty As PropertyDescriptor
    Private sortDirection As ListSortDirection
    Private sorted As Boolean

    ''' <summary>
    ''' Lets code sort the list by a property, through the same path a header click takes.
    ''' </summary>
    Public Sub Sort(prop As PropertyDescriptor, direction As ListSortDirection)
        ApplySortCore(prop, direction)
    End Sub

    Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property IsSortedCore As Boolean
        Get
            Return sorted
        End Get
    End Property

    Protected Overrides ReadOnly Property SortPropertyCore As PropertyDescriptor
        Get
            Return sortProperty
        End Get
    End Property

    Protected Overrides ReadOnly Property SortDirectionCore As ListSortDirection
        Get
            Return sortDirection
        End Get
    End Property

    Protected Overrides Sub ApplySortCore(prop As PropertyDescriptor, direction As ListSortDirection)
        ' The list is reordered underneath the binding, so no per-item events fire. The single
        ' Reset event at the end makes bound grids redraw.
        Dim items = CType(Me.Items, List(Of T))
        Dim sign = If(direction = ListSortDirection.Ascending, 1, -1)
        Dim ordered = items.OrderBy(Function(item) prop.GetValue(item), Comparer(Of Object).Create(AddressOf CompareValues)).ToList()
        ' Descending order is the ascending order reversed. For example, values 3, 1, 2 come out
        ' as 1, 2, 3 ascending and 3, 2, 1 descending.
        If sign < 0 Then ordered.Reverse()
        items.Clear()
        items.AddRange(ordered)
        sortProperty = prop
        sortDirection = direction
        sorted = True
        OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
    End Sub

    ''' <summary>
    ''' The items keep their sorted order; only the sort state is cleared.
    ''' </summary>
    Protected Overrides Sub RemoveSortCore()
        sorted = False
        sortProperty = Nothing
    End Sub

    ''' <summary>
    ''' Nothing sorts before every value. IComparable values compare themselves, and anything else
    ''' compares by its text in the current culture. For example, Nothing against 5 gives -1.
    ''' </summary>
    Private Shared Function CompareValues(a As Object, b As Object) As Integer
        If a Is Nothing Then Return If(b Is Nothing, 0, -1)
        If b Is Nothing Then Return 1
        If TypeOf a Is IComparable Then Return CType(a, IComparable).CompareTo(b)
        Return String.Compare(a.ToString(), b.ToString(), StringComparison.CurrentCulture)
    End Function
End Class
