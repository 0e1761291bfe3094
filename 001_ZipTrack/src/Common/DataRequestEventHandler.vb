Namespace Common

  ''' <summary>
  ''' Signature for eventhandlers of DataRequestEventArgs messages.
  ''' </summary>
  Public Delegate Sub DataRequestEventHandler(ByRef e As DataRequestEventArgs)

End Namespace
