Imports System.ComponentModel
Imports ZipTrack.Business
Imports ZipTrack.Common
Imports ZipTrack.Managers

''' <summary>
''' The data layer's jobs through its managers and business objects, with the SQL handed by
''' DataHandler to the program's own host (joined by FrmMain's Load) and run on the database
''' stand-in. Each test makes its own website, so the tests share the database without meeting.
''' </summary>
Public Class DataLayerTests

    ''' <summary>
    ''' Whole seconds only, so the date survives being written as date text and read back equal.
    ''' </summary>
    Private Shared ReadOnly Stamp As New Date(2026, 3, 4, 5, 6, 7)

    ''' <summary>
    ''' xUnit makes a new instance for every test, so this runs before each test and ensures the
    ''' host window is up before any manager call.
    ''' </summary>
    Public Sub New()
        TestHost.Main()
    End Sub

    Private Shared Function NewWebsite() As Website
        ' The GUID keeps each test's website apart. The apostrophes in Password and UserName check
        ' that the generated SQL quotes text correctly.
        Dim site As New Website With {.Name = "Site " & Guid.NewGuid.ToString("N"), .Password = "p'w", .UserName = "O'Brien", .WebsiteUrl = "http://example.test/"}
        ' Insert returns the new key, which is written back so later asserts can compare keys.
        site.WebsiteID = WebsiteManager.Insert(site)
        Return site
    End Function

    Private Shared Function NewArchive(ByVal site As Website, ByVal name As String, ByVal stamp As Date) As Archive
        ' The apostrophe in Comment again exercises quoting; the FileUrl is only stored text.
        Dim a As New Archive With {.Name = name, .Comment = "it's zipped", .Datestamp = stamp, .Description = "d", .FileSize = 3, .FileUrl = "/tmp/" & name & ".zip", .WebsiteID = site.WebsiteID}
        a.ArchiveID = ArchiveManager.Insert(a)
        Return a
    End Function

    Private Shared Function NewBookmark(ByVal a As Archive, ByVal name As String, ByVal stamp As Date) As Bookmark
        Dim b As New Bookmark With {.ArchiveID = a.ArchiveID, .Datestamp = stamp, .Name = name, .Notes = "don't lose", .WebUrl = "http://example.test/" & name}
        b.BookmarkID = BookmarkManager.Insert(b)
        Return b
    End Function

    Private Shared Function NewDocument(ByVal a As Archive, ByVal name As String) As Document
        ' Content holds both double quotes and an apostrophe; FileDate is Stamp, so it compares
        ' exactly after the round trip.
        Dim d As New Document With {.ArchiveID = a.ArchiveID, .Comment = "c'", .Content = "Dim s = ""it's""", .ContentTypeID = 2, .FileDate = Stamp, .FileSize = 40, .LanguageID = 3, .Name = name, .Percentage = 55, .Version = 20}
        d.DocumentID = DocumentManager.Insert(d)
        Return d
    End Function

    ''' <summary>
    ''' Each record is compared as one object array (CObj makes the literal Object()), so a single
    ''' Assert.Equal covers every column and reports them all on failure.
    ''' </summary>
    Private Shared Sub AssertSameArchive(ByVal expected As Models.Archive, ByVal actual As Models.Archive)
        Assert.Equal({CObj(expected.ArchiveID), expected.Comment, expected.Datestamp, expected.Description, expected.FileSize, expected.FileUrl, expected.Name, expected.WebsiteID},
                     {CObj(actual.ArchiveID), actual.Comment, actual.Datestamp, actual.Description, actual.FileSize, actual.FileUrl, actual.Name, actual.WebsiteID})
    End Sub

    Private Shared Sub AssertSameDocument(ByVal expected As Models.Document, ByVal actual As Models.Document)
        Assert.Equal({CObj(expected.DocumentID), expected.ArchiveID, expected.Comment, expected.Content, expected.ContentTypeID, expected.FileDate, expected.FileSize, expected.LanguageID, expected.Name, expected.Percentage, expected.Version},
                     {CObj(actual.DocumentID), actual.ArchiveID, actual.Comment, actual.Content, actual.ContentTypeID, actual.FileDate, actual.FileSize, actual.LanguageID, actual.Name, actual.Percentage, actual.Version})
    End Sub

    <Fact>
    Public Sub RecordsComeBackWithEveryColumnInEachForm()
        Dim site As Website = NewWebsite()
        Dim a As Archive = NewArchive(site, "one", Stamp)
        Dim b As Bookmark = NewBookmark(a, "mark", Stamp)
        Dim d As Document = NewDocument(a, "Form1.vb")
        ' The filter text becomes, for example, "[ArchiveID]=42"; the Where, BindingList and Table
        ' calls below all take it.
        Dim byArchive As String = "[ArchiveID]=" & a.ArchiveID

        ' Every way of reading an archive — by key, by filter, as a binding list, from all rows,
        ' and through a typed row — must give back the same columns.
        AssertSameArchive(a, ArchiveManager.GetByPrimaryKey(a.ArchiveID))
        AssertSameArchive(a, ArchiveManager.GetArchivesWhere(byArchive).Single())
        AssertSameArchive(a, ArchiveManager.GetBindingList(byArchive).Single())
        AssertSameArchive(a, ArchiveManager.GetAllArchives().Single(Function(x) x.ArchiveID = a.ArchiveID))
        Dim row As Schema.ArchiveRow = ArchiveManager.GetArchiveTableWhere(byArchive).Rows.Cast(Of Schema.ArchiveRow)().Single()
        AssertSameArchive(a, New Archive(row))

        AssertSameDocument(d, DocumentManager.GetByPrimaryKey(d.DocumentID))
        AssertSameDocument(d, DocumentManager.GetDocumentsWhere(byArchive).Single())
        AssertSameDocument(d, DocumentManager.GetBindingList(byArchive).Single())
        AssertSameDocument(d, DocumentManager.GetAllDocuments().Single(Function(x) x.DocumentID = d.DocumentID))
        AssertSameDocument(d, New Document(DocumentManager.GetDocumentTableWhere(byArchive).Rows.Cast(Of Schema.DocumentRow)().Single()))

        ' The same five ways of reading are checked for the bookmark in one loop.
        For Each found As Bookmark In {BookmarkManager.GetByPrimaryKey(b.BookmarkID), BookmarkManager.GetBookmarksWhere(byArchive).Single(), BookmarkManager.GetBindingList(byArchive).Single(),
                                       BookmarkManager.GetAllBookmarks().Single(Function(x) x.BookmarkID = b.BookmarkID), New Bookmark(BookmarkManager.GetBookmarkTableWhere(byArchive).Rows.Cast(Of Schema.BookmarkRow)().Single())}
            Assert.Equal({CObj(b.BookmarkID), b.ArchiveID, b.Datestamp, b.Name, b.Notes, b.WebUrl}, {CObj(found.BookmarkID), found.ArchiveID, found.Datestamp, found.Name, found.Notes, found.WebUrl})
        Next

        Dim bySite As String = "[WebsiteID]=" & site.WebsiteID
        For Each found As Website In {WebsiteManager.GetByPrimaryKey(site.WebsiteID), WebsiteManager.GetWebsitesWhere(bySite).Single(), WebsiteManager.GetBindingList(bySite).Single(),
                                      WebsiteManager.GetAllWebsites().Single(Function(x) x.WebsiteID = site.WebsiteID), New Website(WebsiteManager.GetWebsiteTableWhere(bySite).Rows.Cast(Of Schema.WebsiteRow)().Single())}
            Assert.Equal({CObj(site.WebsiteID), site.Name, site.Password, site.UserName, site.WebsiteUrl}, {CObj(found.WebsiteID), found.Name, found.Password, found.UserName, found.WebsiteUrl})
        Next

        ' The typed tables find their rows by key, and the typed dataset reads its own XML back.
        Assert.Equal(a.ArchiveID, ArchiveManager.GetArchiveTableWhere(byArchive).FindByPrimaryKey(a.ArchiveID).ArchiveID)
        Assert.Equal(b.BookmarkID, BookmarkManager.GetBookmarkTableWhere(byArchive).FindByPrimaryKey(b.BookmarkID).BookmarkID)
        Assert.Equal(site.WebsiteID, WebsiteManager.GetWebsiteTableWhere(bySite).FindByPrimaryKey(site.WebsiteID).WebsiteID)
        Dim documents As Schema.DocumentTable = DocumentManager.GetDocumentTableWhere(byArchive)
        AssertSameDocument(d, New Document(documents.FindByPrimaryKey(d.DocumentID)))
        Dim data As New Schema.dbArchiveDataset
        ' ImportRow copies the row into the new dataset, because a DataRow belongs to only one
        ' table.
        data.DocumentTable.ImportRow(documents(0))
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(Schema.dbArchiveDataset))
        Dim xml As New IO.StringWriter
        serializer.Serialize(xml, data)
        ' The XML round trip must keep the quotes in Content and Comment as well as the exact
        ' FileDate.
        Dim back As Schema.dbArchiveDataset = CType(serializer.Deserialize(New IO.StringReader(xml.ToString())), Schema.dbArchiveDataset)
        AssertSameDocument(d, New Document(back.DocumentTable(0)))
    End Sub

    <Fact>
    Public Sub InsertReturnsTheNewKeyAndUpdateChangesEveryColumn()
        Dim site As Website = NewWebsite()
        Dim first As Archive = NewArchive(site, "first", Stamp)
        Dim second As Archive = NewArchive(site, "second", Stamp)
        ' Keys start above zero, and the test expects the next insert to take the next key.
        Assert.True(first.ArchiveID > 0)
        Assert.Equal(first.ArchiveID + 1, second.ArchiveID)

        Dim other As Website = NewWebsite()
        With first
            ' Every column changes, including quoted text and a move to another website.
            .Comment = "a 'quoted' comment" : .Datestamp = Stamp.AddDays(1) : .Description = "new" : .FileSize = 9
            .FileUrl = "/tmp/it's.zip" : .Name = "renamed" : .WebsiteID = other.WebsiteID
        End With
        ArchiveManager.Update(first)
        AssertSameArchive(first, ArchiveManager.GetByPrimaryKey(first.ArchiveID))
        ' The second archive must be untouched, which shows that Update reaches only the row with
        ' its own key.
        AssertSameArchive(second, ArchiveManager.GetByPrimaryKey(second.ArchiveID))

        Dim d As Document = NewDocument(first, "a.txt")
        With d
            .Comment = "x" : .Content = "'quoted' text" : .ContentTypeID = 3 : .FileDate = Stamp.AddHours(2) : .FileSize = 1
            ' The document also moves to the second archive, so ArchiveID is one of the columns
            ' updated.
            .LanguageID = 1 : .Name = "b.txt" : .Percentage = 100 : .Version = 10 : .ArchiveID = second.ArchiveID
        End With
        DocumentManager.Update(d)
        AssertSameDocument(d, DocumentManager.GetByPrimaryKey(d.DocumentID))

        Dim b As Bookmark = NewBookmark(first, "b", Stamp)
        b.Name = "it's" : b.Notes = "n" : b.WebUrl = "u" : b.Datestamp = Stamp.AddMinutes(1) : b.ArchiveID = second.ArchiveID
        BookmarkManager.Update(b)
        Dim found As Bookmark = BookmarkManager.GetByPrimaryKey(b.BookmarkID)
        Assert.Equal({CObj(b.ArchiveID), b.Datestamp, b.Name, b.Notes, b.WebUrl}, {CObj(found.ArchiveID), found.Datestamp, found.Name, found.Notes, found.WebUrl})

        ' An apostrophe in the new name checks quoting on update as well.
        site.Name = "O'Reilly" : site.Password = "x" : site.UserName = "y" : site.WebsiteUrl = "z"
        WebsiteManager.Update(site)
        Dim s As Website = WebsiteManager.GetByPrimaryKey(site.WebsiteID)
        Assert.Equal({site.Name, site.Password, site.UserName, site.WebsiteUrl}, {s.Name, s.Password, s.UserName, s.WebsiteUrl})
    End Sub

    <Fact>
    Public Sub DeleteAndDeleteWhereRemoveTheRows()
        Dim site As Website = NewWebsite()
        Dim a As Archive = NewArchive(site, "gone", Stamp)
        Dim kept As Archive = NewArchive(site, "kept", Stamp)
        Dim d1 As Document = NewDocument(a, "1.vb")
        NewDocument(a, "2.vb")
        Dim b1 As Bookmark = NewBookmark(a, "1", Stamp)
        NewBookmark(a, "2", Stamp)

        ' Delete removes only the given key; DeleteWhere then removes every row that matches the
        ' filter.
        DocumentManager.Delete(d1.DocumentID)
        Assert.Equal({"2.vb"}, DocumentManager.GetDocumentsByArchiveID(a.ArchiveID).Select(Function(x) x.Name))
        DocumentManager.DeleteWhere("[ArchiveID]=" & a.ArchiveID)
        Assert.Empty(DocumentManager.GetDocumentsByArchiveID(a.ArchiveID))

        BookmarkManager.Delete(b1.BookmarkID)
        Assert.Single(BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID))
        BookmarkManager.DeleteWhere("[ArchiveID]=" & a.ArchiveID)
        Assert.Empty(BookmarkManager.GetBookmarksByArchiveID(a.ArchiveID))

        ArchiveManager.Delete(a.ArchiveID)
        Assert.Equal({kept.ArchiveID}, ArchiveManager.GetArchivesByWebsiteID(site.WebsiteID).Select(Function(x) x.ArchiveID))
        ArchiveManager.DeleteWhere("[WebsiteID]=" & site.WebsiteID)
        Assert.Empty(ArchiveManager.GetArchivesByWebsiteID(site.WebsiteID))

        ' A failing delete reaches the caller.
        Dim tester As Threading.Thread = Threading.Thread.CurrentThread
        ' The handler throws only on the test thread, so the window's own requests from the UI
        ' thread still succeed while it is attached.
        Dim fail As DataRequestEventHandler = Sub(ByRef e As DataRequestEventArgs) If Threading.Thread.CurrentThread Is tester Then Throw New InvalidOperationException("database unavailable")
        AddHandler DataHandler.RequestUpdate, fail
        Try
            ' Each manager's Delete goes through RequestUpdate, and the handler's exception
            ' reaches the caller unchanged.
            Assert.Throws(Of InvalidOperationException)(Sub() DocumentManager.Delete(1))
            Assert.Throws(Of InvalidOperationException)(Sub() BookmarkManager.Delete(1))
            Assert.Throws(Of InvalidOperationException)(Sub() ArchiveManager.Delete(1))
            Assert.Throws(Of InvalidOperationException)(Sub() WebsiteManager.Delete(1))
        Finally
            ' RequestUpdate is a shared event, so the handler is removed even when an assert
            ' fails; later tests would fail otherwise.
            RemoveHandler DataHandler.RequestUpdate, fail
        End Try

        Dim other As Website = NewWebsite()
        WebsiteManager.Delete(site.WebsiteID)
        WebsiteManager.DeleteWhere("[WebsiteID]=" & other.WebsiteID)
        ' One IN filter checks that the sites removed by Delete and by DeleteWhere are both gone.
        Assert.Empty(WebsiteManager.GetWebsitesWhere("[WebsiteID] IN (" & site.WebsiteID & "," & other.WebsiteID & ")"))
    End Sub

    <Fact>
    Public Sub CountAndCountByDateCountRowsDatedInTheRange()
        ' The database is shared, so counts are taken first and the asserts compare the
        ' differences.
        Dim websites As Integer = WebsiteManager.Count()
        Dim site As Website = NewWebsite()
        Dim archives As Integer = ArchiveManager.Count()
        Dim bookmarks As Integer = BookmarkManager.Count()
        Dim documents As Integer = DocumentManager.Count()
        ' Two dates whose text orders the other way round (12/... before 9/...).
        Dim a As Archive = NewArchive(site, "sept", New Date(1999, 9, 1, 10, 0, 0))
        NewArchive(site, "dec", New Date(1999, 12, 1, 10, 0, 0))
        NewBookmark(a, "sept", New Date(1999, 9, 1, 10, 0, 0))
        NewBookmark(a, "dec", New Date(1999, 12, 1, 10, 0, 0))
        NewDocument(a, "x.vb")

        Assert.Equal(archives + 2, ArchiveManager.Count())
        Assert.Equal(bookmarks + 2, BookmarkManager.Count())
        Assert.Equal(websites + 1, WebsiteManager.Count())
        Assert.Equal(documents + 1, DocumentManager.Count())
        ' The range from Aug 1 to Oct 1, 1999 holds only the September archive; comparing the
        ' dates as text would order them otherwise.
        Assert.Equal(1, ArchiveManager.CountByDate(New Date(1999, 8, 1), New Date(1999, 10, 1)))
        ' With the exact times as bounds, both archives count, so both ends of the range are
        ' inclusive.
        Assert.Equal(2, ArchiveManager.CountByDate(New Date(1999, 9, 1, 10, 0, 0), New Date(1999, 12, 1, 10, 0, 0)))
        ' The range from Nov 30, 1999 to Jan 1, 2000 holds only the December bookmark.
        Assert.Equal(1, BookmarkManager.CountByDate(New Date(1999, 11, 30), New Date(2000, 1, 1)))
    End Sub

    <Fact>
    Public Sub RelationsGiveTheRelatedRowsInOrderAndBulkChangesReachTheDatabase()
        Dim site As Website = NewWebsite()
        ' "b" is inserted first but dated one day earlier, so key order, name order and date order
        ' can be told apart.
        Dim b As Archive = NewArchive(site, "b", Stamp.AddDays(-1))
        Dim a As Archive = NewArchive(site, "a", Stamp)
        NewDocument(b, "z.vb")
        NewDocument(b, "y.vb")
        NewBookmark(b, "later", Stamp.AddDays(1))
        NewBookmark(b, "earlier", Stamp)

        Dim loaded As Website = WebsiteManager.GetByPrimaryKey(site.WebsiteID)
        ' Archives come in key order: b, then a.
        Assert.Equal({b.ArchiveID, a.ArchiveID}, loaded.Archives.Select(Function(x) x.ArchiveID))
        Assert.Equal({"a", "b"}, loaded.OrderArchivesBy("[Name]", "ASC").Select(Function(x) x.Name))
        ' The direction is accepted in lower case; descending by Datestamp puts a (Stamp) before b
        ' (one day earlier).
        Assert.Equal({"a", "b"}, loaded.OrderArchivesBy("[Datestamp]", "desc").Select(Function(x) x.Name))
        Assert.Equal({b.ArchiveID, a.ArchiveID}, WebsiteManager.GetArchives(loaded).Select(Function(x) x.ArchiveID))

        Dim archive As Archive = ArchiveManager.GetByPrimaryKey(b.ArchiveID)
        Assert.Equal(site.Name, archive.Website.Name)
        ' Documents come in insertion order. OrderDocumentsBy takes a column without brackets and
        ' an empty direction, and gives ascending order.
        Assert.Equal({"z.vb", "y.vb"}, archive.Documents.Select(Function(x) x.Name))
        Assert.Equal({"y.vb", "z.vb"}, archive.OrderDocumentsBy("Name", "").Select(Function(x) x.Name))
        Assert.Equal({"earlier", "later"}, archive.OrderBookmarksBy("[Datestamp]", "ASC").Select(Function(x) x.Name))
        ' Bookmarks likewise come in key order: "later" was inserted first.
        Assert.Equal({"later", "earlier"}, archive.Bookmarks.Select(Function(x) x.Name))
        Assert.Equal(2, ArchiveManager.GetBookmarks(archive).Count)
        Assert.Equal(2, ArchiveManager.GetDocuments(archive).Count)
        ' Each child leads back to its parent archive.
        Assert.Equal(b.ArchiveID, archive.Bookmarks(0).Archive.ArchiveID)
        Assert.Equal(b.ArchiveID, archive.Documents(0).Archive.ArchiveID)

        ' The edits are made on the list that archive.Documents returns; UpdateAllDocuments must
        ' write them to the database.
        archive.Documents.ForEach(Sub(x) x.Comment = "bulk")
        archive.UpdateAllDocuments()
        Assert.All(DocumentManager.GetDocumentsByArchiveID(b.ArchiveID), Sub(x) Assert.Equal("bulk", x.Comment))
        archive.Bookmarks.ForEach(Sub(x) x.Notes = "bulk")
        archive.UpdateAllBookmarks()
        Assert.All(BookmarkManager.GetBookmarksByArchiveID(b.ArchiveID), Sub(x) Assert.Equal("bulk", x.Notes))

        ' Both removals delete the rows themselves, not just the in-memory lists.
        archive.RemoveAllBookmarks()
        archive.RemoveAllDocuments()
        Assert.Empty(BookmarkManager.GetBookmarksByArchiveID(b.ArchiveID))
        Assert.Empty(DocumentManager.GetDocumentsByArchiveID(b.ArchiveID))

        loaded.Archives.ForEach(Sub(x) x.Description = "bulk")
        loaded.UpdateAllArchives()
        Assert.All(ArchiveManager.GetArchivesByWebsiteID(site.WebsiteID), Sub(x) Assert.Equal("bulk", x.Description))
        ' RemoveAllArchives clears the website's archives from the database.
        loaded.RemoveAllArchives()
        Assert.Empty(ArchiveManager.GetArchivesByWebsiteID(site.WebsiteID))
    End Sub

    <Fact>
    Public Sub EventArgsGiveDomainTextAndRowFilter()
        Dim a As Archive = NewArchive(NewWebsite(), "filtered", Stamp)
        Dim byId As New ZipTrack.EventArgs.ArchiveEventArgs(a.ArchiveID)
        ' A positive id filters on that key, and the archive is loaded from it.
        Assert.Equal("[ArchiveID]=" & a.ArchiveID, byId.Filter)
        Assert.Equal("filtered", byId.Archive.Name)
        Assert.Equal({CObj(Domains.Archives), Titles.Archive}, {CObj(byId.Domain), byId.Text})
        ' Id 0 gives the filter "[ArchiveID]>0", which matches every row; a Nothing document does
        ' the same at 1126.
        Assert.Equal("[ArchiveID]>0", New ZipTrack.EventArgs.ArchiveEventArgs(0).Filter)
        Assert.Equal("[BookmarkID]=7", New ZipTrack.EventArgs.BookmarkEventArgs(New Bookmark With {.BookmarkID = 7}).Filter)
        Assert.Equal("[DocumentID]>0", New ZipTrack.EventArgs.DocumentEventArgs(CType(Nothing, Document)).Filter)
        ' WebsiteEventArgs with no argument matches every website, and its Text is the literal
        ' "Website".
        Assert.Equal({CObj("[WebsiteID]>0"), Domains.Websites, "Website"}, {CObj(New ZipTrack.EventArgs.WebsiteEventArgs().Filter), New ZipTrack.EventArgs.WebsiteEventArgs().Domain, New ZipTrack.EventArgs.WebsiteEventArgs().Text})

        Dim empty As New EmptyEventArgs(New Document)
        ' Built from a model, EmptyEventArgs takes the domain from the model's type, matches every
        ' row and has the text "Empty Object".
        Assert.Equal({CObj(Domains.Documents), "[DocumentID]>0", "Empty Object"}, {CObj(empty.Domain), empty.Filter, empty.Text})
        ' Built from a domain, it creates an empty model of that domain's type.
        Assert.IsType(Of Bookmark)(New EmptyEventArgs(Domains.Bookmarks).Model)
        ' A Nothing model gives Domains.None, and Domains.None gives an empty filter.
        Assert.Equal({CObj(Domains.None), ""}, {CObj(New EmptyEventArgs(CType(Nothing, Model)).Domain), New EmptyEventArgs(Domains.None).Filter})
    End Sub

    <Fact>
    Public Sub SortableBindingListSortsByAnyPropertyBothWays()
        Dim list As New SortableBindingList(Of Archive)
        For Each n As String In {"b", "c", "a"}
            ' FileSize = Asc(n) makes a, b and c 97, 98 and 99, so descending by FileSize gives c,
            ' b, a.
            list.Add(New Archive With {.Name = n, .FileSize = Asc(n)})
        Next
        Dim sortable As IBindingList = list
        Assert.True(sortable.SupportsSorting)
        sortable.ApplySort(TypeDescriptor.GetProperties(GetType(Archive))("Name"), ListSortDirection.Ascending)
        Assert.True(sortable.IsSorted)
        Assert.Equal({"a", "b", "c"}, list.Select(Function(x) x.Name))
        sortable.ApplySort(TypeDescriptor.GetProperties(GetType(Archive))("FileSize"), ListSortDirection.Descending)
        Assert.Equal({"c", "b", "a"}, list.Select(Function(x) x.Name))
        ' RemoveSort clears IsSorted but keeps the current order c, b, a, which the assert at 1160
        ' depends on.
        sortable.RemoveSort()
        Assert.False(sortable.IsSorted)

        Dim items As New List(Of Archive)(list)
        ' PropertyComparer also sorts a plain List by name.
        items.Sort(New PropertyComparer(Of Archive)("Name", ListSortDirection.Ascending))
        Assert.Equal({"a", "b", "c"}, items.Select(Function(x) x.Name))

        ' A bound control hears of the new order, and an unset value sorts first.
        Dim resets As Integer = 0
        AddHandler list.ListChanged, Sub(sender, e) If e.ListChangedType = ListChangedType.Reset Then resets += 1
        ' After the descending sort, list(1) is "b", so clearing it gives Nothing, a, c once
        ' sorted.
        list(1).Name = Nothing
        sortable.ApplySort(TypeDescriptor.GetProperties(GetType(Archive))("Name"), ListSortDirection.Ascending)
        Assert.Equal({Nothing, "a", "c"}, list.Select(Function(x) x.Name))
        ' Exactly one Reset is raised, by the sort; changing Name raised none.
        Assert.Equal(1, resets)
    End Sub

    <Fact>
    Public Sub EachRequestIsRaisedAsItsEventAndTheHostAnswers()
        ' Requests of this thread only: the window's grids ask for rows while they paint.
        Dim raised As New List(Of String)
        Dim tester As Threading.Thread = Threading.Thread.CurrentThread
        ' Each handler records its name only on the test thread and leaves the request for the
        ' host to answer.
        Dim record As Func(Of String, DataRequestEventHandler) = Function(name) Sub(ByRef e As DataRequestEventArgs) If Threading.Thread.CurrentThread Is tester Then raised.Add(name)
        Dim onUpdate As DataRequestEventHandler = record("update")
        Dim onInsert As DataRequestEventHandler = record("insert")
        Dim onDataset As DataRequestEventHandler = record("dataset")
        Dim onRow As DataRequestEventHandler = record("row")
        Dim onScalar As DataRequestEventHandler = record("scalar")
        AddHandler DataHandler.RequestUpdate, onUpdate
        AddHandler DataHandler.RequestInsert, onInsert
        AddHandler DataHandler.RequestDataset, onDataset
        AddHandler DataHandler.RequestDataRow, onRow
        AddHandler DataHandler.RequestScalar, onScalar
        Try
            ' The returned key of the new row is used by every later call in this block.
            Dim id As Long = DataHandler.Insert("INSERT INTO [Websites] ([Name]) VALUES ('Raised')", True)
            Assert.True(id > 0)
            Assert.Equal(1, DataHandler.Update("UPDATE [Websites] SET [UserName]='u' WHERE [WebsiteID]=" & id))
            Assert.Equal("u", DataHandler.GetDataRow("SELECT * FROM [Websites] WHERE [WebsiteID]=" & id)("UserName"))
            Assert.Equal(1L, CLng(DataHandler.GetScalar("SELECT COUNT(*) FROM [Websites] WHERE [Name]='Raised'")))
            Assert.Equal("Raised", DataHandler.GetDataTable("SELECT [Name] FROM [Websites] WHERE [WebsiteID]=" & id).Rows(0)(0))
            ' Each call raises its own event, in call order; GetDataTable raises RequestDataset.
            Assert.Equal({"insert", "update", "row", "scalar", "dataset"}, raised)
        Finally
            RemoveHandler DataHandler.RequestUpdate, onUpdate
            RemoveHandler DataHandler.RequestInsert, onInsert
            RemoveHandler DataHandler.RequestDataset, onDataset
            RemoveHandler DataHandler.RequestDataRow, onRow
            RemoveHandler DataHandler.RequestScalar, onScalar
        End Try
    End Sub

    <Fact>
    Public Sub CancelledOrUnansweredRequestsAndMissingKeys()
        ' Once cancelled, Update and Insert give -1, and GetDataSet and GetScalar give Nothing.
        Dim cancel As DataRequestEventHandler = Sub(ByRef e As DataRequestEventArgs) e.Cancel = True
        AddHandler DataHandler.RequestUpdate, cancel
        AddHandler DataHandler.RequestInsert, cancel
        AddHandler DataHandler.RequestDataset, cancel
        AddHandler DataHandler.RequestScalar, cancel
        Try
            Assert.Equal(-1, DataHandler.Update("SELECT 1"))
            Assert.Equal(-1L, DataHandler.Insert("SELECT 1", True))
            Assert.Null(DataHandler.GetDataSet("SELECT 1"))
            Assert.Null(DataHandler.GetScalar("SELECT 1"))
        Finally
            RemoveHandler DataHandler.RequestUpdate, cancel
            RemoveHandler DataHandler.RequestInsert, cancel
            RemoveHandler DataHandler.RequestDataset, cancel
            RemoveHandler DataHandler.RequestScalar, cancel
        End Try

        ' A handler that replaces the request leaves it unanswered.
        Dim unanswer As DataRequestEventHandler = Sub(ByRef e As DataRequestEventArgs) e = New DataRequestEventArgs(e.Request)
        ' The handler replaces the request's args through ByRef, so the caller gets args with no
        ' answer.
        AddHandler DataHandler.RequestDataset, unanswer
        AddHandler DataHandler.RequestUpdate, unanswer
        Try
            Assert.Null(DataHandler.GetDataSet("SELECT 1"))
            ' GetDataSet gives Nothing here, so GetDataTable ends in a NullReferenceException.
            Assert.Throws(Of NullReferenceException)(Sub() DataHandler.GetDataTable("SELECT 1"))
            ' An unanswered update gives 0, unlike a cancelled one, which gives -1.
            Assert.Equal(0, DataHandler.Update("SELECT 1"))
        Finally
            RemoveHandler DataHandler.RequestDataset, unanswer
            RemoveHandler DataHandler.RequestUpdate, unanswer
        End Try

        ' A missing key finds nothing.
        Assert.Null(ArchiveManager.GetByPrimaryKey(Integer.MaxValue))
        ' No row has key Integer.MaxValue, so each lookup returns Nothing, and so does
        ' DocumentEventArgs.Document.
        Assert.Null(BookmarkManager.GetByPrimaryKey(Integer.MaxValue))
        Assert.Null(WebsiteManager.GetByPrimaryKey(Integer.MaxValue))
        Assert.Null(New ZipTrack.EventArgs.DocumentEventArgs(Integer.MaxValue).Document)
    End Sub

End Class
