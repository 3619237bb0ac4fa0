' Holds the spam-digest settings and lists as a typed DataSet of eight tables, each reached
' through a read-only property backed by a private field. A new instance builds every table and
' column in InitClass, while deserialization, XML reading and Clone rebuild the tables from a
' schema and then call InitVars to point the cached fields at whatever tables and columns actually
' exist. A handler on the Tables and Relations collections calls InitVars whenever something is
' removed, so the cached fields do not keep a table that has left the set. The nested
' tblGlobalDataTable follows the same pattern at table level: cached column fields, typed row
' access, add helpers and a row factory. Option Compare Text makes the = and <> string comparisons
' in this file ignore letter case.
Option Compare Text
Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsSpamDigest"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Partial Public Class dsSpamDigest
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Cached typed references to the eight tables, filled by InitClass or InitVars; after
    ''' InitVars, a field is Nothing if the set has no table of that name.
    ''' </summary>
    Private tabletblGlobal As tblGlobalDataTable
    
    Private tabletblADList As tblADListDataTable
    
    Private tabletblDomainExclusions As tblDomainExclusionsDataTable
    
    Private tabletblAddressExclusions As tblAddressExclusionsDataTable
    
    Private tabletblDigestRecipients As tblDigestRecipientsDataTable
    
    Private tabletblUserList As tblUserListDataTable
    
    Private tabletblDigestData As tblDigestDataDataTable
    
    Private tabletblNotify As tblNotifyDataTable
    
    ''' <summary>
    ''' Defaults to IncludeSchema; InitClass sets it again, and Clone copies it to the new set.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        ' Binary path: the base class has already restored the tables, and each typed table's own
        ' deserialization constructor ran its InitVars, so InitVars(false) only re-links the table
        ' fields.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The XML path stores the schema as a string under "XmlSchema"; the row data is read
        ' separately by GetSerializationData below.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' The schema is first loaded into a plain DataSet so each known table name can be
            ' wrapped in its typed class; a name missing from the schema is skipped and its field
            ' later stays Nothing.
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblGlobal")) Is Nothing) Then
                ' The table-copying constructor copies the name and table-level settings but no
                ' columns; the columns arrive through the Merge below.
                MyBase.Tables.Add(New tblGlobalDataTable(ds.Tables("tblGlobal")))
            End If
            If (Not (ds.Tables("tblADList")) Is Nothing) Then
                MyBase.Tables.Add(New tblADListDataTable(ds.Tables("tblADList")))
            End If
            If (Not (ds.Tables("tblDomainExclusions")) Is Nothing) Then
                MyBase.Tables.Add(New tblDomainExclusionsDataTable(ds.Tables("tblDomainExclusions")))
            End If
            If (Not (ds.Tables("tblAddressExclusions")) Is Nothing) Then
                MyBase.Tables.Add(New tblAddressExclusionsDataTable(ds.Tables("tblAddressExclusions")))
            End If
            If (Not (ds.Tables("tblDigestRecipients")) Is Nothing) Then
                MyBase.Tables.Add(New tblDigestRecipientsDataTable(ds.Tables("tblDigestRecipients")))
            End If
            If (Not (ds.Tables("tblUserList")) Is Nothing) Then
                MyBase.Tables.Add(New tblUserListDataTable(ds.Tables("tblUserList")))
            End If
            If (Not (ds.Tables("tblDigestData")) Is Nothing) Then
                MyBase.Tables.Add(New tblDigestDataDataTable(ds.Tables("tblDigestData")))
            End If
            If (Not (ds.Tables("tblNotify")) Is Nothing) Then
                MyBase.Tables.Add(New tblNotifyDataTable(ds.Tables("tblNotify")))
            End If
            ' Set-level properties are copied before the Merge so that the merged schema is
            ' applied under the same case, locale and constraint settings.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' MissingSchemaAction.Add makes Merge add the schema's columns into the empty typed
            ' tables, and also add any tables that have no typed class.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            ' Runs after Merge because the column fields can only be linked once the merged
            ' columns exist.
            Me.InitVars
        Else
            ' In the other schema mode, the stored schema is read straight into this set without
            ' the typed wrapping step.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data must be loaded after the schema is in place, because it fills the columns that
        ' the schema created.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblGlobal() As tblGlobalDataTable
        Get
            Return Me.tabletblGlobal
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblADList() As tblADListDataTable
        Get
            Return Me.tabletblADList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDomainExclusions() As tblDomainExclusionsDataTable
        Get
            Return Me.tabletblDomainExclusions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblAddressExclusions() As tblAddressExclusionsDataTable
        Get
            Return Me.tabletblAddressExclusions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDigestRecipients() As tblDigestRecipientsDataTable
        Get
            Return Me.tabletblDigestRecipients
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblUserList() As tblUserListDataTable
        Get
            Return Me.tabletblUserList
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDigestData() As tblDigestDataDataTable
        Get
            Return Me.tabletblDigestData
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblNotify() As tblNotifyDataTable
        Get
            Return Me.tabletblNotify
        End Get
    End Property
    
    ''' <summary>
    ''' Kept in a field so Clone and the serialization paths can read the mode chosen for this
    ''' instance.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsSpamDigest = CType(MyBase.Clone,dsSpamDigest)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset empties the set first, because the table names added below would otherwise
            ' clash with the tables that InitClass already created.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' ReadXml loads both schema and rows into the plain set; Merge then copies the rows
            ' into the typed tables.
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblGlobal")) Is Nothing) Then
                MyBase.Tables.Add(New tblGlobalDataTable(ds.Tables("tblGlobal")))
            End If
            If (Not (ds.Tables("tblADList")) Is Nothing) Then
                MyBase.Tables.Add(New tblADListDataTable(ds.Tables("tblADList")))
            End If
            If (Not (ds.Tables("tblDomainExclusions")) Is Nothing) Then
                MyBase.Tables.Add(New tblDomainExclusionsDataTable(ds.Tables("tblDomainExclusions")))
            End If
            If (Not (ds.Tables("tblAddressExclusions")) Is Nothing) Then
                MyBase.Tables.Add(New tblAddressExclusionsDataTable(ds.Tables("tblAddressExclusions")))
            End If
            If (Not (ds.Tables("tblDigestRecipients")) Is Nothing) Then
                MyBase.Tables.Add(New tblDigestRecipientsDataTable(ds.Tables("tblDigestRecipients")))
            End If
            If (Not (ds.Tables("tblUserList")) Is Nothing) Then
                MyBase.Tables.Add(New tblUserListDataTable(ds.Tables("tblUserList")))
            End If
            If (Not (ds.Tables("tblDigestData")) Is Nothing) Then
                MyBase.Tables.Add(New tblDigestDataDataTable(ds.Tables("tblDigestData")))
            End If
            If (Not (ds.Tables("tblNotify")) Is Nothing) Then
                MyBase.Tables.Add(New tblNotifyDataTable(ds.Tables("tblNotify")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Without an embedded schema, the XML is read into the existing typed tables, and
            ' InitVars re-links the fields afterwards.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinding is required; otherwise the reader would start at the end of the stream and
        ' parse nothing.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblGlobal = CType(MyBase.Tables("tblGlobal"),tblGlobalDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblGlobal) Is Nothing) Then
                Me.tabletblGlobal.InitVars
            End If
        End If
        Me.tabletblADList = CType(MyBase.Tables("tblADList"),tblADListDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblADList) Is Nothing) Then
                Me.tabletblADList.InitVars
            End If
        End If
        Me.tabletblDomainExclusions = CType(MyBase.Tables("tblDomainExclusions"),tblDomainExclusionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDomainExclusions) Is Nothing) Then
                Me.tabletblDomainExclusions.InitVars
            End If
        End If
        Me.tabletblAddressExclusions = CType(MyBase.Tables("tblAddressExclusions"),tblAddressExclusionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblAddressExclusions) Is Nothing) Then
                Me.tabletblAddressExclusions.InitVars
            End If
        End If
        Me.tabletblDigestRecipients = CType(MyBase.Tables("tblDigestRecipients"),tblDigestRecipientsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDigestRecipients) Is Nothing) Then
                Me.tabletblDigestRecipients.InitVars
            End If
        End If
        Me.tabletblUserList = CType(MyBase.Tables("tblUserList"),tblUserListDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblUserList) Is Nothing) Then
                Me.tabletblUserList.InitVars
            End If
        End If
        Me.tabletblDigestData = CType(MyBase.Tables("tblDigestData"),tblDigestDataDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDigestData) Is Nothing) Then
                Me.tabletblDigestData.InitVars
            End If
        End If
        Me.tabletblNotify = CType(MyBase.Tables("tblNotify"),tblNotifyDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblNotify) Is Nothing) Then
                Me.tabletblNotify.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "dsSpamDigest"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsSpamDigest.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblGlobal = New tblGlobalDataTable()
        MyBase.Tables.Add(Me.tabletblGlobal)
        Me.tabletblADList = New tblADListDataTable()
        MyBase.Tables.Add(Me.tabletblADList)
        Me.tabletblDomainExclusions = New tblDomainExclusionsDataTable()
        MyBase.Tables.Add(Me.tabletblDomainExclusions)
        Me.tabletblAddressExclusions = New tblAddressExclusionsDataTable()
        MyBase.Tables.Add(Me.tabletblAddressExclusions)
        Me.tabletblDigestRecipients = New tblDigestRecipientsDataTable()
        MyBase.Tables.Add(Me.tabletblDigestRecipients)
        Me.tabletblUserList = New tblUserListDataTable()
        MyBase.Tables.Add(Me.tabletblUserList)
        Me.tabletblDigestData = New tblDigestDataDataTable()
        MyBase.Tables.Add(Me.tabletblDigestData)
        Me.tabletblNotify = New tblNotifyDataTable()
        MyBase.Tables.Add(Me.tabletblNotify)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblGlobal() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblADList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblDomainExclusions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblAddressExclusions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblDigestRecipients() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblUserList() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblDigestData() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializetblNotify() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsSpamDigest = New dsSpamDigest()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' A schema with the same target namespace may already be present; if one is
        ' byte-identical, the schema is not added a second time.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' The second stream is reused for each candidate schema, so it is truncated
                    ' before every write.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Schemas of different lengths cannot match, so the byte scan runs only when
                    ' the lengths are equal.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' The scan stops at the first byte that differs; for example, with two
                        ' 1200-byte streams that differ at byte 500, Position ends short of 1200
                        ' and the next schema is tried.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Position reaching Length means every byte matched, so the existing
                        ' schema is reused and xs is left unchanged.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The streams are closed whether a match returned early, the loop ended, or an
                ' exception was thrown.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when no identical schema was found, including when xs had no schema for this
        ' namespace at all.
        xs.Add(dsSchema)
        Return type
    End Function
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblGlobalDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Cached column references set by InitClass or InitVars; the typed row class reads and
        ''' writes its values through them.
        ''' </summary>
        Private columng_GlobalEmail As Global.System.Data.DataColumn
        
        Private columng_UseGlobalOver As Global.System.Data.DataColumn
        
        Private columng_ShowSubject As Global.System.Data.DataColumn
        
        Private columng_ShowLink As Global.System.Data.DataColumn
        
        Private columng_FilterSCL As Global.System.Data.DataColumn
        
        Private columng_FilterFromSelf As Global.System.Data.DataColumn
        
        Private columng_DigestEnabled As Global.System.Data.DataColumn
        
        Private columng_EnableNonUser As Global.System.Data.DataColumn
        
        Private columng_EnableNotify As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            ' TableName is set before InitClass so the columns are built on a table that already
            ' has its final name.
            MyBase.New
            Me.TableName = "tblGlobal"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when they differ from the owning
            ' set, so values equal to the set's stay inherited. The table must belong to a
            ' DataSet, or reading table.DataSet fails.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Under Option Compare Text, namespaces that differ only in letter case count as equal
            ' here and are not copied.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base class restores the columns from the serialized data, and InitVars then
            ' links the column fields to them.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_GlobalEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_GlobalEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_UseGlobalOverColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_UseGlobalOver
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_ShowSubjectColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_ShowSubject
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_ShowLinkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_ShowLink
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_FilterSCLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_FilterSCL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_FilterFromSelfColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_FilterFromSelf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_DigestEnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_DigestEnabled
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_EnableNonUserColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_EnableNonUser
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property g_EnableNotifyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columng_EnableNotify
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Counts every row in Rows, including rows marked deleted but not yet accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblGlobalRow
            Get
                ' The cast succeeds because NewRowFromBuilder creates every row as a tblGlobalRow;
                ' an index outside Rows makes the Rows indexer throw.
                Return CType(Me.Rows(index),tblGlobalRow)
            End Get
        End Property
        
        Public Event tblGlobalRowChanging As tblGlobalRowChangeEventHandler
        
        Public Event tblGlobalRowChanged As tblGlobalRowChangeEventHandler
        
        Public Event tblGlobalRowDeleting As tblGlobalRowChangeEventHandler
        
        Public Event tblGlobalRowDeleted As tblGlobalRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblGlobalRow(ByVal row As tblGlobalRow)
            ' The row must come from this table's NewRow or NewtblGlobalRow; adding a row that is
            ' already in a table fails.
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblGlobalRow(ByVal g_GlobalEmail As String, ByVal g_UseGlobalOver As Boolean, ByVal g_ShowSubject As Boolean, ByVal g_ShowLink As String, ByVal g_FilterSCL As String, ByVal g_FilterFromSelf As Boolean, ByVal g_DigestEnabled As Boolean, ByVal g_EnableNonUser As Boolean, ByVal g_EnableNotify As Boolean) As tblGlobalRow
            Dim rowtblGlobalRow As tblGlobalRow = CType(Me.NewRow,tblGlobalRow)
            Dim columnValuesArray() As Object = New Object() {g_GlobalEmail, g_UseGlobalOver, g_ShowSubject, g_ShowLink, g_FilterSCL, g_FilterFromSelf, g_DigestEnabled, g_EnableNonUser, g_EnableNotify}
            rowtblGlobalRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblGlobalRow)
            Return rowtblGlobalRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblGlobalDataTable = CType(MyBase.Clone,tblGlobalDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblGlobalDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columng_GlobalEmail = MyBase.Columns("g_GlobalEmail")
            Me.columng_UseGlobalOver = MyBase.Columns("g_UseGlobalOver")
            Me.columng_ShowSubject = MyBase.Columns("g_ShowSubject")
            Me.columng_ShowLink = MyBase.Columns("g_ShowLink")
            Me.columng_FilterSCL = MyBase.Columns("g_FilterSCL")
            Me.columng_FilterFromSelf = MyBase.Columns("g_FilterFromSelf")
            Me.columng_DigestEnabled = MyBase.Columns("g_DigestEnabled")
            Me.columng_EnableNonUser = MyBase.Columns("g_EnableNonUser")
            Me.columng_EnableNotify = MyBase.Columns("g_EnableNotify")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columng_GlobalEmail = New Global.System.Data.DataColumn("g_GlobalEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_GlobalEmail)
            Me.columng_UseGlobalOver = New Global.System.Data.DataColumn("g_UseGlobalOver", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_UseGlobalOver)
            Me.columng_ShowSubject = New Global.System.Data.DataColumn("g_ShowSubject", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_ShowSubject)
            Me.columng_ShowLink = New Global.System.Data.DataColumn("g_ShowLink", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_ShowLink)
            Me.columng_FilterSCL = New Global.System.Data.DataColumn("g_FilterSCL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_FilterSCL)
            Me.columng_FilterFromSelf = New Global.System.Data.DataColumn("g_FilterFromSelf", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_FilterFromSelf)
            Me.columng_DigestEnabled = New Global.System.Data.DataColumn("g_DigestEnabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_DigestEnabled)
            Me.columng_EnableNonUser = New Global.System.Data.DataColumn("g_EnableNonUser", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_EnableNonUser)
            Me.columng_EnableNotify = New Global.System.Data.DataColumn("g_EnableNotify", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columng_EnableNotify)
            ' Only the email column has a length limit; the two captions change display text and
            ' leave column names unchanged.
            Me.columng_GlobalEmail.MaxLength = 255
            Me.columng_EnableNonUser.Caption = "Enable Non User"
            Me.columng_EnableNotify.Caption = "Enable Notify"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblGlobalRow() As tblGlobalRow
            Return CType(Me.NewRow,tblGlobalRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblGlobalRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblGlobalRow)
        End Function
        
    End Class
    
End Class
