Imports System.Text
Imports System.ComponentModel

Namespace Managers

    ''' <summary>
    ''' Shared-only data access for the [Websites] table. Every query is built as SQL text with a
    ''' StringBuilder and passed to ZipTrack.Common.DataHandler. Each read copies the returned
    ''' DataTable rows, field by field, into new objects. The DataObjectMethod attributes tell a
    ''' designer data source which method handles select, insert, update and delete. GetAllWebsites,
    ''' Insert, Update and Delete are flagged as the defaults.
    ''' </summary>
    Public NotInheritable Class WebsiteManager

        ''' <summary>
        ''' The private constructor blocks instantiation; every member is Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' The Int32 key is appended through ToString, so the statement holds only digits and an
        ''' optional minus sign. For example, 42 gives "SELECT * FROM [Websites] WHERE
        ''' [WebsiteID]=42".
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetByPrimaryKey(ByVal WebsiteID As Int32) As Business.Website
            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Websites] WHERE ")
            sql.Append(" [WebsiteID]=" + WebsiteID.ToString)
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)
            Dim row As DataRow = Nothing
            ' No match returns Nothing rather than an empty Website, so callers must test for
            ' Nothing. If several rows match, only Rows(0) is used.
            If dt.Rows.Count = 0 Then Return Nothing
            row = dt.Rows(0)
            ' Columns are read by name, so a result lacking WebsiteID, Name, Password, UserName or
            ' WebsiteUrl makes row.Item throw an ArgumentException.
            Dim entity As New Business.Website


            '/*
            '    WebsiteID
            '*/
            entity.WebsiteID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("WebsiteID")))

            '/*
            '    Name
            '*/
            entity.Name = ZipTrack.Common.Utility.NullToString(row.Item("Name"))

            '/*
            '    Password
            '*/
            entity.Password = ZipTrack.Common.Utility.NullToString(row.Item("Password"))

            '/*
            '    UserName
            '*/
            entity.UserName = ZipTrack.Common.Utility.NullToString(row.Item("UserName"))

            '/*
            '    WebsiteUrl
            '*/
            entity.WebsiteUrl = ZipTrack.Common.Utility.NullToString(row.Item("WebsiteUrl"))


            Return entity
        End Function

        ''' <summary>
        ''' WhereSQL is appended verbatim after "WHERE ", so it must be a complete condition in the
        ''' database's syntax, such as "[Name]='Main'". An empty string leaves the statement ending
        ''' in WHERE with no condition.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetWebsitesWhere(ByVal WhereSQL As String) As List(Of Business.Website)
            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Websites] WHERE ")
            sql.Append(WhereSQL)
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)
            Dim row As DataRow = Nothing
            Dim entities As New List(Of Business.Website)
            ' One Business.Website is built per row, in result order. With zero rows the loop body
            ' never runs, and an empty list is returned, not Nothing.
            For i As Int32 = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                Dim entity As New Business.Website()

                '/*
                '                        WebsiteID
                '                    */
                entity.WebsiteID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("WebsiteID")))

                '/*
                '                        Name
                '                    */
                entity.Name = ZipTrack.Common.Utility.NullToString(row.Item("Name"))

                '/*
                '                        Password
                '                    */
                entity.Password = ZipTrack.Common.Utility.NullToString(row.Item("Password"))

                '/*
                '                        UserName
                '                    */
                entity.UserName = ZipTrack.Common.Utility.NullToString(row.Item("UserName"))

                '/*
                '                        WebsiteUrl
                '                    */
                entity.WebsiteUrl = ZipTrack.Common.Utility.NullToString(row.Item("WebsiteUrl"))


                entities.Add(entity)
            Next
            Return entities
        End Function

        ''' <summary>
        ''' This uses the same filter text as GetWebsitesWhere but returns the rows as a typed
        ''' Schema.WebsiteTable instead of a list.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetWebsiteTableWhere(ByVal WhereSQL As String) As Schema.WebsiteTable
            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Websites] WHERE ")
            sql.Append(WhereSQL)
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)
            Dim row As DataRow = Nothing
            Dim table As New Schema.WebsiteTable
            Dim entity As Schema.WebsiteRow = Nothing
            For i As Int32 = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                ' NewWebsiteRow gives a row shaped by the table's schema that is not yet in the
                ' table. It joins the table only when AddWebsiteRow runs at the end of the
                ' iteration.
                entity = table.NewWebsiteRow()

                '/*
                '                        WebsiteID
                '                    */
                entity.WebsiteID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("WebsiteID")))

                '/*
                '                        Name
                '                    */
                entity.Name = ZipTrack.Common.Utility.NullToString(row.Item("Name"))

                '/*
                '                        Password
                '                    */
                entity.Password = ZipTrack.Common.Utility.NullToString(row.Item("Password"))

                '/*
                '                        UserName
                '                    */
                entity.UserName = ZipTrack.Common.Utility.NullToString(row.Item("UserName"))

                '/*
                '                        WebsiteUrl
                '                    */
                entity.WebsiteUrl = ZipTrack.Common.Utility.NullToString(row.Item("WebsiteUrl"))

                ' The row is added only after all five columns are set, so the table never holds a
                ' half-filled row from this loop.
                table.AddWebsiteRow(entity)

            Next
            Return table
        End Function

        ''' <summary>
        ''' The filter works as in GetWebsitesWhere, but results go into Common.SortableBindingList,
        ''' which is returned through its BindingList(Of Business.Website) base type.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetBindingList(ByVal WhereSQL As String) As BindingList(Of Business.Website)
            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Websites] WHERE ")
            sql.Append(WhereSQL)
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)
            Dim row As DataRow = Nothing
            Dim entities As New Common.SortableBindingList(Of Business.Website)
            For i As Int32 = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                Dim entity As New Business.Website()

                '/*
                '                        WebsiteID
                '                    */
                entity.WebsiteID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("WebsiteID")))

                '/*
                '                        Name
                '                    */
                entity.Name = ZipTrack.Common.Utility.NullToString(row.Item("Name"))

                '/*
                '                        Password
                '                    */
                entity.Password = ZipTrack.Common.Utility.NullToString(row.Item("Password"))

                '/*
                '                        UserName
                '                    */
                entity.UserName = ZipTrack.Common.Utility.NullToString(row.Item("UserName"))

                '/*
                '                        WebsiteUrl
                '                    */
                entity.WebsiteUrl = ZipTrack.Common.Utility.NullToString(row.Item("WebsiteUrl"))


                entities.Add(entity)
            Next
            Return entities
        End Function
        ''' <summary>
        ''' This is the only Select method marked as the default. The query has no WHERE, so every
        ''' row is read, and an empty table yields an empty list.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, True)> _
        Public Shared Function GetAllWebsites() As List(Of Business.Website)
            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Websites]")
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)
            Dim row As DataRow = Nothing
            Dim entities As New List(Of Business.Website)
            For i As Int32 = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)

                Dim entity As New Business.Website()

                '/*
                '                        WebsiteID
                '                    */
                entity.WebsiteID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("WebsiteID")))

                '/*
                '                        Name
                '                    */
                entity.Name = ZipTrack.Common.Utility.NullToString(row.Item("Name"))

                '/*
                '                        Password
                '                    */
                entity.Password = ZipTrack.Common.Utility.NullToString(row.Item("Password"))

                '/*
                '                        UserName
                '                    */
                entity.UserName = ZipTrack.Common.Utility.NullToString(row.Item("UserName"))

                '/*
                '                        WebsiteUrl
                '                    */
                entity.WebsiteUrl = ZipTrack.Common.Utility.NullToString(row.Item("WebsiteUrl"))


                entities.Add(entity)
            Next
            Return entities
        End Function

        ''' <summary>
        ''' WebsiteID is left out of the column list, so biz.WebsiteID is never sent. Each string is
        ''' wrapped in single quotes with embedded quotes doubled, so it's becomes 'it''s'. If a
        ''' property is Nothing, its ToString call throws a NullReferenceException before any SQL
        ''' runs.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Insert, True)> _
        Public Shared Function Insert(ByVal biz As ZipTrack.Models.Website) As Integer
            Dim sql As New StringBuilder
            sql.Append("INSERT INTO [Websites] ( ")
            sql.Append("[Name], ")
            sql.Append("[Password], ")
            sql.Append("[UserName], ")
            sql.Append("[WebsiteUrl] ")
            sql.Append(") VALUES ( ")
            sql.Append("'" + biz.Name.ToString().Replace("'", "''") + "'")
            sql.Append(", ")
            sql.Append("'" + biz.Password.ToString().Replace("'", "''") + "'")
            sql.Append(", ")
            sql.Append("'" + biz.UserName.ToString().Replace("'", "''") + "'")
            sql.Append(", ")
            sql.Append("'" + biz.WebsiteUrl.ToString().Replace("'", "''") + "'")
            sql.Append(")")
            ' DataHandler.Insert receives the statement and True, and its result is converted to
            ' Integer with CType.
            Return CType(ZipTrack.Common.DataHandler.Insert(sql.ToString, True), Integer)
        End Function

        ''' <summary>
        ''' All four text columns are overwritten from biz whether or not they changed, using the
        ''' same quote doubling as Insert.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Update, True)> _
        Public Shared Sub Update(ByVal biz As ZipTrack.Models.Website)
            Dim sql As New StringBuilder
            sql.Append("UPDATE [Websites] ")
            sql.Append(" SET ")
            sql.Append(" [Name]='" + biz.Name.ToString().Replace("'", "''") + "', ")
            sql.Append(" [Password]='" + biz.Password.ToString().Replace("'", "''") + "', ")
            sql.Append(" [UserName]='" + biz.UserName.ToString().Replace("'", "''") + "', ")
            sql.Append(" [WebsiteUrl]='" + biz.WebsiteUrl.ToString().Replace("'", "''") + "' ")
            ' Only the row whose key equals biz.WebsiteID is matched, and the key itself is never
            ' changed. If no row has that key, the statement affects nothing.
            sql.Append(" WHERE [WebsiteID]=" + biz.WebsiteID.ToString)
            ZipTrack.Common.DataHandler.Update(sql.ToString)
        End Sub

        <DataObjectMethod(DataObjectMethodType.Delete, True)> _
        Public Shared Sub Delete(ByVal WebsiteID As Int32)
            ' The Catch block rethrows with a bare Throw, so any failure from DataHandler.Update
            ' reaches the caller with its original stack trace.
            Try
                Dim sql As New StringBuilder
                sql.Append("DELETE FROM [Websites] WHERE ")
                sql.Append(" [WebsiteID]=" + WebsiteID.ToString)
                ZipTrack.Common.DataHandler.Update(sql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' WhereSQL is appended verbatim, as in the select methods. A condition that every row
        ''' satisfies deletes the whole table.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Delete, False)> _
        Public Shared Sub DeleteWhere(ByVal WhereSQL As String)
            Dim sql As New StringBuilder
            sql.Append("DELETE FROM [Websites] WHERE ")
            sql.Append(WhereSQL)
            ZipTrack.Common.DataHandler.Update(sql.ToString)
        End Sub

        ''' <summary>
        ''' Only biz.WebsiteID is read from the argument. Each [Archives] row is unpacked into
        ''' locals and passed positionally to the eight-argument Business.Archive constructor, so
        ''' this argument order must match that constructor's parameter order.
        ''' </summary>
        <DataObjectMethod(DataObjectMethodType.Select, False)> _
        Public Shared Function GetArchives(ByVal biz As ZipTrack.Business.Website) As List(Of ZipTrack.Business.Archive)

            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Archives] ")
            sql.Append(" WHERE ")
            sql.Append(" [Archives].[WebsiteID]=" + biz.WebsiteID.ToString)
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)

            Dim entities As New List(Of ZipTrack.Business.Archive)

            ' The locals are reused across iterations. Every one is reassigned from the current
            ' row before the constructor call, so no value carries over from the previous row.
            Dim ArchiveID As Int32
            Dim Comment As String
            Dim Datestamp As DateTime
            Dim Description As String
            Dim FileSize As Int32
            Dim FileUrl As String
            Dim Name As String
            Dim WebsiteID As Int32

            Dim row As DataRow = Nothing
            For i As Int32 = 0 To dt.Rows.Count - 1
                row = dt.Rows(i)
                ArchiveID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("ArchiveID")))
                Comment = ZipTrack.Common.Utility.NullToString(row.Item("Comment"))
                Datestamp = ZipTrack.Common.Utility.NullToDate(row.Item("Datestamp"))
                Description = ZipTrack.Common.Utility.NullToString(row.Item("Description"))
                FileSize = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("FileSize")))
                FileUrl = ZipTrack.Common.Utility.NullToString(row.Item("FileUrl"))
                Name = ZipTrack.Common.Utility.NullToString(row.Item("Name"))
                WebsiteID = CInt(ZipTrack.Common.Utility.NullToZero(row.Item("WebsiteID")))

                entities.Add(New ZipTrack.Business.Archive(ArchiveID, Comment, Datestamp, Description, FileSize, FileUrl, Name, WebsiteID))
            Next
            Return entities
        End Function

        ''' <summary>
        ''' Every row of [Websites] is fetched and the DataTable's row count is returned. An empty
        ''' table gives 0.
        ''' </summary>
        Public Shared Function Count() As Integer
            Dim sql As New StringBuilder
            sql.Append("SELECT * FROM [Websites]")
            Dim dt As DataTable = ZipTrack.Common.DataHandler.GetDataTable(sql.ToString)
            Return dt.Rows.Count
        End Function
    End Class

End Namespace
