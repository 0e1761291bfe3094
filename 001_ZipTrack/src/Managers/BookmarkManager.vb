Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Collections.Generic
Imports ZipTrack.Common

Namespace Managers

	''' <summary>
	''' Every member is Shared and the constructor is private, so the class is only ever used
	''' through its methods. Each method builds SQL text for the [Bookmarks] table and passes it to
	''' DataHandler. The DataObjectMethodAttribute markings let design-time data binding list these
	''' methods as Select, Insert, Update and Delete operations.
	''' </summary>
	Public NotInheritable Class BookmarkManager 

		''' <summary>
		''' Private so that no instance can be created.
		''' </summary>
		Private Sub New()

		End Sub


		#Region "GetByPrimaryKey"

		''' <summary>
		''' For BookmarkID 7 the statement sent is "SELECT * FROM [Bookmarks] WHERE
		''' [BookmarkID]=7". The method returns Nothing when no row matches; if several rows match,
		''' only the first is mapped.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
		Public Shared Function GetByPrimaryKey(ByVal BookmarkID As Integer) As ZipTrack.Business.Bookmark
		
			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks] WHERE ")
			sbSQL.Append(" [BookmarkID]=" & BookmarkID.ToString)
				
			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Dim row As DataRow = Nothing

			If dt.Rows.Count = 0 Then Return Nothing
			row = dt.Rows(0)

			Dim biz As New ZipTrack.Business.Bookmark
			
			' Each column goes through a Utility helper before it is assigned, so every column
			' that is read here must exist in the result set.
			biz.BookmarkID = CInt(Utility.NullToZero(row("BookmarkID")))
			biz.ArchiveID = CInt(Utility.NullToZero(row("ArchiveID")))
			biz.Datestamp = Utility.NullToDate(row("Datestamp"))
			biz.Name = Utility.NullToString(row("Name"))
			biz.Notes = Utility.NullToString(row("Notes"))
			biz.WebUrl = Utility.NullToString(row("WebUrl"))
			
			Return biz
			
		End Function
		
		#End Region
		
		#Region "GetBookmarksWhere"
		
		''' <summary>
		''' WhereSQL is appended unchanged after "WHERE ", so it must be a complete condition such
		''' as "[ArchiveID]=3".
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
		Public Shared Function GetBookmarksWhere(ByVal WhereSQL As String) As List(Of ZipTrack.Business.Bookmark)
		
			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks] WHERE ")
			sbSQL.Append(WhereSQL)
				
			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Dim row As DataRow = Nothing

			Dim list As New List(Of ZipTrack.Business.Bookmark)
			Dim i As Int32 = 0

			' With zero rows the test is 0 > -1, which is already true, so the loop body never
			' runs and an empty list is returned.
			Do Until i > dt.Rows.Count - 1
				row = dt.Rows(i)
				Dim biz As New ZipTrack.Business.Bookmark

				biz.BookmarkID = CInt(Utility.NullToZero(row("BookmarkID")))
				biz.ArchiveID = CInt(Utility.NullToZero(row("ArchiveID")))
				biz.Datestamp = Utility.NullToDate(row("Datestamp"))
				biz.Name = Utility.NullToString(row("Name"))
				biz.Notes = Utility.NullToString(row("Notes"))
				biz.WebUrl = Utility.NullToString(row("WebUrl"))
				
				list.Add(biz)
				i += 1
			Loop

			Return list

		End Function

		#End Region

		#Region "GetBookmarkTableWhere"

		''' <summary>
		''' This uses the same query shape as GetBookmarksWhere, but it fills a typed BookmarkTable
		''' through NewBookmarkRow and AddBookmarkRow instead of filling business objects.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
		Public Shared Function GetBookmarkTableWhere(ByVal WhereSQL As String) As ZipTrack.Schema.BookmarkTable
		
			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks] WHERE ")
			sbSQL.Append(WhereSQL)
				
			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Dim row As DataRow = Nothing

			Dim schema As New ZipTrack.Schema.BookmarkTable
			Dim schemarow As ZipTrack.Schema.BookmarkRow = Nothing
			Dim i As Int32 = 0

			Do Until i > dt.Rows.Count - 1
				row = dt.Rows(i)
				schemarow = schema.NewBookmarkRow

				schemarow.BookmarkID = CInt(Utility.NullToZero(row("BookmarkID")))
				schemarow.ArchiveID = CInt(Utility.NullToZero(row("ArchiveID")))
				schemarow.Datestamp = Utility.NullToDate(row("Datestamp"))
				schemarow.Name = Utility.NullToString(row("Name"))
				schemarow.Notes = Utility.NullToString(row("Notes"))
				schemarow.WebUrl = Utility.NullToString(row("WebUrl"))
				
				schema.AddBookmarkRow(schemarow)
				i += 1
			Loop

			Return schema

		End Function

		#End Region

		#Region "GetBindingList"
		
		''' <summary>
		''' The declared return type is BindingList, but the object actually built is a
		''' SortableBindingList.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
		Public Shared Function GetBindingList(ByVal WhereSQL As String) As BindingList(Of ZipTrack.Business.Bookmark)
		
			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks] WHERE ")
			sbSQL.Append(WhereSQL)
				
			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Dim row As DataRow = Nothing

			Dim list As New SortableBindingList(Of ZipTrack.Business.Bookmark)
			Dim i As Int32 = 0

			Do Until i > dt.Rows.Count - 1
				row = dt.Rows(i)
				Dim biz As New ZipTrack.Business.Bookmark

				biz.BookmarkID = CInt(Utility.NullToZero(row("BookmarkID")))
				biz.ArchiveID = CInt(Utility.NullToZero(row("ArchiveID")))
				biz.Datestamp = Utility.NullToDate(row("Datestamp"))
				biz.Name = Utility.NullToString(row("Name"))
				biz.Notes = Utility.NullToString(row("Notes"))
				biz.WebUrl = Utility.NullToString(row("WebUrl"))
				
				list.Add(biz)
				i += 1
			Loop

			Return list

		End Function
		
		#End Region
		
		#Region "GetAllBookmarks"
		
		''' <summary>
		''' True marks this as the default Select method for data binding. The query has no WHERE
		''' clause, so every row is loaded.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, True)> _
		Public Shared Function GetAllBookmarks() As List(Of ZipTrack.Business.Bookmark)
		
			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks]")
				
			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Dim row As DataRow = Nothing

			Dim list As New List(Of ZipTrack.Business.Bookmark)
			Dim i As Int32 = 0

			Do Until i > dt.Rows.Count - 1
				row = dt.Rows(i)
				Dim biz As New ZipTrack.Business.Bookmark

				biz.BookmarkID = CInt(Utility.NullToZero(row("BookmarkID")))
				biz.ArchiveID = CInt(Utility.NullToZero(row("ArchiveID")))
				biz.Datestamp = Utility.NullToDate(row("Datestamp"))
				biz.Name = Utility.NullToString(row("Name"))
				biz.Notes = Utility.NullToString(row("Notes"))
				biz.WebUrl = Utility.NullToString(row("WebUrl"))
				
				list.Add(biz)
				i += 1
			Loop

			Return list

		End Function

		#End Region
		
		#Region "Insert"
		
		''' <summary>
		''' BookmarkID is not part of the column list, so its value comes from the database. The
		''' value returned is whatever DataHandler.Insert gives back, converted to Int32.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Insert, True)> _
		Public Shared Function Insert(ByVal biz As ZipTrack.Models.Bookmark) As Integer
		
			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("INSERT INTO [Bookmarks] ( ")
			sbSQL.Append("[ArchiveID], ")
			sbSQL.Append("[Datestamp], ")
			sbSQL.Append("[Name], ")
			sbSQL.Append("[Notes], ")
			sbSQL.Append("[WebUrl] ")
			sbSQL.Append(") VALUES ( ")
			' Every value is written as a quoted literal, including ArchiveID, and Datestamp uses
			' DateTime.ToString.
			sbSQL.Append("'" & biz.ArchiveID.ToString & "'")
			sbSQL.Append(", ")
			sbSQL.Append("'" & biz.Datestamp.ToString & "'")
			sbSQL.Append(", ")
			' Single quotes in text values are doubled, so a name such as O'Hara becomes 'O''Hara'
			' inside the literal. Name, Notes and WebUrl are dereferenced through ToString, so
			' each of them must be set before this method is called.
			sbSQL.Append("'" & biz.Name.ToString.Replace("'", "''") & "'")
			sbSQL.Append(", ")
			sbSQL.Append("'" & biz.Notes.ToString.Replace("'", "''") & "'")
			sbSQL.Append(", ")
			sbSQL.Append("'" & biz.WebUrl.ToString.Replace("'", "''") & "'")
			sbSQL.Append(")")
			
			Return CType(DataHandler.Insert(sbSQL.ToString, True), Int32)
			
		End Function
		
		#End Region
		
		#Region "Update"
		
		''' <summary>
		''' All five data columns are overwritten from biz for the row whose BookmarkID matches. The
		''' same quoting and quote-doubling rules as Insert apply.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Update, True)> _
		Public Shared Sub Update(ByVal biz As ZipTrack.Models.Bookmark)

			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("UPDATE [Bookmarks] ")
			sbSQL.Append(" SET ")
			sbSQL.Append(" [ArchiveID]='" & biz.ArchiveID.ToString & "', ")
			sbSQL.Append(" [Datestamp]='" & biz.Datestamp.ToString & "', ")
			sbSQL.Append(" [Name]='" & biz.Name.ToString.Replace("'", "''") & "', ")
			sbSQL.Append(" [Notes]='" & biz.Notes.ToString.Replace("'", "''") & "', ")
			sbSQL.Append(" [WebUrl]='" & biz.WebUrl.ToString.Replace("'", "''") & "' ")
			' The key is written unquoted, while the SET values are quoted.
			sbSQL.Append(" WHERE [BookmarkID]=" & biz.BookmarkID.ToString)
			
			DataHandler.Update(sbSQL.ToString)

		End Sub
		
		#End Region

		#Region "Delete"
		
		''' <summary>
		''' Deletes by key through DataHandler.Update, which executes the statement as a non-query.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, True)> _
		Public Shared Sub Delete(ByVal BookmarkID As Integer)
			
			Try
				
				Dim sbSQL As New StringBuilder
				
				sbSQL.Append("DELETE FROM [Bookmarks] WHERE ")
				sbSQL.Append(" [BookmarkID]=" & BookmarkID.ToString)
				
				DataHandler.Update(sbSQL.ToString)
				
			Catch ex As Exception
				' A bare Throw rethrows the exception, so the original exception and its stack
				' trace reach the caller.
				Throw
			End Try

		End Sub
		
		''' <summary>
		''' Like GetBookmarksWhere, WhereSQL must be a full condition. Every row that satisfies it
		''' is removed.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Delete, False)> _
		Public Shared Sub DeleteWhere(ByVal WhereSQL As String)

			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("DELETE FROM [Bookmarks] WHERE ")
			sbSQL.Append(WhereSQL)
				
			DataHandler.Update(sbSQL.ToString)

		End Sub

		#End Region

		#Region "Counters"
		
		''' <summary>
		''' Count loads every row and counts them in memory, rather than asking the database for a
		''' count.
		''' </summary>
		Public Shared Function Count() As Int32

			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks]")
				
			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Return dt.Rows.Count
			
		End Function
		
		''' <summary>
		''' Both bounds are inclusive and are formatted with DateTime.ToString. For example, with
		''' EndDate at midnight on the 31st, a row stamped at 10:00 that same day falls outside the
		''' range.
		''' </summary>
		Public Shared Function CountByDate(ByVal StartDate As DateTime, ByVal EndDate As DateTime) As Int32

			Dim sbSQL As New StringBuilder
				
			sbSQL.Append("SELECT * FROM [Bookmarks]")

			sbSQL.Append(" WHERE [DateStamp]>='")
			sbSQL.Append(StartDate.ToString & "'")
			sbSQL.Append(" AND [DateStamp]<='")
			sbSQL.Append(EndDate.ToString & "'")

			Dim dt As DataTable = DataHandler.GetDataTable(sbSQL.ToString)
			Return dt.Rows.Count

		End Function

		#End Region
		
		#Region "Custom Methods"

		''' <summary>
		''' This builds a condition such as "[ArchiveID]=3" for ArchiveID 3 and passes it to
		''' GetBookmarksWhere, so each matching row comes back as a Bookmark in the list.
		''' </summary>
		<DataObjectMethodAttribute(DataObjectMethodType.Select, False)> _
		Public Shared Function GetBookmarksByArchiveID(ByVal ArchiveID As Int32) As List(Of ZipTrack.Business.Bookmark)
		
			Dim sWhere As String = "[ArchiveID]=" & ArchiveID.ToString
			Return GetBookmarksWhere(sWhere)
				
		End Function
		
		#End Region
		
	End Class

End Namespace
