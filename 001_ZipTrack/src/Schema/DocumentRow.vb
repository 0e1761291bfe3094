Namespace Schema
    ''' <summary>
    ''' Typed row for documents whose column objects come from DocumentTable. Every getter casts
    ''' directly, so a DBNull field throws InvalidCastException. Test the matching Is...ColumnNull
    ''' function before reading.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Class DocumentRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Set once in the constructor and never reassigned, so every property and null helper
        ''' reaches its column objects through this one typed reference instead of looking columns
        ''' up by name.
        ''' </summary>
        Private m_DocumentTable As DocumentTable

        ''' <summary>
        ''' Friend keeps construction inside the assembly, and the DataRowBuilder is supplied by the
        ''' owning DataTable when it creates a row, so callers get instances through the table
        ''' rather than with New.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            ' The base constructor binds the row to its table, which the following cast then reads
            ' through Me.Table.
            MyBase.New(rb)
            ' Holds only when the row was built by a DocumentTable, and any other owner makes this
            ' cast throw.
            m_DocumentTable = CType(Me.Table, DocumentTable)

        End Sub


        Public Property DocumentID() As Integer
            Get
                ' CType from Object does a Visual Basic runtime conversion, so an Int32 stored in
                ' the column comes back unchanged, while DBNull.Value fails with
                ' InvalidCastException instead of yielding 0.
                Return CType(Me(Me.m_DocumentTable.DocumentIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                ' Writing through the DataRow indexer lets the column check the value against its
                ' type and constraints, raises the table's ColumnChanging and ColumnChanged
                ' events, and moves an Unchanged row to Modified.
                Me(Me.m_DocumentTable.DocumentIDColumn) = value
            End Set
        End Property

        Public Property ArchiveID() As Integer
            Get
                ' Only the number is held, and no lookup into any other table happens here.
                Return CType(Me(Me.m_DocumentTable.ArchiveIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_DocumentTable.ArchiveIDColumn) = value
            End Set
        End Property

        Public Property Comment() As String
            Get
                ' A DBNull field fails here with InvalidCastException rather than returning
                ' Nothing or an empty String.
                Return CType(Me(Me.m_DocumentTable.CommentColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_DocumentTable.CommentColumn) = value
            End Set
        End Property


        ''' <summary>
        ''' Content is kept in memory as one String alongside the rest of the row.
        ''' </summary>
        Public Property Content() As String
            Get
                Return CType(Me(Me.m_DocumentTable.ContentColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_DocumentTable.ContentColumn) = value
            End Set
        End Property

        Public Property ContentTypeID() As Integer
            Get
                Return CType(Me(Me.m_DocumentTable.ContentTypeIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_DocumentTable.ContentTypeIDColumn) = value
            End Set
        End Property

        Public Property FileDate() As Date
            Get
                ' The stored Date is returned as it is, and this getter makes no time zone or Kind
                ' conversion.
                Return CType(Me(Me.m_DocumentTable.FileDateColumn), Date)
            End Get
            Set(ByVal value As Date)
                Me(Me.m_DocumentTable.FileDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Int32 limits the size to 2,147,483,647 bytes, about 2 GB.
        ''' </summary>
        Public Property FileSize() As Integer
            Get
                Return CType(Me(Me.m_DocumentTable.FileSizeColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                ' Callers holding a Long length must narrow it first: CInt(3000000000L) throws
                ' OverflowException before this setter runs, while a 1,048,576-byte file is stored
                ' as 1048576.
                Me(Me.m_DocumentTable.FileSizeColumn) = value
            End Set
        End Property

        Public Property LanguageID() As Integer
            Get
                Return CType(Me(Me.m_DocumentTable.LanguageIDColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_DocumentTable.LanguageIDColumn) = value
            End Set
        End Property

        Public Property Name() As String
            Get
                ' Like the other String getter, this throws on DBNull, so a row with no name needs
                ' IsNameColumnNull checked first.
                Return CType(Me(Me.m_DocumentTable.NameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.m_DocumentTable.NameColumn) = value
            End Set
        End Property


        ''' <summary>
        ''' No range check is made here. Any Integer, including values below 0 or above 100, is
        ''' written to the column.
        ''' </summary>
        Public Property Percentage() As Integer
            Get
                Return CType(Me(Me.m_DocumentTable.PercentageColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                ' For example, assigning 150 stores 150 and the getter later returns 150, so any
                ' clamping to 0..100 has to happen before this setter is called.
                Me(Me.m_DocumentTable.PercentageColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Version is a single Integer, so a dotted form such as 1.2 cannot be stored as is.
        ''' </summary>
        Public Property Version() As Integer
            Get
                Return CType(Me(Me.m_DocumentTable.VersionColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                ' Only whole numbers fit, so a multi-part version has to be encoded into one
                ' Integer before it reaches this setter.
                Me(Me.m_DocumentTable.VersionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Use these before the typed getters, since those throw on DBNull instead of returning a
        ''' default.
        ''' </summary>
        Public Function IsDocumentIDColumnNull() As Boolean
            ' This reads the same column object as the DocumentID getter, so True here means that
            ' getter would throw InvalidCastException.
            Return Me.IsNull(Me.m_DocumentTable.DocumentIDColumn)
        End Function

        Public Function IsArchiveIDColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.ArchiveIDColumn)
        End Function

        Public Function IsCommentColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.CommentColumn)
        End Function

        Public Function IsContentColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.ContentColumn)
        End Function

        Public Function IsContentTypeIDColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.ContentTypeIDColumn)
        End Function

        Public Function IsFileDateColumnNull() As Boolean
            ' A True result is the only way to recognise an unset date, because the Date getter
            ' has no default to fall back on.
            Return Me.IsNull(Me.m_DocumentTable.FileDateColumn)
        End Function

        Public Function IsFileSizeColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.FileSizeColumn)
        End Function

        Public Function IsLanguageIDColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.LanguageIDColumn)
        End Function

        Public Function IsNameColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.NameColumn)
        End Function

        Public Function IsPercentageColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.PercentageColumn)
        End Function

        Public Function IsVersionColumnNull() As Boolean
            Return Me.IsNull(Me.m_DocumentTable.VersionColumn)
        End Function

        ''' <summary>
        ''' Succeeds only if the column allows DBNull, otherwise the assignment throws
        ''' NoNullAllowedException.
        ''' </summary>
        Public Sub SetDocumentIDColumnNull()
            ' Convert.DBNull is DBNull.Value, so after this call IsDocumentIDColumnNull returns
            ' True and the DocumentID getter throws. The write goes through the indexer with the
            ' same events and row-state change as a normal setter.
            Me(Me.m_DocumentTable.DocumentIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetArchiveIDColumnNull()
            Me(Me.m_DocumentTable.ArchiveIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetCommentColumnNull()
            Me(Me.m_DocumentTable.CommentColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetContentColumnNull()
            Me(Me.m_DocumentTable.ContentColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetContentTypeIDColumnNull()
            Me(Me.m_DocumentTable.ContentTypeIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetFileDateColumnNull()
            Me(Me.m_DocumentTable.FileDateColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetFileSizeColumnNull()
            Me(Me.m_DocumentTable.FileSizeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetLanguageIDColumnNull()
            Me(Me.m_DocumentTable.LanguageIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetNameColumnNull()
            Me(Me.m_DocumentTable.NameColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetPercentageColumnNull()
            Me(Me.m_DocumentTable.PercentageColumn) = Global.System.Convert.DBNull
        End Sub

        Public Sub SetVersionColumnNull()
            ' Like the other null setters, this only clears the field, so the typed Version getter
            ' cannot be used again until a new Integer is assigned.
            Me(Me.m_DocumentTable.VersionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

End Namespace
