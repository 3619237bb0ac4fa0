Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class dsSpamDigest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblDigestRecipientsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Builds the XML schema type that XmlSerializer uses for this table, and adds the
        ''' dataset's own schema to xs unless the comparison below matches a schema already there.
        ''' The returned type is the same either way; only xs may change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            ' A fresh dsSpamDigest is created only to read its Namespace and its serializable
            ' schema; nothing is stored in it.
            Dim ds As dsSpamDigest = New dsSpamDigest
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            ' First wildcard: any number of elements from the XML Schema namespace, zero included,
            ' since a MaxOccurs of Decimal.MaxValue stands for unbounded. Lax means they are
            ' validated only where a matching declaration is known.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            ' Second wildcard requires at least one element from the diffgram namespace; MaxOccurs
            ' is not set, so it keeps its default of one.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' The two fixed attributes record the dataset namespace and the table type name.
            ' FixedValue means any instance must carry exactly these values.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblDigestRecipientsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When xs already holds schemas for the same target namespace, each one is serialized
            ' and compared byte for byte with dsSchema. A match means the schema is already
            ' present, so it is not added again.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' dsSchema is written once into s1, and every candidate reuses s2, so only one
                    ' extra buffer is needed however many candidates there are.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 drops the previous candidate's bytes, so the length test
                        ' and the byte scan see only the current schema.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' A length difference rules a candidate out without reading any bytes. For
                        ' example, 4,120 bytes against 4,096 moves straight on to the next schema.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Reads both streams in step and stops at the end of s1 or just after
                            ' the first unequal pair. With 10 bytes each that differ at index 2,
                            ' bytes 0 and 1 match, byte 2 fails, and s1.Position is 3, not 10, so
                            ' the next candidate is tried.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match: type is returned and xs is
                            ' left unchanged. The Finally block still closes both streams.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Runs on every exit from the Try, including the early Return and any
                    ' exception thrown by Write.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when xs has no schema for the target namespace or no candidate matched;
            ' dsSchema is then added to xs.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class tblUserListDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Column fields are set by InitClass on construction, or rebound by InitVars after
        ''' deserialization and cloning. The typed column properties return them directly, so a
        ''' field left Nothing makes its property return Nothing.
        ''' </summary>
        Private columnu_EmailTEST As Global.System.Data.DataColumn
        
        Private columnu_Name As Global.System.Data.DataColumn
        
        Private columnu_DigestTO As Global.System.Data.DataColumn
        
        Private columnu_DefaultSMTP As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds an empty tblUserList table with its four columns and its constraint. BeginInit
        ''' and EndInit bracket the setup done in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblUserList"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings from an existing table without copying its columns or rows.
        ''' The table passed in must belong to a DataSet, because its DataSet's CaseSensitive,
        ''' Locale and Namespace are read here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' Each setting is copied only when it differs from the DataSet's. Leaving it unset
            ' lets this table take the value of whichever DataSet it is added to.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their names as strings, for example "fr-FR" against "en-US".
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Under Option Compare Text this string comparison ignores case. Namespaces such as
            ' "urn:A" and "urn:a" therefore count as equal, and the namespace is not copied.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' On deserialization the base class restores the table from info and InitClass does not
        ''' run. InitVars must rebind the column fields by name, or the typed properties would
        ''' return Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property u_EmailTESTColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnu_EmailTEST
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property u_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnu_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property u_DigestTOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnu_DigestTO
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property u_DefaultSMTPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnu_DefaultSMTP
            End Get
        End Property
        
        ''' <summary>
        ''' Counts every entry in Rows, which includes rows marked Deleted until AcceptChanges
        ''' removes them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Indexes into Rows and casts the result; an index outside 0 to Count - 1 throws from
        ''' Rows. The cast holds because NewRowFromBuilder makes every row of this table a
        ''' tblUserListRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblUserListRow
            Get
                Return CType(Me.Rows(index),tblUserListRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of the base row events. They are raised by the On... overrides below,
        ''' after the base events have fired.
        ''' </summary>
        Public Event tblUserListRowChanging As tblUserListRowChangeEventHandler
        
        Public Event tblUserListRowChanged As tblUserListRowChangeEventHandler
        
        Public Event tblUserListRowDeleting As tblUserListRowChangeEventHandler
        
        Public Event tblUserListRowDeleted As tblUserListRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row obtained from NewtblUserListRow. Rows.Add rejects a row that already belongs
        ''' to this or another table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblUserListRow(ByVal row As tblUserListRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Values are assigned through ItemArray in column order, so they must follow InitClass's
        ''' order. For example, ("a@x", "Ann", "b@x", True) fills u_EmailTEST, u_Name, u_DigestTO
        ''' and u_DefaultSMTP in turn. Rows.Add then enforces the not-null and unique rules on
        ''' u_EmailTEST, so a repeated email raises a ConstraintException and the row is not added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblUserListRow(ByVal u_EmailTEST As String, ByVal u_Name As String, ByVal u_DigestTO As String, ByVal u_DefaultSMTP As Boolean) As tblUserListRow
            Dim rowtblUserListRow As tblUserListRow = CType(Me.NewRow,tblUserListRow)
            Dim columnValuesArray() As Object = New Object() {u_EmailTEST, u_Name, u_DigestTO, u_DefaultSMTP}
            rowtblUserListRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblUserListRow)
            Return rowtblUserListRow
        End Function
        
        ''' <summary>
        ''' Enumerates the untyped Rows collection. Items come back typed as Object and need a cast,
        ''' and rows marked Deleted are included.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' The base Clone builds the copy through CreateInstance. InitVars then reads the column
        ''' fields by name from the copy's own Columns, so the typed properties refer to the clone's
        ''' columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblUserListDataTable = CType(MyBase.Clone,tblUserListDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base methods such as Clone produce this typed table instead of a plain DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblUserListDataTable
        End Function
        
        ''' <summary>
        ''' Looks up each column by name; a name missing from Columns leaves its field Nothing. Any
        ''' rename must therefore be made both here and in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnu_EmailTEST = MyBase.Columns("u_EmailTEST")
            Me.columnu_Name = MyBase.Columns("u_Name")
            Me.columnu_DigestTO = MyBase.Columns("u_DigestTO")
            Me.columnu_DefaultSMTP = MyBase.Columns("u_DefaultSMTP")
        End Sub
        
        ''' <summary>
        ''' Declares three String columns and one Boolean column, in the order that
        ''' AddtblUserListRow's value array relies on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnu_EmailTEST = New Global.System.Data.DataColumn("u_EmailTEST", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu_EmailTEST)
            Me.columnu_Name = New Global.System.Data.DataColumn("u_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu_Name)
            Me.columnu_DigestTO = New Global.System.Data.DataColumn("u_DigestTO", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu_DigestTO)
            Me.columnu_DefaultSMTP = New Global.System.Data.DataColumn("u_DefaultSMTP", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnu_DefaultSMTP)
            ' The constraint named "Constraint1" makes u_EmailTEST unique without making it a
            ' primary key; the final false sets that.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnu_EmailTEST}, false))
            ' Every row must have an email, and no two rows may share one. With CaseSensitive at
            ' its default of False, "A@x" and "a@x" collide.
            Me.columnu_EmailTEST.AllowDBNull = false
            Me.columnu_EmailTEST.Unique = true
            ' Captions change only the display text, for example "Email" instead of u_EmailTEST.
            ' u_Name keeps its column name as its caption.
            Me.columnu_EmailTEST.Caption = "Email"
            Me.columnu_DigestTO.Caption = "Digest Email Recipient"
            Me.columnu_DefaultSMTP.Caption = "Default"
        End Sub
        
        ''' <summary>
        ''' Returns a detached row typed as tblUserListRow; it joins the table only when passed to
        ''' AddtblUserListRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblUserListRow() As tblUserListRow
            Return CType(Me.NewRow,tblUserListRow)
        End Function
        
        ''' <summary>
        ''' NewRow routes through here. That is why every row of this table is a tblUserListRow and
        ''' the casts elsewhere in the class succeed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblUserListRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which row class it holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblUserListRow)
        End Function
        
        ''' <summary>
        ''' The base event fires first, then the typed one. Checking the event's backing field
        ''' avoids building a tblUserListRowChangeEvent when nobody listens.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblUserListRowChangedEvent) Is Nothing) Then
                RaiseEvent tblUserListRowChanged(Me, New tblUserListRowChangeEvent(CType(e.Row,tblUserListRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Fires before a change is committed. An exception thrown by a handler propagates to the
        ''' code that made the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblUserListRowChangingEvent) Is Nothing) Then
                RaiseEvent tblUserListRowChanging(Me, New tblUserListRowChangeEvent(CType(e.Row,tblUserListRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' By the time this fires, e.Row is in the Deleted state. Reading its current values then
        ''' throws DeletedRowInaccessibleException unless the Original version is requested.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblUserListRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblUserListRowDeleted(Me, New tblUserListRowChangeEvent(CType(e.Row,tblUserListRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Fires while the row can still be read, before it is marked Deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblUserListRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblUserListRowDeleting(Me, New tblUserListRowChangeEvent(CType(e.Row,tblUserListRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out at once rather than marking it Deleted, so no pending
        ''' deletion remains for AcceptChanges or update code to see.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblUserListRow(ByVal row As tblUserListRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Works the same way as the tblDigestRecipientsDataTable version. The shared dataset
        ''' schema is added to xs unless the comparison below matches a candidate.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            ' The throwaway dsSpamDigest supplies the namespace for attribute1 and the schema
            ' compared against xs.
            Dim ds As dsSpamDigest = New dsSpamDigest
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Zero to unbounded elements from the XML Schema namespace, checked only where a
            ' declaration is known.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            ' Exactly one diffgram element is allowed: MinOccurs is 1 and MaxOccurs keeps its
            ' default of 1.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            ' This fixed type name is the only value that differs between the two copies of this
            ' method shown here.
            attribute2.FixedValue = "tblUserListDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' If xs has no schema for the target namespace, the comparison is skipped and dsSchema
            ' is added directly.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' s2 is cleared before each candidate is written. Without this, a shorter
                        ' schema would be followed by the earlier one's trailing bytes and the
                        ' lengths would not match.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Equal lengths, such as 2,048 and 2,048, lead to the byte scan; any
                        ' difference moves on to the next schema.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' ReadByte advances both streams on every test, so after a mismatch
                            ' s1.Position is one past the differing byte.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' s1.Position equal to its length after the scan counts as a match: xs
                            ' keeps the schema it already has, and type is returned.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both streams are closed here whether the loop returned, ran out of
                    ' candidates or threw.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' No candidate matched, or the namespace was absent, so dsSchema joins xs before the
            ' type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblDigestDataDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' One field per column, set by InitClass or rebound by InitVars, and returned as-is by the
        ''' matching column properties.
        ''' </summary>
        Private columnd_Name As Global.System.Data.DataColumn
        
        Private columnd_Sender As Global.System.Data.DataColumn
        
        Private columnd_Recipient As Global.System.Data.DataColumn
        
        Private columnd_EMLfrom As Global.System.Data.DataColumn
        
        Private columnd_EMLto As Global.System.Data.DataColumn
        
        Private columnd_EMLsubj As Global.System.Data.DataColumn
        
        Private columnd_EMLscl As Global.System.Data.DataColumn
        
        Private columnd_EMLpath As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Creates the empty tblDigestData table; InitClass adds its eight String columns between
        ''' BeginInit and EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDigestData"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies only table-level settings from table, which must belong to a DataSet because that
        ''' DataSet's values are read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive is copied only when it differs from the DataSet's, so a table that
            ' follows its DataSet keeps no setting of its own.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locale is taken over only when its name differs from the DataSet's, for example a
            ' table set to fr-FR inside a DataSet using en-US.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Compared without regard to case under Option Compare Text, so namespaces that differ
            ' only in case are not copied.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' After the base restores the table from info, InitVars rebinds the eight column fields by
        ''' name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_SenderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_Sender
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_RecipientColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_Recipient
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_EMLfromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_EMLfrom
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_EMLtoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_EMLto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_EMLsubjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_EMLsubj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_EMLsclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_EMLscl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property d_EMLpathColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnd_EMLpath
            End Get
        End Property
        
        ''' <summary>
        ''' Includes rows marked Deleted until AcceptChanges runs, because it counts Rows directly.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Casts the row at index; this works because NewRowFromBuilder creates only
        ''' tblDigestDataRow rows. An out-of-range index throws from Rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDigestDataRow
            Get
                Return CType(Me.Rows(index),tblDigestDataRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed row events raised from the overrides at the end of the class, each after its base
        ''' event.
        ''' </summary>
        Public Event tblDigestDataRowChanging As tblDigestDataRowChangeEventHandler
        
        Public Event tblDigestDataRowChanged As tblDigestDataRowChangeEventHandler
        
        Public Event tblDigestDataRowDeleting As tblDigestDataRowChangeEventHandler
        
        Public Event tblDigestDataRowDeleted As tblDigestDataRowChangeEventHandler
        
        ''' <summary>
        ''' Rows.Add rejects a row that already belongs to a table, so only a row from
        ''' NewtblDigestDataRow that has not been added yet can be passed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblDigestDataRow(ByVal row As tblDigestDataRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Takes eight strings in column order: d_Name, d_Sender, d_Recipient, d_EMLfrom, d_EMLto,
        ''' d_EMLsubj, d_EMLscl, d_EMLpath. Only d_Name is required and no column is unique, so
        ''' adding the same eight values twice gives two rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblDigestDataRow(ByVal d_Name As String, ByVal d_Sender As String, ByVal d_Recipient As String, ByVal d_EMLfrom As String, ByVal d_EMLto As String, ByVal d_EMLsubj As String, ByVal d_EMLscl As String, ByVal d_EMLpath As String) As tblDigestDataRow
            Dim rowtblDigestDataRow As tblDigestDataRow = CType(Me.NewRow,tblDigestDataRow)
            Dim columnValuesArray() As Object = New Object() {d_Name, d_Sender, d_Recipient, d_EMLfrom, d_EMLto, d_EMLsubj, d_EMLscl, d_EMLpath}
            rowtblDigestDataRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblDigestDataRow)
            Return rowtblDigestDataRow
        End Function
        
        ''' <summary>
        ''' Items are typed Object and include rows marked Deleted; callers cast each one to
        ''' tblDigestDataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' InitVars points the column fields at the copy's own columns by name after the base Clone
        ''' has built it through CreateInstance.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblDigestDataDataTable = CType(MyBase.Clone,tblDigestDataDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Ensures base operations that make a new table, such as Clone, return this typed class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDigestDataDataTable
        End Function
        
        ''' <summary>
        ''' A column name that is not found leaves its field Nothing, so these names must match
        ''' those used in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnd_Name = MyBase.Columns("d_Name")
            Me.columnd_Sender = MyBase.Columns("d_Sender")
            Me.columnd_Recipient = MyBase.Columns("d_Recipient")
            Me.columnd_EMLfrom = MyBase.Columns("d_EMLfrom")
            Me.columnd_EMLto = MyBase.Columns("d_EMLto")
            Me.columnd_EMLsubj = MyBase.Columns("d_EMLsubj")
            Me.columnd_EMLscl = MyBase.Columns("d_EMLscl")
            Me.columnd_EMLpath = MyBase.Columns("d_EMLpath")
        End Sub
        
        ''' <summary>
        ''' Columns are added in the order that AddtblDigestDataRow's value array relies on; all
        ''' eight hold String values.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnd_Name = New Global.System.Data.DataColumn("d_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_Name)
            Me.columnd_Sender = New Global.System.Data.DataColumn("d_Sender", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_Sender)
            Me.columnd_Recipient = New Global.System.Data.DataColumn("d_Recipient", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_Recipient)
            Me.columnd_EMLfrom = New Global.System.Data.DataColumn("d_EMLfrom", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_EMLfrom)
            Me.columnd_EMLto = New Global.System.Data.DataColumn("d_EMLto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_EMLto)
            Me.columnd_EMLsubj = New Global.System.Data.DataColumn("d_EMLsubj", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_EMLsubj)
            Me.columnd_EMLscl = New Global.System.Data.DataColumn("d_EMLscl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_EMLscl)
            Me.columnd_EMLpath = New Global.System.Data.DataColumn("d_EMLpath", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnd_EMLpath)
            ' d_Name is the only column that rejects nulls, and the table has no key or unique
            ' constraint.
            Me.columnd_Name.AllowDBNull = false
            Me.columnd_Name.Caption = "Name"
        End Sub
        
        ''' <summary>
        ''' The returned row is detached until it is passed to AddtblDigestDataRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblDigestDataRow() As tblDigestDataRow
            Return CType(Me.NewRow,tblDigestDataRow)
        End Function
        
        ''' <summary>
        ''' Every row created through NewRow comes from here, which keeps the casts to
        ''' tblDigestDataRow valid.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDigestDataRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which row class it holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDigestDataRow)
        End Function
        
        ''' <summary>
        ''' Builds a tblDigestDataRowChangeEvent only when a handler is attached, after the base
        ''' event has fired.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblDigestDataRowChangedEvent) Is Nothing) Then
                RaiseEvent tblDigestDataRowChanged(Me, New tblDigestDataRowChangeEvent(CType(e.Row,tblDigestDataRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' A handler that throws here stops the change from completing, and the exception reaches
        ''' the caller.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblDigestDataRowChangingEvent) Is Nothing) Then
                RaiseEvent tblDigestDataRowChanging(Me, New tblDigestDataRowChangeEvent(CType(e.Row,tblDigestDataRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised after the base event. e.Row is then in the Deleted state, so only its Original
        ''' version can be read.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblDigestDataRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblDigestDataRowDeleted(Me, New tblDigestDataRowChangeEvent(CType(e.Row,tblDigestDataRow), e.Action))
            End If
        End Sub
    End Class
    
End Class
