' Declares a callback signature that passes an index and an object value.
Namespace Common.Helpers
    Public Delegate Sub CollectionChange(ByVal index As Integer, _
    ByVal value As Object)
End Namespace
