Imports System.ComponentModel

''' <summary>A list to bind to a grid, sortable by clicking a column header.</summary>
Public Class SortList(Of T)
    Inherits BindingList(Of T)

    ''' <summary>
    ''' The last sort applied; BindingList reads these back through the IsSortedCore,
    ''' SortDirectionCore and SortPropertyCore overrides below.
    ''' </summary>
    Private _ordenada As Boolean
    Private _direccion As ListSortDirection
    Private _propiedad As PropertyDescriptor

    Public Sub New()
    End Sub

    Public Sub New(lista As IList(Of T))
        ' The items are copied into a new List(Of T), so sorting reorders only this copy and never
        ' the caller's list, and Items is a List(Of T), as the cast in ApplySortCore requires.
        MyBase.New(New List(Of T)(lista))
    End Sub

    Protected Overrides ReadOnly Property SupportsSortingCore As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property IsSortedCore As Boolean
        Get
            Return _ordenada
        End Get
    End Property

    Protected Overrides ReadOnly Property SortDirectionCore As ListSortDirection
        Get
            Return _direccion
        End Get
    End Property

    Protected Overrides ReadOnly Property SortPropertyCore As PropertyDescriptor
        Get
            Return _propiedad
        End Get
    End Property

    Protected Overrides Sub ApplySortCore(prop As PropertyDescriptor, direction As ListSortDirection)
        Dim items = CType(Me.Items, List(Of T))
        Dim orden = Comparer(Of Object).Default
        ' Descending multiplies each comparison by -1; e.g. values 3 and 5 compare to -1, which
        ' becomes 1, so 5 comes first. List.Sort is not stable, so rows with equal values may
        ' swap.
        items.Sort(Function(a, b) If(direction = ListSortDirection.Ascending, 1, -1) * orden.Compare(prop.GetValue(a), prop.GetValue(b)))
        _propiedad = prop
        _direccion = direction
        _ordenada = True
        ' The sort reorders Items directly and raises no per-item events, so a Reset makes bound
        ' grids reread every row.
        OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
    End Sub

    Protected Overrides Sub RemoveSortCore()
        ' Only the flag is cleared: the rows keep their sorted order, and the last property and
        ' direction stay stored.
        _ordenada = False
    End Sub
End Class
