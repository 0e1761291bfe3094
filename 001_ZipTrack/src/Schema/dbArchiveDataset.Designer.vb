Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema


Namespace Schema

<Serializable(),  _
 DesignerCategoryAttribute("code"),  _
 ToolboxItem(True),  _
 System.Diagnostics.DebuggerStepThrough()>  _
Public Class dbArchiveDataset
    Inherits DataSet

    Private m_ArchiveTable As ArchiveTable

    Private m_BookmarkTable As BookmarkTable

    Private m_DocumentTable As DocumentTable

    Private m_WebsiteTable As WebsiteTable

    Public Sub New()
        MyBase.New

        Me.InitClass

        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged

        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler

        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    Protected Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New

        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)

        If (Not (strSchema) Is Nothing) Then
            Dim ds As DataSet = New DataSet

            ds.ReadXmlSchema(New XmlTextReader(New IO.StringReader(strSchema)))

            If (Not (ds.Tables("ArchiveTable")) Is Nothing) Then
                Me.Tables.Add(New ArchiveTable(ds.Tables("ArchiveTable")))
            End If

            If (Not (ds.Tables("BookmarkTable")) Is Nothing) Then
                Me.Tables.Add(New BookmarkTable(ds.Tables("BookmarkTable")))
            End If

            If (Not (ds.Tables("DocumentTable")) Is Nothing) Then
                Me.Tables.Add(New DocumentTable(ds.Tables("DocumentTable")))
            End If

            If (Not (ds.Tables("WebsiteTable")) Is Nothing) Then
                Me.Tables.Add(New WebsiteTable(ds.Tables("WebsiteTable")))
            End If

            Me.DataSetName = ds.DataSetName

            Me.Prefix = ds.Prefix

            Me.Namespace = ds.Namespace

            Me.Locale = ds.Locale

            Me.CaseSensitive = ds.CaseSensitive

            Me.EnforceConstraints = ds.EnforceConstraints

            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)

            Me.InitVars
        Else
            Me.InitClass
        End If

        GetSerializationData(info, context)

        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged

        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler

        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ArchiveTable() As ArchiveTable
        Get
            Return Me.m_ArchiveTable
        End Get
    End Property

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content),  _
     Browsable(false)>  _
    Public ReadOnly Property BookmarkTable() As BookmarkTable
        Get
            Return Me.m_BookmarkTable
        End Get
    End Property

    <Browsable(false),  _
     DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property DocumentTable() As DocumentTable
        Get
            Return Me.m_DocumentTable
        End Get
    End Property

    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Content),  _
     Browsable(false)>  _
    Public ReadOnly Property WebsiteTable() As WebsiteTable
        Get
            Return Me.m_WebsiteTable
        End Get
    End Property

    Public Overrides Function Clone() As DataSet
        Dim cln As dbArchiveDataset = CType(MyBase.Clone,dbArchiveDataset)

        cln.InitVars

        Return cln
    End Function

    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function

    Protected Overrides Sub ReadXmlSerializable(reader As XmlReader)
        Me.Reset

        Dim ds As DataSet = New DataSet

        ds.ReadXml(reader)

        Me.DataSetName = ds.DataSetName

        Me.Prefix = ds.Prefix

        Me.Namespace = ds.Namespace

        Me.Locale = ds.Locale

        Me.CaseSensitive = ds.CaseSensitive

        Me.EnforceConstraints = ds.EnforceConstraints

        If (Not (ds.Tables("ArchiveTable")) Is Nothing) Then
            Me.Tables.Add(New ArchiveTable(ds.Tables("ArchiveTable")))
        End If

        If (Not (ds.Tables("BookmarkTable")) Is Nothing) Then
            Me.Tables.Add(New BookmarkTable(ds.Tables("BookmarkTable")))
        End If

        If (Not (ds.Tables("DocumentTable")) Is Nothing) Then
            Me.Tables.Add(New DocumentTable(ds.Tables("DocumentTable")))
        End If

        If (Not (ds.Tables("WebsiteTable")) Is Nothing) Then
            Me.Tables.Add(New WebsiteTable(ds.Tables("WebsiteTable")))
        End If

        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)

        Me.InitVars
    End Sub

    Protected Overrides Function GetSchemaSerializable() As XmlSchema
        Dim stream As IO.MemoryStream = New IO.MemoryStream

        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))

        stream.Position = 0

        Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    Friend Sub InitVars()
        Me.m_ArchiveTable = CType(Me.Tables("ArchiveTable"),ArchiveTable)

        If (Not (Me.m_ArchiveTable) Is Nothing) Then
            Me.m_ArchiveTable.InitVars
        End If

        Me.m_BookmarkTable = CType(Me.Tables("BookmarkTable"),BookmarkTable)

        If (Not (Me.m_BookmarkTable) Is Nothing) Then
            Me.m_BookmarkTable.InitVars
        End If

        Me.m_DocumentTable = CType(Me.Tables("DocumentTable"),DocumentTable)

        If (Not (Me.m_DocumentTable) Is Nothing) Then
            Me.m_DocumentTable.InitVars
        End If

        Me.m_WebsiteTable = CType(Me.Tables("WebsiteTable"),WebsiteTable)

        If (Not (Me.m_WebsiteTable) Is Nothing) Then
            Me.m_WebsiteTable.InitVars
        End If
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "MydbArchiveDataset"

        Me.Prefix = ""

        Me.Namespace = "http://web.example/MyDataSet.xsd"

        Me.Locale = New System.Globalization.CultureInfo("en-US")

        Me.CaseSensitive = false

        Me.EnforceConstraints = true

        Me.m_ArchiveTable = New ArchiveTable
        Me.Tables.Add(Me.m_ArchiveTable)

        Me.m_BookmarkTable = New BookmarkTable
        Me.Tables.Add(Me.m_BookmarkTable)

        Me.m_DocumentTable = New DocumentTable
        Me.Tables.Add(Me.m_DocumentTable)

        Me.m_WebsiteTable = New WebsiteTable
        Me.Tables.Add(Me.m_WebsiteTable)
    End Sub

    Private Sub SchemaChanged(sender As Object, e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub


End Class

<System.Diagnostics.DebuggerStepThrough()>  _
Public Class ArchiveRowChangeEvent
    Inherits System.EventArgs

    Private eventRow As ArchiveRow

    Private eventAction As DataRowAction

    Public Sub New(row As ArchiveRow, action As DataRowAction)
        MyBase.New

        Me.eventRow = row

        Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As ArchiveRow
        Get
            Return Me.eventRow
        End Get
    End Property

    Public ReadOnly Property Action() As DataRowAction
        Get
            Return Me.eventAction
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerStepThrough()>  _
Public Class BookmarkRowChangeEvent
    Inherits System.EventArgs

    Private eventRow As BookmarkRow

    Private eventAction As DataRowAction

    Public Sub New(row As BookmarkRow, action As DataRowAction)
        MyBase.New

        Me.eventRow = row

        Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As BookmarkRow
        Get
            Return Me.eventRow
        End Get
    End Property

    Public ReadOnly Property Action() As DataRowAction
        Get
            Return Me.eventAction
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerStepThrough()>  _
Public Class DocumentRowChangeEvent
    Inherits System.EventArgs

    Private eventRow As DocumentRow

    Private eventAction As DataRowAction

    Public Sub New(row As DocumentRow, action As DataRowAction)
        MyBase.New

        Me.eventRow = row

        Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As DocumentRow
        Get
            Return Me.eventRow
        End Get
    End Property

    Public ReadOnly Property Action() As DataRowAction
        Get
            Return Me.eventAction
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerStepThrough()>  _
Public Class WebsiteRowChangeEvent
    Inherits System.EventArgs

    Private eventRow As WebsiteRow

    Private eventAction As DataRowAction

    Public Sub New(row As WebsiteRow, action As DataRowAction)
        MyBase.New

        Me.eventRow = row

        Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As WebsiteRow
        Get
            Return Me.eventRow
        End Get
    End Property

    Public ReadOnly Property Action() As DataRowAction
        Get
            Return Me.eventAction
        End Get
    End Property
End Class

<System.Diagnostics.DebuggerStepThrough()>  _
Public Class ArchiveRow
    Inherits DataRow

    Private m_ArchiveTable As ArchiveTable

    Friend Sub New(rb As DataRowBuilder)
        MyBase.New(rb)

        Me.m_ArchiveTable = CType(Me.Table,ArchiveTable)
    End Sub

    Public Property ArchiveID() As Integer
        Get
            Return CInt(Me.Item(Me.m_ArchiveTable.ArchiveIDColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.ArchiveIDColumn) = value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return CStr(Me.Item(Me.m_ArchiveTable.CommentColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.CommentColumn) = value
        End Set
    End Property

    Public Property Datestamp() As DateTime
        Get
            Return CDate(Me.Item(Me.m_ArchiveTable.DatestampColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.DatestampColumn) = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return CStr(Me.Item(Me.m_ArchiveTable.DescriptionColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.DescriptionColumn) = value
        End Set
    End Property

    Public Property FileSize() As Integer
        Get
            Return CInt(Me.Item(Me.m_ArchiveTable.FileSizeColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.FileSizeColumn) = value
        End Set
    End Property

    Public Property FileUrl() As String
        Get
            Return CStr(Me.Item(Me.m_ArchiveTable.FileUrlColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.FileUrlColumn) = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return CStr(Me.Item(Me.m_ArchiveTable.NameColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.NameColumn) = value
        End Set
    End Property

    Public Property WebsiteID() As Integer
        Get
            Return CInt(Me.Item(Me.m_ArchiveTable.WebsiteIDColumn))
        End Get
        Set
            Me.Item(Me.m_ArchiveTable.WebsiteIDColumn) = value
        End Set
    End Property

    Public Function IsArchiveIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.ArchiveIDColumn)
    End Function

    Public Function IsCommentColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.CommentColumn)
    End Function

    Public Function IsDatestampColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.DatestampColumn)
    End Function

    Public Function IsDescriptionColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.DescriptionColumn)
    End Function

    Public Function IsFileSizeColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.FileSizeColumn)
    End Function

    Public Function IsFileUrlColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.FileUrlColumn)
    End Function

    Public Function IsNameColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.NameColumn)
    End Function

    Public Function IsWebsiteIDColumnNull() As Boolean
        Return Me.IsNull(Me.m_ArchiveTable.WebsiteIDColumn)
    End Function

    Public Sub SetArchiveIDColumnNull()
        Me.Item(Me.m_ArchiveTable.ArchiveIDColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetCommentColumnNull()
        Me.Item(Me.m_ArchiveTable.CommentColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDatestampColumnNull()
        Me.Item(Me.m_ArchiveTable.DatestampColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetDescriptionColumnNull()
        Me.Item(Me.m_ArchiveTable.DescriptionColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetFileSizeColumnNull()
        Me.Item(Me.m_ArchiveTable.FileSizeColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetFileUrlColumnNull()
        Me.Item(Me.m_ArchiveTable.FileUrlColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetNameColumnNull()
        Me.Item(Me.m_ArchiveTable.NameColumn) = System.Convert.DBNull
    End Sub

    Public Sub SetWebsiteIDColumnNull()
        Me.Item(Me.m_ArchiveTable.WebsiteIDColumn) = System.Convert.DBNull
    End Sub
End Class

End Namespace
