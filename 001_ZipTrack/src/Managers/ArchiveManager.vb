Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Text
Imports ZipTrack.Business
Imports ZipTrack.Common
Imports ZipTrack.Schema

Namespace Managers
  ''' <summary>
  ''' Static data-access class for the Archives table. It builds SQL text, runs it through
  ''' DataHandler, and copies each result row into Archive objects, typed ArchiveTable rows or a
  ''' binding list. Each column is converted through a Utility helper chosen by the property's type.
  ''' </summary>
  Public NotInheritable Class ArchiveManager

    ''' <summary>
    ''' The private constructor stops callers from creating instances, because every member is
    ''' Shared.
    ''' </summary>
    Private Sub New()
    End Sub

#Region " Archives_Select "

    ''' <summary>
    ''' Loads one archive by key and returns Nothing when no row matches. If several rows matched,
    ''' only the first would be used.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetByPrimaryKey( _
      ByVal ArchiveID As Integer _
      ) As Archive

      Dim dt As DataTable
      Dim dr As DataRow
      Dim sql As New StringBuilder
      sql.Append("SELECT * FROM [Archives] WHERE ")
        ' ArchiveID is an Integer, so ToString yields only digits and possibly a minus sign, and
        ' no quoting is needed.
        sql.Append(" [ArchiveID]=" + ArchiveID.ToString)
      dt = DataHandler.GetDataTable(sql.ToString)
      dr = Nothing
      ' An empty result gives Nothing rather than an empty Archive, so callers must test for
      ' Nothing before using the result.
      If dt.Rows.Count = 0 Then Return Nothing
      dr = dt.Rows(0)
      Dim biz As New Archive
        biz.ArchiveID = Utility.NullToZero(dr("ArchiveID"))
        biz.Comment = Utility.NullToString(dr("Comment"))
        biz.Datestamp = Utility.NullToDate(dr("Datestamp"))
        biz.Description = Utility.NullToString(dr("Description"))
        biz.FileSize = Utility.NullToZero(dr("FileSize"))
        biz.FileUrl = Utility.NullToString(dr("FileUrl"))
        biz.Name = Utility.NullToString(dr("Name"))
        biz.WebsiteID = Utility.NullToZero(dr("WebsiteID"))
      Return biz

    End Function

    ''' <summary>
    ''' WhereSQL is appended verbatim after WHERE, so it must be a complete, non-empty condition
    ''' such as "[WebsiteID]=3". Callers must double any quotes inside literals themselves. An empty
    ''' string leaves a bare WHERE that SQL Server rejects as a syntax error.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetArchivesWhere( _
      ByVal WhereSQL As String _
      ) As List(Of Archive)

      Dim dt As DataTable
      Dim i As Integer
      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Archives] WHERE ")
      sql.Append(WhereSQL)
      dt = DataHandler.GetDataTable(sql.ToString)
      Dim dr As DataRow = Nothing
      Dim archives As New List(Of Archive)
      ' Rows are mapped in the order the query returns them. Zero rows produce an empty list,
      ' never Nothing.
      For i = 0 To dt.Rows.Count - 1 Step 1
        dr = dt.Rows(i)
        Dim biz As New Archive
          biz.ArchiveID = Utility.NullToZero(dr("ArchiveID"))
          biz.Comment = Utility.NullToString(dr("Comment"))
          biz.Datestamp = Utility.NullToDate(dr("Datestamp"))
          biz.Description = Utility.NullToString(dr("Description"))
          biz.FileSize = Utility.NullToZero(dr("FileSize"))
          biz.FileUrl = Utility.NullToString(dr("FileUrl"))
          biz.Name = Utility.NullToString(dr("Name"))
          biz.WebsiteID = Utility.NullToZero(dr("WebsiteID"))
        archives.Add(biz)
      Next
      Return archives

    End Function

    ''' <summary>
    ''' Runs the same query as GetArchivesWhere but fills a typed ArchiveTable. This suits callers
    ''' that need DataTable features such as binding or merging.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetArchiveTableWhere( _
      ByVal WhereSQL As String _
      ) As ArchiveTable

      Dim dt As DataTable
      Dim i As Integer
      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Archives] WHERE ")
      sql.Append(WhereSQL)
      dt = DataHandler.GetDataTable(sql.ToString)
      Dim dr As DataRow = Nothing
      Dim archives As New ArchiveTable
      Dim row As ArchiveRow = Nothing
      For i = 0 To dt.Rows.Count - 1 Step 1
        dr = dt.Rows(i)
        ' NewArchiveRow makes a row with the table's schema that is not yet part of it. The row
        ' joins the table only through the AddArchiveRow call below.
        row = archives.NewArchiveRow()
          row.ArchiveID = Utility.NullToZero(dr("ArchiveID"))
          row.Comment = Utility.NullToString(dr("Comment"))
          row.Datestamp = Utility.NullToDate(dr("Datestamp"))
          row.Description = Utility.NullToString(dr("Description"))
          row.FileSize = Utility.NullToZero(dr("FileSize"))
          row.FileUrl = Utility.NullToString(dr("FileUrl"))
          row.Name = Utility.NullToString(dr("Name"))
          row.WebsiteID = Utility.NullToZero(dr("WebsiteID"))
        archives.AddArchiveRow(row)
      Next
      Return archives

    End Function

    ''' <summary>
    ''' Returns a SortableBindingList instance typed as BindingList(Of Archive). The WhereSQL rules
    ''' are the same as for GetArchivesWhere.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetBindingList( _
      ByVal WhereSQL As String _
      ) As BindingList(Of Archive)

      Dim dt As DataTable
      Dim i As Integer
      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Archives] WHERE ")
      sql.Append(WhereSQL)
      dt = DataHandler.GetDataTable(sql.ToString)
      Dim dr As DataRow = Nothing
      Dim archives As New SortableBindingList(Of Archive)
      For i = 0 To dt.Rows.Count - 1 Step 1
        dr = dt.Rows(i)
        Dim biz As New Archive
          biz.ArchiveID = Utility.NullToZero(dr("ArchiveID"))
          biz.Comment = Utility.NullToString(dr("Comment"))
          biz.Datestamp = Utility.NullToDate(dr("Datestamp"))
          biz.Description = Utility.NullToString(dr("Description"))
          biz.FileSize = Utility.NullToZero(dr("FileSize"))
          biz.FileUrl = Utility.NullToString(dr("FileUrl"))
          biz.Name = Utility.NullToString(dr("Name"))
          biz.WebsiteID = Utility.NullToZero(dr("WebsiteID"))
        archives.Add(biz)
      Next
      Return archives

    End Function

    ''' <summary>
    ''' This is the default Select for data-source designers (True in the attribute). With no WHERE
    ''' clause it loads every row of the table into memory.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, True)> _
    Public Shared Function GetAllArchives() As List(Of Archive)

      Dim dt As DataTable
      Dim i As Integer
      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Archives]")
      dt = DataHandler.GetDataTable(sql.ToString)
      Dim dr As DataRow = Nothing
      Dim archives As New List(Of Archive)
      For i = 0 To dt.Rows.Count - 1 Step 1
        dr = dt.Rows(i)
        Dim biz As New Archive
          biz.ArchiveID = Utility.NullToZero(dr("ArchiveID"))
          biz.Comment = Utility.NullToString(dr("Comment"))
          biz.Datestamp = Utility.NullToDate(dr("Datestamp"))
          biz.Description = Utility.NullToString(dr("Description"))
          biz.FileSize = Utility.NullToZero(dr("FileSize"))
          biz.FileUrl = Utility.NullToString(dr("FileUrl"))
          biz.Name = Utility.NullToString(dr("Name"))
          biz.WebsiteID = Utility.NullToZero(dr("WebsiteID"))
        archives.Add(biz)
      Next
      Return archives

    End Function

#End Region

#Region " Archives_Insert "

    ''' <summary>
    ''' Writes every column except ArchiveID, so the key comes from the database. The result of
    ''' DataHandler.Insert is converted with CInt before it is returned.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Insert, True)> _
    Public Shared Function Insert(ByVal biz As Models.Archive) As Integer

      Dim sql As New StringBuilder
      sql.Append("INSERT INTO [Archives] ( ")
      sql.Append("[Comment], ")
      sql.Append("[Datestamp], ")
      sql.Append("[Description], ")
      sql.Append("[FileSize], ")
        sql.Append("[FileUrl], ")
        sql.Append("[Name], ")
        sql.Append("[WebsiteID] ")
      sql.Append(") VALUES ( ")
      ' String values have each single quote doubled, so O'Brien is sent as 'O''Brien'. Calling
      ' ToString on a string property that is Nothing throws NullReferenceException, so every
      ' string property must be set, even if only to an empty string.
      sql.Append("'" + biz.Comment.ToString.Replace("'", "''") + "'")
      sql.Append(", ")
      ' Dates and numbers are also sent as quoted text in the current culture's format. For
      ' example, FileSize 2048 becomes '2048', and the server converts it to the column type.
      sql.Append("'" + biz.Datestamp.ToString + "'")
      sql.Append(", ")
      sql.Append("'" + biz.Description.ToString.Replace("'", "''") + "'")
      sql.Append(", ")
      sql.Append("'" + biz.FileSize.ToString + "'")
        sql.Append(", ")
        sql.Append("'" + biz.FileUrl.ToString.Replace("'", "''") + "'")
        sql.Append(", ")
        sql.Append("'" + biz.Name.ToString.Replace("'", "''") + "'")
        sql.Append(", ")
        sql.Append("'" + biz.WebsiteID.ToString + "'")
      sql.Append(")")
      Return CInt(DataHandler.Insert(sql.ToString, True))

    End Function

