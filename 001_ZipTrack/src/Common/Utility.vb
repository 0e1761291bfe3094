' Utility turns database values that may be Nothing or DBNull into typed values, with a fixed
' fallback for each type. Numbers and dates also fall back when the value cannot be parsed, while
' the string, Boolean and Guid conversions check only for missing values.
Namespace Common
    Public Class Utility
        Public Shared Function NullToZero(ByVal o As Object) As Double
            Dim IsN As Boolean = False

            If o Is Nothing Then IsN = True
            If Convert.IsDBNull(o) Then IsN = True
            ' For example, "12.5" gives 12.5 while "abc", Nothing and DBNull all give 0.
            If Not IsNumeric(o) Then IsN = True
            If IsN Then
                Return 0
            Else
                Return Convert.ToDouble(o)
            End If
        End Function

        Public Shared Function NullToString(ByVal o As Object) As String
            Dim IsN As Boolean = False

            If o Is Nothing Then IsN = True
            If Convert.IsDBNull(o) Then IsN = True
            If IsN Then
                Return ""
            Else
                ' Convert.ToString formats numbers and dates with the current culture.
                Return Convert.ToString(o)
            End If
        End Function

        Public Shared Function NullToDate(ByVal o As Object) As Date
            Dim IsN As Boolean = False

            If o Is Nothing Then IsN = True
            If Convert.IsDBNull(o) Then IsN = True
            If Not IsDate(o) Then IsN = True
            If IsN Then
                ' Missing or unparseable values give one fixed sentinel date rather than
                ' Date.MinValue, so callers must test against this same constant.
                Return New Date(1918, 1, 1)
            Else
                Return Convert.ToDateTime(o)
            End If
        End Function

        Public Shared Function NullToBool(ByVal o As Object) As Boolean
            Dim IsN As Boolean = False

            If o Is Nothing Then IsN = True
            If Convert.IsDBNull(o) Then IsN = True
            If IsN Then
                Return False
            Else
                ' There is no format check here: any nonzero number gives True, and a string other
                ' than "True" or "False" makes Convert.ToBoolean throw FormatException.
                Return Convert.ToBoolean(o)
            End If
        End Function

        Public Shared Function NullToGuid(ByVal o As Object) As Guid
            Dim IsN As Boolean = False

            If o Is Nothing Then IsN = True
            If Convert.IsDBNull(o) Then IsN = True
            If IsN Then
                ' A missing value gives a new random Guid on each call, so two reads of the same
                ' DBNull differ. A value that is not a Guid throws InvalidCastException in CType.
                Return Guid.NewGuid
            Else
                Return CType(o, Guid)
            End If
        End Function
    End Class
End Namespace
