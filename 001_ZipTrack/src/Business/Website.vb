' Extends the model website with its child archives, fetched from ArchiveManager by WebsiteID.
' Each read of Archives, and each ordered fetch, replaces a kept proxy list. RemoveAllArchives and
' UpdateAllArchives then work through that list item by item, so one of the fetches must run
' before them.
Imports ZipTrack.Business
Imports ZipTrack.Managers
Imports ZipTrack.Models
Imports ZipTrack.Schema

Namespace Business
Public Class Website
    Inherits ZipTrack.Models.Website
    

#Region "Private members"
'start properties
Dim m_ArchiveProxy As System.Collections.Generic.List(Of Archive) = Nothing
'end properties
#End Region

#Region "Constructors"

    Public Sub New()
        InitializeClass()
        ' The kept list starts empty in every constructor, so the bulk methods do nothing until a
        ' fetch fills it.
        m_ArchiveProxy = New System.Collections.Generic.List(Of Archive)()
    End Sub

    Public Sub New(WebsiteID As Integer, Name As String, Password As String, UserName As String, WebsiteUrl As String)
        Me.WebsiteID = WebsiteID
        Me.Name = Name
        Me.Password = Password
        Me.UserName = UserName
        Me.WebsiteUrl = WebsiteUrl
        m_ArchiveProxy = New System.Collections.Generic.List(Of Archive)()
    End Sub

    Public Sub New(row As ZipTrack.Schema.WebsiteRow)
        WebsiteID = row.WebsiteID
        Name = row.Name
        Password = row.Password
        UserName = row.UserName
        WebsiteUrl = row.WebsiteUrl
        m_ArchiveProxy = New System.Collections.Generic.List(Of Archive)()
    End Sub

#End Region

#Region "Shared Factory methods"

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Queries the manager on every read rather than caching; Shadows hides any base member of this
    ''' name from callers that hold a ZipTrack.Models.Website.
    ''' </summary>
    Public Shadows ReadOnly Property Archives() As System.Collections.Generic.List(Of Archive)
        Get
            m_ArchiveProxy = ZipTrack.Managers.ArchiveManager.GetArchivesByWebsiteID(WebsiteID)
            Return m_ArchiveProxy
        End Get
    End Property

#End Region

#Region "Methods"

    Private Sub InitializeClass() 
        'nothing
    End Sub

    'provides the ability to order the list 
    Public Function OrderArchivesBy(ColumnName As String, ASC As String) As System.Collections.Generic.List(Of Archive)
		Dim sWhere as String = ""
		
		' Accepts only one word, optionally in square brackets, as the sort column; anything else,
		' including Nothing, becomes [ArchiveID].
		If ColumnName Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ColumnName, "^\[?\w+\]?$") Then ColumnName = "[ArchiveID]"
		If ASC Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(ASC, "^(ASC|DESC)?$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then ASC = ""
		' With WebsiteID 5 and ASC "", this builds "[WebsiteID]=5 ORDER BY [ArchiveID] ", trailing
		' space included.
		sWhere = "[WebsiteID]=" & WebsiteID.ToString() & " ORDER BY " & ColumnName & " " & ASC 
		m_ArchiveProxy = ZipTrack.Managers.ArchiveManager.GetArchivesWhere(sWhere)
		Return m_ArchiveProxy
	End Function

   'remove this Archive
    Public Sub RemoveArchive(o As Archive)        
         ' Deletes by key only; the kept list still holds the archive until the next fetch.
         ZipTrack.Managers.ArchiveManager.Delete(o.ArchiveID)
    End Sub

    Public Sub RemoveAllArchives()
        ' Acts on the kept list, which is empty until Archives or OrderArchivesBy has run.
        m_ArchiveProxy.ForEach(AddressOf RemoveArchive)
	End Sub

    'update the current Archive
    Public Sub UpdateArchive(o As Archive)
		ZipTrack.Managers.ArchiveManager.Update(o)
    End Sub

    Public Sub UpdateAllArchives()    
        ' Makes one manager Update call for each archive in the kept list.
        m_ArchiveProxy.ForEach(AddressOf UpdateArchive)
    End Sub
#End Region

#Region "Lazy Load Methods"
    
#End Region

#Region "ToString() Override"
    Public Overrides Function ToString() As String
        ' A string field that is Nothing makes its ToString throw, and the catch returns an empty
        ' string.
        Try
			Dim sb As New System.Text.StringBuilder()

			sb.Append("WebsiteID=" & Me.WebsiteID.ToString() & "::")
			sb.Append("Name=" & Me.Name.ToString() & "::")
			sb.Append("Password=" & Me.Password.ToString() & "::")
			sb.Append("UserName=" & Me.UserName.ToString() & "::")
			sb.Append("WebsiteUrl=" & Me.WebsiteUrl.ToString() & "::")

			Return sb.ToString()
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

End Class
End Namespace
