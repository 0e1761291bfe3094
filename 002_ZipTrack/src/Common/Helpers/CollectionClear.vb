' Declares a parameterless callback signature for signalling that a collection was cleared.
Namespace Common.Helpers
    Public Delegate Sub CollectionClear()
End Namespace
