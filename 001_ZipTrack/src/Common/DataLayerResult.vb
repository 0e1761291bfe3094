Namespace Common

  ''' <summary>
  ''' Enumeration containing all possible data layer result states.
  ''' </summary>
  Public Enum DataLayerResult

    ''' <summary>
    ''' None is 0, the value an unset DataLayerResult variable holds.
    ''' </summary>
    None ' No result
    Success ' Success of some kind
    ServiceFailure ' Backend service failed
    UnknownFailure ' Unknown error occured
    ConnectionFailure ' No connection can be made
    AuthenticationFailure ' User/password is incorrect!

  End Enum

End Namespace
