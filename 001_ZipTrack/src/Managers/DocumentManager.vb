Option Strict Off
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Text
Imports System.Collections.Generic
Imports System.ComponentModel

Namespace Managers
Public NotInheritable Class DocumentManager
	''' <summary>
	''' The private constructor blocks instances; every member is Shared, so callers use
	''' DocumentManager.GetByPrimaryKey(...) and so on directly.
	''' </summary>
	Private Sub New()
	End Sub
	
	''' <summary>
	''' DataObjectMethodAttribute lists this method as a Select method for data-source designers,
	''' and the False marks it as not the default one.
	''' </summary>
	<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
	Public Shared Function GetByPrimaryKey(DocumentID as Integer) As ZipTrack.Business.Document

        ' The integer key is appended as digits without quotes. For DocumentID 7 the statement
        ' reads SELECT * FROM [Documents] WHERE  [DocumentID]=7.
        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT * FROM [Documents] WHERE ")
        sql.Append(" [DocumentID]=" & DocumentID.ToString)

        dt = Common.DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing

        ' A missing key returns Nothing rather than throwing, so callers must check for Nothing
        ' before using the result.
        If dt.Rows.Count = 0 Then Return Nothing
        ' Only the first row is read. Any further rows that match the key are ignored.
        dr = dt.Rows(0)

        Dim biz As New ZipTrack.Business.Document

        ' Each column is read by name and passed through a Common.Utility helper before it is
        ' assigned. This column-to-property mapping is repeated in GetDocumentsWhere,
        ' GetDocumentTableWhere, GetBindingList and GetAllDocuments, so a new column must be added
        ' to all five.
        biz.DocumentID = Common.Utility.NullToZero(dr("DocumentID"))
        biz.ArchiveID = Common.Utility.NullToZero(dr("ArchiveID"))
        biz.Comment = Common.Utility.NullToString(dr("Comment"))
        biz.Content = Common.Utility.NullToString(dr("Content"))
        biz.ContentTypeID = Common.Utility.NullToZero(dr("ContentTypeID"))
        biz.FileDate = Common.Utility.NullToDate(dr("FileDate"))
        biz.FileSize = Common.Utility.NullToZero(dr("FileSize"))
        biz.LanguageID = Common.Utility.NullToZero(dr("LanguageID"))
        biz.Name = Common.Utility.NullToString(dr("Name"))
        biz.Percentage = Common.Utility.NullToZero(dr("Percentage"))
        biz.Version = Common.Utility.NullToZero(dr("Version"))

        Return biz
	End Function
	
	
	
	''' <summary>
	''' WhereSQL is pasted in after "WHERE " exactly as given. The caller must pass a complete
	''' predicate such as [Version]&gt;1 with its own quoting. An empty string leaves the statement
	''' ending in WHERE with no condition.
	''' </summary>
	<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
	Public Shared Function GetDocumentsWhere(ByVal WhereSQL As String) As List(Of ZipTrack.Business.Document)

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT * FROM [Documents] WHERE ")
        sql.Append(WhereSQL)

        dt = Common.DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing

        ' The list starts empty and is returned even when no rows match, so callers get an empty
        ' list, not Nothing.
        Dim listBiz As New List(Of ZipTrack.Business.Document)

        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)

            Dim biz As New ZipTrack.Business.Document
            biz.DocumentID = Common.Utility.NullToZero(dr("DocumentID"))
            biz.ArchiveID = Common.Utility.NullToZero(dr("ArchiveID"))
            biz.Comment = Common.Utility.NullToString(dr("Comment"))
            biz.Content = Common.Utility.NullToString(dr("Content"))
            biz.ContentTypeID = Common.Utility.NullToZero(dr("ContentTypeID"))
            biz.FileDate = Common.Utility.NullToDate(dr("FileDate"))
            biz.FileSize = Common.Utility.NullToZero(dr("FileSize"))
            biz.LanguageID = Common.Utility.NullToZero(dr("LanguageID"))
            biz.Name = Common.Utility.NullToString(dr("Name"))
            biz.Percentage = Common.Utility.NullToZero(dr("Percentage"))
            biz.Version = Common.Utility.NullToZero(dr("Version"))

            listBiz.Add(biz)
        Next

        Return listBiz
    End Function

    ''' <summary>
    ''' This runs the same query as GetDocumentsWhere but fills the typed Schema.DocumentTable,
    ''' which suits callers that bind to a DataTable.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetDocumentTableWhere(ByVal WhereSQL As String) As ZipTrack.Schema.DocumentTable

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT * FROM [Documents] WHERE ")
        sql.Append(WhereSQL)

        dt = Common.DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing

        Dim table As New Schema.DocumentTable
        Dim row As Schema.DocumentRow = Nothing

        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)

            ' NewDocumentRow only creates a row with the table's schema. The row is not part of
            ' the table until AddDocumentRow runs below.
            row = table.NewDocumentRow
            row.DocumentID = Common.Utility.NullToZero(dr("DocumentID"))
            row.ArchiveID = Common.Utility.NullToZero(dr("ArchiveID"))
            row.Comment = Common.Utility.NullToString(dr("Comment"))
            row.Content = Common.Utility.NullToString(dr("Content"))
            row.ContentTypeID = Common.Utility.NullToZero(dr("ContentTypeID"))
            row.FileDate = Common.Utility.NullToDate(dr("FileDate"))
            row.FileSize = Common.Utility.NullToZero(dr("FileSize"))
            row.LanguageID = Common.Utility.NullToZero(dr("LanguageID"))
            row.Name = Common.Utility.NullToString(dr("Name"))
            row.Percentage = Common.Utility.NullToZero(dr("Percentage"))
            row.Version = Common.Utility.NullToZero(dr("Version"))

            table.AddDocumentRow(row)
        Next

        Return table
    End Function

    ''' <summary>
    ''' The declared return type is BindingList. The object built below is a
    ''' Common.SortableBindingList, so callers can cast back to that type.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetBindingList(ByVal WhereSQL As String) As BindingList(Of ZipTrack.Business.Document)
        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT * FROM [Documents] WHERE ")
        sql.Append(WhereSQL)

        dt = Common.DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing

        Dim listBiz As New Common.SortableBindingList(Of ZipTrack.Business.Document)

        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)

            Dim biz As New ZipTrack.Business.Document
            biz.DocumentID = Common.Utility.NullToZero(dr("DocumentID"))
            biz.ArchiveID = Common.Utility.NullToZero(dr("ArchiveID"))
            biz.Comment = Common.Utility.NullToString(dr("Comment"))
            biz.Content = Common.Utility.NullToString(dr("Content"))
            biz.ContentTypeID = Common.Utility.NullToZero(dr("ContentTypeID"))
            biz.FileDate = Common.Utility.NullToDate(dr("FileDate"))
            biz.FileSize = Common.Utility.NullToZero(dr("FileSize"))
            biz.LanguageID = Common.Utility.NullToZero(dr("LanguageID"))
            biz.Name = Common.Utility.NullToString(dr("Name"))
            biz.Percentage = Common.Utility.NullToZero(dr("Percentage"))
            biz.Version = Common.Utility.NullToZero(dr("Version"))

            listBiz.Add(biz)
        Next

        Return listBiz
    End Function

    ''' <summary>
    ''' The True flag makes this the default Select method that data-source designers pick first. It
    ''' reads the whole table with no WHERE clause.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
	Public Shared Function GetAllDocuments() As List(Of ZipTrack.Business.Document)

        Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable

        sql.Append("SELECT * FROM [Documents]")

        dt = Common.DataHandler.GetDataTable(sql.ToString)
        Dim dr As DataRow = Nothing

        Dim listBiz As New List(Of ZipTrack.Business.Document)

        For i As Integer = 0 To dt.Rows.Count - 1
            dr = dt.Rows(i)

            Dim biz As New ZipTrack.Business.Document
            biz.DocumentID = Common.Utility.NullToZero(dr("DocumentID"))
            biz.ArchiveID = Common.Utility.NullToZero(dr("ArchiveID"))
            biz.Comment = Common.Utility.NullToString(dr("Comment"))
            biz.Content = Common.Utility.NullToString(dr("Content"))
            biz.ContentTypeID = Common.Utility.NullToZero(dr("ContentTypeID"))
            biz.FileDate = Common.Utility.NullToDate(dr("FileDate"))
            biz.FileSize = Common.Utility.NullToZero(dr("FileSize"))
            biz.LanguageID = Common.Utility.NullToZero(dr("LanguageID"))
            biz.Name = Common.Utility.NullToString(dr("Name"))
            biz.Percentage = Common.Utility.NullToZero(dr("Percentage"))
            biz.Version = Common.Utility.NullToZero(dr("Version"))

            listBiz.Add(biz)
        Next

        Return listBiz
	End Function
	
		
	''' <summary>
	''' This takes a ZipTrack.Models.Document, not the Business.Document that the readers return.
	''' DocumentID is not in the column list, so the database supplies the key.
	''' </summary>
	<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
	Public Shared Function Insert(ByVal biz As ZipTrack.Models.Document) As Integer
		
        Dim sql As New System.Text.StringBuilder

        ' The ten column names must stay in the same order as the ten values appended after
        ' VALUES. A mismatch would store a value in the wrong column.
        sql.Append("INSERT INTO [Documents] ( ")
        sql.Append("[ArchiveID], ")
        sql.Append("[Comment], ")
        sql.Append("[Content], ")
        sql.Append("[ContentTypeID], ")
        sql.Append("[FileDate], ")
        sql.Append("[FileSize], ")
        sql.Append("[LanguageID], ")
        sql.Append("[Name], ")
        sql.Append("[Percentage], ")
        sql.Append("[Version] ")
        sql.Append(") VALUES ( ")
        ' Every value, numeric ones included, is wrapped in single quotes as a text literal, so
        ' the database has to convert it to the column type.
        sql.Append("'" & biz.ArchiveID.ToString & "'")
        sql.Append(", ")
        ' Single quotes inside text are doubled. For example, Q3's report becomes 'Q3''s report'.
        ' ToString is called on Comment, Content and Name, so those properties must not be
        ' Nothing.
        sql.Append("'" & biz.Comment.ToString.Replace("'", "''") & "'")
        sql.Append(", ")
        sql.Append("'" & biz.Content.ToString.Replace("'", "''") & "'")
        sql.Append(", ")
        sql.Append("'" & biz.ContentTypeID.ToString & "'")
        sql.Append(", ")
        sql.Append("'" & biz.FileDate.ToString & "'")
        sql.Append(", ")
        sql.Append("'" & biz.FileSize.ToString & "'")
        sql.Append(", ")
        sql.Append("'" & biz.LanguageID.ToString & "'")
        sql.Append(", ")
        sql.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")
        sql.Append(", ")
        sql.Append("'" & biz.Percentage.ToString & "'")
        sql.Append(", ")
        sql.Append("'" & biz.Version.ToString & "'")
        sql.Append(")")

        ' The Integer result comes straight from Common.DataHandler.Insert, which is also given
        ' the flag True.
        Return Common.DataHandler.Insert(sql.ToString, True)
	End Function
	
	''' <summary>
	''' Update overwrites all ten non-key columns from biz, keyed by biz.DocumentID. If that key
	''' matches no row, the statement changes nothing.
	''' </summary>
	<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
	Public Shared Sub Update(ByVal biz As ZipTrack.Models.Document)

		Dim sql As New System.Text.StringBuilder

		sql.Append("UPDATE [Documents] ")
        sql.Append(" SET ")
        sql.Append(" [ArchiveID]='" & biz.ArchiveID.ToString & "', ")
        ' Text fields get the same quote doubling as in Insert, and the same rule applies:
        ' Comment, Content and Name must not be Nothing.
        sql.Append(" [Comment]='" & biz.Comment.ToString.Replace("'", "''") & "', ")
        sql.Append(" [Content]='" & biz.Content.ToString.Replace("'", "''") & "', ")
        sql.Append(" [ContentTypeID]='" & biz.ContentTypeID.ToString & "', ")
        sql.Append(" [FileDate]='" & biz.FileDate.ToString & "', ")
        sql.Append(" [FileSize]='" & biz.FileSize.ToString & "', ")
        sql.Append(" [LanguageID]='" & biz.LanguageID.ToString & "', ")
        sql.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "', ")
        sql.Append(" [Percentage]='" & biz.Percentage.ToString & "', ")
        sql.Append(" [Version]='" & biz.Version.ToString & "' ")
        ' The key is the only unquoted value in the statement. Without this WHERE clause, every
        ' row in the table would be overwritten.
        sql.Append(" WHERE [DocumentID]=" & biz.DocumentID.ToString)
		
		Common.DataHandler.Update(sql.ToString)
	End Sub
	
	''' <summary>
	''' Marked as the default Delete method for data-source designers. Deletion uses the same
	''' Common.DataHandler.Update call that Update uses.
	''' </summary>
	<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
	Public Shared Sub Delete(ByVal DocumentID as Integer)
		
		Try
			Dim sql As New System.Text.StringBuilder
		
			sql.Append("DELETE FROM [Documents] WHERE ")
			sql.Append(" [DocumentID]=" & DocumentID.ToString)
			
			Common.DataHandler.Update(sql.ToString)
		Catch ex As Exception
			' Throw with no argument rethrows the same exception and keeps its stack trace, so
			' callers see the original failure from DataHandler.Update.
			Throw
    End Try
    	End Sub
	
	''' <summary>
	''' The predicate is appended as given, just as in GetDocumentsWhere. A predicate that is true
	''' for every row, such as 1=1, removes the whole table.
	''' </summary>
	<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
	Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
		
		Dim sql As New System.Text.StringBuilder
		
		sql.Append("DELETE FROM [Documents] WHERE ")
		sql.Append(WhereSQL)
		
		Common.DataHandler.Update(sql.ToString)
	End Sub
	
	''' <summary>
	''' Count fetches every row, including the Content column, and counts them in memory. Its cost
	''' grows with the size of the table, not just the number of rows.
	''' </summary>
	Public Shared Function Count() As Integer
		
		Dim sql As New System.Text.StringBuilder
        Dim dt As DataTable
		
		sql.Append("SELECT * FROM [Documents]")
		
		dt = Common.DataHandler.GetDataTable(sql.ToString)
        Return dt.Rows.Count
	End Function

    ''' <summary>
    ''' This builds a predicate and hands it to GetDocumentsWhere, so the column mapping is shared.
    ''' For ArchiveID 42 the predicate is [ArchiveID]=42.
    ''' </summary>
    <DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
    Public Shared Function GetDocumentsByArchiveID(ByVal ArchiveID As Integer) As List(Of ZipTrack.Business.Document)
        Dim WhereSQL As String = "[ArchiveID]=" & ArchiveID.ToString
        Return GetDocumentsWhere(WhereSQL)
    End Function
End Class
End Namespace
