' SortableBindingList lets bound controls sort a BindingList by a column. ApplySortCore builds a
' PropertyComparer from the property descriptor and the direction, sorts the underlying List(Of T)
' in place and raises a Reset notification. PropertyComparer reads the named property from each
' item by reflection, places Nothing before any value in ascending order, and negates the result
' for descending order. The _isSorted flag tracks whether a sort took effect, and removing the
' sort clears only that flag.
Imports System.ComponentModel

Namespace Common
    Public Class SortableBindingList(Of T)
        Inherits BindingList(Of T)

        ''' <summary>
        ''' The flag is True only after an in-place sort succeeds. It goes back to False when the
        ''' sort is removed or when the items are not a List(Of T).
        ''' </summary>
        Private _isSorted As Boolean

        Protected Overrides ReadOnly Property SupportsSortingCore() As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub ApplySortCore(ByVal propDescriptor As PropertyDescriptor, ByVal direction As ListSortDirection)
            ' A BindingList created with the default constructor wraps a List(Of T). A list built
            ' over some other IList makes this cast return Nothing, and then nothing is sorted.
            Dim items As List(Of T) = TryCast(Me.Items, List(Of T))

            If items IsNot Nothing Then
                Dim propertyComparer As New PropertyComparer(Of T)(propDescriptor, direction)

                ' List.Sort is not stable, so items with equal keys may change their relative
                ' order on each sort.
                items.Sort(propertyComparer)

                _isSorted = True
                ' Bound controls redraw in the new order only when told the list was reset.
                Me.OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
            Else
                _isSorted = False
            End If
        End Sub

        Protected Overrides ReadOnly Property IsSortedCore() As Boolean
            Get
                Return _isSorted
            End Get
        End Property

        Protected Overrides Sub RemoveSortCore()
            ' Only the flag is cleared: the items stay in their last sorted order.
            _isSorted = False
        End Sub
    End Class

    Public Class PropertyComparer(Of T)
        Implements IComparer(Of T)
        Private _property As String = String.Empty
        Private _direction As ListSortDirection

        Public Sub New(ByVal propDescriptor As PropertyDescriptor, ByVal direction As ListSortDirection)
            ' Only the property name is kept. Each item's value is looked up again by name on its
            ' own runtime type.
            _property = propDescriptor.Name
            _direction = direction
        End Sub

        Public Sub New(ByVal sortProperty As String, ByVal direction As ListSortDirection)
            _property = sortProperty
            _direction = direction
        End Sub

#Region " IComparer<T> Members "

        ''' <summary>
        ''' Every comparison runs two reflection lookups, so a sort of n items performs roughly n
        ''' log n of them.
        ''' </summary>
        Public Function Compare(ByVal xWord As T, ByVal yWord As T) As Integer Implements IComparer(Of T).Compare
            Dim xValue As Object = GetPropertyValue(xWord, _property)
            Dim yValue As Object = GetPropertyValue(yWord, _property)

            If _direction = ListSortDirection.Ascending Then
                Return CompareAscending(xValue, yValue)
            Else
                Return CompareDescending(xValue, yValue)
            End If
        End Function

#End Region

#Region " Equality Members "

        ''' <summary>
        ''' These overloads defer to T's own Equals and GetHashCode, so a Nothing first argument
        ''' throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal xWord As T, ByVal yWord As T) As Boolean
            Return xWord.Equals(yWord)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As T) As Integer
            Return obj.GetHashCode
        End Function

#End Region

        Private Function CompareAscending(ByVal xValue As Object, ByVal yValue As Object) As Integer
            Dim result As Integer

            ' IComparable values compare directly. Otherwise equal values give 0 and the rest
            ' compare by their strings. Nothing sorts before any value.
            If xValue Is Nothing Then
                ' For example, Nothing against Nothing gives 0, Nothing against 5 gives -1, and 5
                ' against Nothing gives 1.
                result = If(yValue Is Nothing, 0, -1)
            ElseIf yValue Is Nothing Then
                result = 1
            ElseIf TypeOf xValue Is IComparable Then
                ' For example, Integer 3 against Integer 7 gives a negative result. Built-in
                ' CompareTo methods throw ArgumentException if the other value is of a different
                ' type.
                result = CType(xValue, IComparable).CompareTo(yValue)
            ElseIf xValue.Equals(yValue) Then
                result = 0
            Else
                ' The string fallback uses String.CompareTo, which compares by the current
                ' culture.
                result = xValue.ToString().CompareTo(yValue.ToString())
            End If

            Return result


        End Function

        Private Function CompareDescending(ByVal xValue As Object, ByVal yValue As Object) As Integer
            ' Negating flips each sign, so in descending order Nothing sorts after every value:
            ' ascending -1 becomes 1.
            Return CompareAscending(xValue, yValue) * -1
        End Function

        Private Function GetPropertyValue(ByVal value As T, ByVal propname As String) As Object
            ' GetProperty looks for a public property on the item's runtime type. If none has that
            ' name, prop is Nothing and GetValue throws.
            Dim prop As Reflection.PropertyInfo = value.GetType().GetProperty(propname)

            Return prop.GetValue(value, Nothing)
        End Function
    End Class

End Namespace