#End Region

#Region " Archives_Update "

    ''' <summary>
    ''' Overwrites every column except ArchiveID on the row whose key equals biz.ArchiveID. A key
    ''' with no matching row changes nothing, and this method does not check for that case.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Update, True)> _
    Public Shared Sub Update(ByVal biz As Models.Archive)

      Dim sql As New StringBuilder
      sql.Append("UPDATE [Archives] ")
      sql.Append(" SET ")
      sql.Append(" [Comment]='" + biz.Comment.ToString.Replace("'", "''") + "', ")
      sql.Append(" [Datestamp]='" + biz.Datestamp.ToString + "', ")
      sql.Append(" [Description]='" + biz.Description.ToString.Replace("'", "''") + "', ")
      sql.Append(" [FileSize]='" + biz.FileSize.ToString + "', ")
        sql.Append(" [FileUrl]='" + biz.FileUrl.ToString.Replace("'", "''") + "', ")
        sql.Append(" [Name]='" + biz.Name.ToString.Replace("'", "''") + "', ")
        sql.Append(" [WebsiteID]='" + biz.WebsiteID.ToString + "' ")
        ' Only the key selects the row. An object that was never inserted, with ArchiveID 0,
        ' updates nothing unless a row actually has key 0.
        sql.Append(" WHERE [ArchiveID]=" + biz.ArchiveID.ToString)
      DataHandler.Update(sql.ToString())

    End Sub

#End Region

#Region " Archives_Delete "

    ''' <summary>
    ''' The Catch block rethrows with a bare Throw, which keeps the original stack trace. Callers
    ''' therefore see the same exception as if there were no handler.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, True)> _
    Public Shared Sub Delete( _
      ByVal ArchiveID As Integer _
      )

      Try
        Dim sql As New StringBuilder
        sql.Append("DELETE FROM [Archives] WHERE ")
        sql.Append(" [ArchiveID]=" + ArchiveID.ToString)
        DataHandler.Update(sql.ToString)
      Catch ex As Exception
        ' an error has occurred
        Throw
      End Try

    End Sub

    ''' <summary>
    ''' The condition is appended verbatim, under the same rules as GetArchivesWhere. A condition
    ''' true for every row, such as "1=1", empties the table.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Delete, False)> _
    Public Shared Sub DeleteWhere( _
      ByVal WhereSQL As String _
      )

      Dim sql As New StringBuilder
      sql.Append("DELETE FROM [Archives] WHERE ")
      sql.Append(WhereSQL)
      DataHandler.Update(sql.ToString)
    End Sub

#End Region

#Region " Archives_GetBookmarks "

    ''' <summary>
    ''' Loads the Bookmarks rows whose ArchiveID equals the given archive's key, and reads nothing
    ''' else from biz. An unsaved Archive with ID 0 returns only bookmarks stored with ArchiveID 0.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
     Public Shared Function GetBookmarks( _
      ByVal biz As Business.Archive _
      ) As List(Of Business.Bookmark)

      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Bookmarks] ")
      sql.Append(" WHERE ")
      sql.Append(" [Bookmarks].[ArchiveID]=" + biz.ArchiveID.ToString)
      Dim i As Integer
      Dim dt As DataTable = DataHandler.GetDataTable(sql.ToString)
      Dim bookmarks As New List(Of Business.Bookmark)
      For i = 0 To dt.Rows.Count - 1
        Dim dr As DataRow = dt.Rows(i)
        Dim BookmarkID As Integer = Utility.NullToZero(dr("BookmarkID"))
        Dim ArchiveID As Integer = Utility.NullToZero(dr("ArchiveID"))
        Dim Datestamp As Date = Utility.NullToDate(dr("Datestamp"))
        Dim Name As String = Utility.NullToString(dr("Name"))
        Dim Notes As String = Utility.NullToString(dr("Notes"))
        Dim WebUrl As String = Utility.NullToString(dr("WebUrl"))
        ' Values are passed positionally to the Bookmark constructor. The order BookmarkID,
        ' ArchiveID, Datestamp, Name, Notes, WebUrl must match the constructor's parameter order.
        bookmarks.Add(New Business.Bookmark(BookmarkID, ArchiveID, Datestamp, Name, Notes, WebUrl))
      Next
      Return bookmarks

    End Function

