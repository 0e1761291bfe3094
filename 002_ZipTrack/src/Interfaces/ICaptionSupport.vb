' Exposes a read-only caption string for implementing types to supply.
Namespace Interfaces
Public Interface ICaptionSupport
    ReadOnly Property Caption() As String
End Interface
End Namespace
