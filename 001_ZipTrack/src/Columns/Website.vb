' Supplies the website table's column names as shared read-only properties, each in a bracketed
' form for SQL text and a bare form, on a class that can be neither created nor inherited.
Namespace Columns
Public NotInheritable Class Website
    Private Sub New()
    End Sub 
    
    ''' <summary>
    ''' [WebsiteID] is the key the archive table points to, and the column Website.OrderArchivesBy
    ''' filters on.
    ''' </summary>
    Private Shared m_WebsiteIDColumn As String = "[WebsiteID]"
    Private Shared m_WebsiteID As String = "WebsiteID"
    Private Shared m_NameColumn As String = "[Name]"
    Private Shared m_Name As String = "Name"
    Private Shared m_PasswordColumn As String = "[Password]"
    Private Shared m_Password As String = "Password"
    Private Shared m_UserNameColumn As String = "[UserName]"
    Private Shared m_UserName As String = "UserName"
    Private Shared m_WebsiteUrlColumn As String = "[WebsiteUrl]"
    Private Shared m_WebsiteUrl As String = "WebsiteUrl"
    
    ''' <summary>
    ''' Column properties return the bracketed spelling; the plain ones return the bare name.
    ''' </summary>
    Public Shared ReadOnly Property WebsiteIDColumn() As String
        Get
            Return m_WebsiteIDColumn
        End Get
    End Property
    Public Shared ReadOnly Property WebsiteID() As String
        Get
            Return m_WebsiteID
        End Get
    End Property

    Public Shared ReadOnly Property NameColumn() As String
        Get
            Return m_NameColumn
        End Get
    End Property
    Public Shared ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    Public Shared ReadOnly Property PasswordColumn() As String
        Get
            Return m_PasswordColumn
        End Get
    End Property
    Public Shared ReadOnly Property Password() As String
        Get
            Return m_Password
        End Get
    End Property

    Public Shared ReadOnly Property UserNameColumn() As String
        Get
            Return m_UserNameColumn
        End Get
    End Property
    Public Shared ReadOnly Property UserName() As String
        Get
            Return m_UserName
        End Get
    End Property

    Public Shared ReadOnly Property WebsiteUrlColumn() As String
        Get
            Return m_WebsiteUrlColumn
        End Get
    End Property
    Public Shared ReadOnly Property WebsiteUrl() As String
        Get
            Return m_WebsiteUrl
        End Get
    End Property

End Class
End Namespace