#End Region

#Region " Archives_GetDocuments "

    ''' <summary>
    ''' Loads the Documents rows that belong to the given archive's key. An Archive with ID 0
    ''' matches only documents stored with ArchiveID 0.
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
     Public Shared Function GetDocuments( _
      ByVal biz As Business.Archive _
      ) As List(Of Business.Document)

      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Documents] ")
      sql.Append(" WHERE ")
      sql.Append(" [Documents].[ArchiveID]=" + biz.ArchiveID.ToString)
      Dim i As Integer
      Dim dt As DataTable = DataHandler.GetDataTable(sql.ToString)
      Dim documents As New List(Of Business.Document)
      For i = 0 To dt.Rows.Count - 1
        Dim dr As DataRow = dt.Rows(i)
        Dim DocumentID As Integer = Utility.NullToZero(dr("DocumentID"))
        Dim ArchiveID As Integer = Utility.NullToZero(dr("ArchiveID"))
        Dim Comment As String = Utility.NullToString(dr("Comment"))
        Dim Content As String = Utility.NullToString(dr("Content"))
        Dim ContentTypeID As Integer = Utility.NullToZero(dr("ContentTypeID"))
        Dim FileDate As Date = Utility.NullToDate(dr("FileDate"))
        Dim FileSize As Integer = Utility.NullToZero(dr("FileSize"))
        Dim LanguageID As Integer = Utility.NullToZero(dr("LanguageID"))
        Dim Name As String = Utility.NullToString(dr("Name"))
        Dim Percentage As Integer = Utility.NullToZero(dr("Percentage"))
        Dim Version As Integer = Utility.NullToZero(dr("Version"))
        ' Eleven values go to the Document constructor by position. Adding or reordering a column
        ' means changing both the reads above and this call.
        documents.Add(New Business.Document(DocumentID, ArchiveID, Comment, Content, ContentTypeID, FileDate, FileSize, LanguageID, Name, Percentage, Version))
      Next
      Return documents

    End Function

#End Region

    ''' <summary>
    ''' Fetches every row and counts them on the client, so the cost grows with the size of the
    ''' table. The result equals GetAllArchives().Count without the object mapping.
    ''' </summary>
    Public Shared Function Count() As Integer

      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Archives]")
      Dim dt As DataTable = DataHandler.GetDataTable(sql.ToString)
      Return dt.Rows.Count

    End Function

    ''' <summary>
    ''' Both bounds are inclusive, and the dates are sent as quoted text in the current culture's
    ''' format. An EndDate at midnight excludes rows stamped later that same day, such as at 10:00.
    ''' To include the whole day, pass the next midnight or the last moment of the day.
    ''' </summary>
    Public Shared Function CountByDate(ByVal StartDate As Date, ByVal EndDate As Date) As Integer

      Dim sql As New Text.StringBuilder
      sql.Append("SELECT * FROM [Archives]")
      sql.Append(" WHERE [DateStamp]>='")
      sql.Append(StartDate.ToString + "'")
      sql.Append(" AND [DateStamp]<='")
      sql.Append(EndDate.ToString + "'")
      Dim dt As DataTable = DataHandler.GetDataTable(sql.ToString)
      Return dt.Rows.Count

    End Function

    ''' <summary>
    ''' Builds the condition and reuses GetArchivesWhere, so row mapping stays in one place. For
    ''' example, WebsiteID 7 produces "[WebsiteID]=7".
    ''' </summary>
    <DataObjectMethod(DataObjectMethodType.Select, False)> _
    Public Shared Function GetArchivesByWebsiteID(ByVal WebsiteID As Integer) As List(Of Archive)

      Dim sql As String = "[WebsiteID]=" + WebsiteID.ToString
      Return GetArchivesWhere(sql)

    End Function

  End Class
End Namespace
