' Defines typed DataTables inside the dsSpamDigest DataSet: one for address exclusions (email,
' name, domain, type), one for digest recipients (name, digest email), plus the XML schema hook of
' the domain-exclusions table. Each table builds its columns once in InitClass when constructed
' directly, and rebinds its cached column fields by name in InitVars after cloning or
' deserialization, so the typed column properties are valid on every creation path. Rows come from
' NewRowFromBuilder, which lets NewRow, the typed Add methods and FindBya_Name cast safely to the
' typed row classes. The row-change overrides re-raise the base notifications as typed events.
' Option Compare Text makes the = and <> string tests here, such as the namespace checks in the
' copying constructors, compare case-insensitively.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class dsSpamDigest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblDomainExclusionsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Returns the complex type XML serialization uses for this table: any number of XML Schema
        ''' elements followed by at least one diffgram element, tagged with fixed namespace and
        ''' table-type attributes. As a side effect it adds the DataSet's own schema to xs, unless
        ''' xs already holds a schema for that target namespace whose serialized bytes match.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A fresh DataSet instance is built on each call only to supply its namespace and its
            ' serializable schema.
            Dim ds As dsSpamDigest = New dsSpamDigest()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is how XmlSchemaAny expresses maxOccurs="unbounded", so together
            ' with MinOccurs 0 the inline schema part may appear any number of times, including
            ' not at all.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' The diffgram part must appear at least once; MaxOccurs keeps its default of one.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' The fixed attributes record which DataSet namespace and which table type the
            ' serialized content belongs to.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblDomainExclusionsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The byte comparison is needed only when xs already has schemas under this target
            ' namespace; otherwise control skips straight to the Add below.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The DataSet schema is serialized once into s1, and each candidate from xs is
                    ' then written into s2 for comparison.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Clearing s2 before each write keeps bytes from a longer earlier
                        ' candidate from trailing after a shorter one.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Length is a cheap first filter: a 1,200-byte s1 against a 1,180-byte
                        ' candidate moves on without reading any bytes.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The empty body is deliberate: the condition itself reads one byte
                            ' from each stream per step and stops either at the first differing
                            ' pair or when s1 runs out.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, so the type is returned
                            ' and xs is left unchanged.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block closes both streams on every exit, including the early
                    ' Return above and any exception thrown by Write.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or no candidate matched; the DataSet schema is
            ' registered before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class tblAddressExclusionsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Cached column references behind the typed column properties; InitClass creates them, and
        ''' InitVars looks them up again by name after Clone or deserialization.
        ''' </summary>
        Private columne_Email As Global.System.Data.DataColumn
        
        Private columne_Name As Global.System.Data.DataColumn
        
        Private columne_Domain As Global.System.Data.DataColumn
        
        Private columne_Type As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds an empty table named tblAddressExclusions with its four string columns and the
        ''' email uniqueness rule.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblAddressExclusions"
            ' Column and constraint setup in InitClass is bracketed by BeginInit and EndInit, so
            ' the table treats it as one initialization step.
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table without creating any columns. The
        ''' source must belong to a DataSet, because its DataSet is read unconditionally and a
        ''' standalone table would throw a NullReferenceException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' Each setting is copied only where the source differs from its DataSet; otherwise the
            ' new table keeps its own default for that setting.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their names, so two CultureInfo objects for the same culture
            ' count as equal here.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base constructor restores columns and rows from the serialized data, after which
        ''' InitVars rebinds the cached column fields to the restored columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Returns the cached column; it is Nothing if InitVars ran on a table that lacks a column
        ''' with this name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property e_EmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columne_Email
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property e_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columne_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property e_DomainColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columne_Domain
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property e_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columne_Type
            End Get
        End Property
        
        ''' <summary>
        ''' Equal to Rows.Count, which still includes rows marked Deleted until their changes are
        ''' accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the row at the given index; an index outside the row range makes Rows throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblAddressExclusionsRow
            Get
                Return CType(Me.Rows(index),tblAddressExclusionsRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of the base row events; they are raised only from the On* overrides
        ''' below.
        ''' </summary>
        Public Event tblAddressExclusionsRowChanging As tblAddressExclusionsRowChangeEventHandler
        
        Public Event tblAddressExclusionsRowChanged As tblAddressExclusionsRowChangeEventHandler
        
        Public Event tblAddressExclusionsRowDeleting As tblAddressExclusionsRowChangeEventHandler
        
        Public Event tblAddressExclusionsRowDeleted As tblAddressExclusionsRowChangeEventHandler
        
        ''' <summary>
        ''' Adds an already-built row; it must come from NewtblAddressExclusionsRow of this table
        ''' for Rows.Add to accept it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblAddressExclusionsRow(ByVal row As tblAddressExclusionsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblAddressExclusionsRow(ByVal e_Email As String, ByVal e_Name As String, ByVal e_Domain As String, ByVal e_Type As String) As tblAddressExclusionsRow
            Dim rowtblAddressExclusionsRow As tblAddressExclusionsRow = CType(Me.NewRow,tblAddressExclusionsRow)
            Dim columnValuesArray() As Object = New Object() {e_Email, e_Name, e_Domain, e_Type}
            rowtblAddressExclusionsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblAddressExclusionsRow)
            Return rowtblAddressExclusionsRow
        End Function
        
        ''' <summary>
        ''' Lets callers iterate the table directly; each item is a row, including rows in Deleted
        ''' state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance and copies the schema, but the
        ''' copy's cached column fields stay empty until InitVars binds them to the cloned columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblAddressExclusionsDataTable = CType(MyBase.Clone,tblAddressExclusionsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Ensures base operations that create new tables, such as Clone, produce this typed class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblAddressExclusionsDataTable()
        End Function
        
        ''' <summary>
        ''' Looks each column up by name; a column missing from Columns leaves its field Nothing
        ''' instead of raising an error.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columne_Email = Me.Columns("e_Email")
            Me.columne_Name = Me.Columns("e_Name")
            Me.columne_Domain = Me.Columns("e_Domain")
            Me.columne_Type = Me.Columns("e_Type")
        End Sub
        
        ''' <summary>
        ''' Called only from the parameterless constructor; the other creation paths get their
        ''' columns from the source or the serialized data and use InitVars.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columne_Email = New Global.System.Data.DataColumn("e_Email", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columne_Email)
            Me.columne_Name = New Global.System.Data.DataColumn("e_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columne_Name)
            Me.columne_Domain = New Global.System.Data.DataColumn("e_Domain", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columne_Domain)
            Me.columne_Type = New Global.System.Data.DataColumn("e_Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columne_Type)
            ' Unique constraint on the email column that is not made the primary key, so the table
            ' has no key for Rows.Find.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columne_Email}, false))
            Me.columne_Email.AllowDBNull = false
            Me.columne_Email.Unique = true
            Me.columne_Email.Caption = "Email Address"
            Me.columne_Name.Caption = "Name"
            Me.columne_Domain.Caption = "Domain"
        End Sub
        
        ''' <summary>
        ''' NewRow creates the row through NewRowFromBuilder, so the cast succeeds; the row stays
        ''' detached until it is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblAddressExclusionsRow() As tblAddressExclusionsRow
            Return CType(Me.NewRow,tblAddressExclusionsRow)
        End Function
        
        ''' <summary>
        ''' Every row the table creates goes through here, which is what makes the typed casts in
        ''' the Item property, the Add methods and the events valid.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblAddressExclusionsRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports the typed row class to the base table, which uses it when building row arrays.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblAddressExclusionsRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers are notified before typed
        ''' ones.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' Testing the event's backing field skips building the typed event object when no
            ' handler is attached.
            If (Not (Me.tblAddressExclusionsRowChangedEvent) Is Nothing) Then
                RaiseEvent tblAddressExclusionsRowChanged(Me, New tblAddressExclusionsRowChangeEvent(CType(e.Row,tblAddressExclusionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblAddressExclusionsRowChangingEvent) Is Nothing) Then
                RaiseEvent tblAddressExclusionsRowChanging(Me, New tblAddressExclusionsRowChangeEvent(CType(e.Row,tblAddressExclusionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblAddressExclusionsRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblAddressExclusionsRowDeleted(Me, New tblAddressExclusionsRowChangeEvent(CType(e.Row,tblAddressExclusionsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblAddressExclusionsRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblAddressExclusionsRowDeleting(Me, New tblAddressExclusionsRowChangeEvent(CType(e.Row,tblAddressExclusionsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the table at once instead of leaving it marked Deleted,
        ''' so no pending deletion remains for AcceptChanges.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblAddressExclusionsRow(ByVal row As tblAddressExclusionsRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Same schema construction and duplicate check as the domain-exclusions version; only the
        ''' fixed table-type name differs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsSpamDigest = New dsSpamDigest()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblAddressExclusionsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' As above, a matching serialized schema already in xs means the DataSet schema is not
            ' added a second time.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Stops at the first differing byte pair or when s1 is exhausted; the
                            ' loop body is empty on purpose.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' No matching schema was present, so the DataSet schema is registered before
            ' returning.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblDigestRecipientsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Cached references to the two recipient columns, bound by InitClass or rebound by
        ''' InitVars.
        ''' </summary>
        Private columna_Name As Global.System.Data.DataColumn
        
        Private columna_DigestEmail As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds an empty tblDigestRecipients table whose name column is its primary key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDigestRecipients"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies only settings that differ from the source table's DataSet; the source must belong
        ''' to a DataSet or reading its DataSet throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Restores the serialized table and then rebinds the column fields by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property a_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columna_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property a_DigestEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columna_DigestEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the row at the given index to the typed row; an out-of-range index throws from
        ''' Rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDigestRecipientsRow
            Get
                Return CType(Me.Rows(index),tblDigestRecipientsRow)
            End Get
        End Property
        
        Public Event tblDigestRecipientsRowChanging As tblDigestRecipientsRowChangeEventHandler
        
        Public Event tblDigestRecipientsRowChanged As tblDigestRecipientsRowChangeEventHandler
        
        Public Event tblDigestRecipientsRowDeleting As tblDigestRecipientsRowChangeEventHandler
        
        Public Event tblDigestRecipientsRowDeleted As tblDigestRecipientsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblDigestRecipientsRow(ByVal row As tblDigestRecipientsRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Values go in column order, name then digest email; a repeated or Nothing name is
        ''' rejected by the primary key when Rows.Add runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblDigestRecipientsRow(ByVal a_Name As String, ByVal a_DigestEmail As String) As tblDigestRecipientsRow
            Dim rowtblDigestRecipientsRow As tblDigestRecipientsRow = CType(Me.NewRow,tblDigestRecipientsRow)
            Dim columnValuesArray() As Object = New Object() {a_Name, a_DigestEmail}
            rowtblDigestRecipientsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblDigestRecipientsRow)
            Return rowtblDigestRecipientsRow
        End Function
        
        ''' <summary>
        ''' Looks the row up through the primary key defined in InitClass and returns Nothing when
        ''' no row matches; for example, after adding "Sales", FindBya_Name("Sales") returns that
        ''' row and FindBya_Name("Support") returns Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindBya_Name(ByVal a_Name As String) As tblDigestRecipientsRow
            Return CType(Me.Rows.Find(New Object() {a_Name}),tblDigestRecipientsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone copies the schema, including the primary key, and InitVars then points
        ''' the cached fields at the cloned columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblDigestRecipientsDataTable = CType(MyBase.Clone,tblDigestRecipientsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDigestRecipientsDataTable()
        End Function
        
        ''' <summary>
        ''' Fields stay Nothing for any column name the table does not contain.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columna_Name = Me.Columns("a_Name")
            Me.columna_DigestEmail = Me.Columns("a_DigestEmail")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columna_Name = New Global.System.Data.DataColumn("a_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columna_Name)
            Me.columna_DigestEmail = New Global.System.Data.DataColumn("a_DigestEmail", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.Columns.Add(Me.columna_DigestEmail)
            ' Unlike the address table, this constraint is the primary key, which is what lets
            ' FindBya_Name use Rows.Find.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columna_Name}, true))
            ' The name is required and unique; the digest email may be DBNull and may repeat
            ' across rows.
            Me.columna_Name.AllowDBNull = false
            Me.columna_Name.Unique = true
            Me.columna_Name.Caption = "Name"
            Me.columna_DigestEmail.Caption = "Digest Email Recipient"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblDigestRecipientsRow() As tblDigestRecipientsRow
            Return CType(Me.NewRow,tblDigestRecipientsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDigestRecipientsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDigestRecipientsRow)
        End Function
        
        ''' <summary>
        ''' Base notification first, then the typed event, raised only when a handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblDigestRecipientsRowChangedEvent) Is Nothing) Then
                RaiseEvent tblDigestRecipientsRowChanged(Me, New tblDigestRecipientsRowChangeEvent(CType(e.Row,tblDigestRecipientsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblDigestRecipientsRowChangingEvent) Is Nothing) Then
                RaiseEvent tblDigestRecipientsRowChanging(Me, New tblDigestRecipientsRowChangeEvent(CType(e.Row,tblDigestRecipientsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblDigestRecipientsRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblDigestRecipientsRowDeleted(Me, New tblDigestRecipientsRowChangeEvent(CType(e.Row,tblDigestRecipientsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblDigestRecipientsRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblDigestRecipientsRowDeleting(Me, New tblDigestRecipientsRowChangeEvent(CType(e.Row,tblDigestRecipientsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes the row from the collection immediately rather than marking it Deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblDigestRecipientsRow(ByVal row As tblDigestRecipientsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
