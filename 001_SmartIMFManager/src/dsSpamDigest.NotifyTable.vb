Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class dsSpamDigest
    Inherits Global.System.Data.DataSet

    Partial Public Class tblDigestDataDataTable
        Inherits Global.System.Data.DataTable

        ''' <summary>
        ''' Calls the base OnRowDeleting first, so handlers on the untyped RowDeleting event run
        ''' before subscribers of tblDigestDataRowDeleting.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            ' Wraps the row, cast to tblDigestDataRow, and the action from the base arguments into
            ' the typed event arguments.
            RaiseEvent tblDigestDataRowDeleting(Me, New tblDigestDataRowChangeEvent(CType(e.Row,tblDigestDataRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once rather than marking it Deleted.
        ''' No deletion is left behind for a later update pass to send on; use the row's Delete
        ''' method when one is needed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblDigestDataRow(ByVal row As tblDigestDataRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Builds the XML Schema complex type that stands for this table: a wildcard sequence plus
        ''' two fixed attributes. It also makes sure the whole dsSpamDigest schema is in xs, adding
        ''' it only when no byte-identical schema with the same target namespace is already there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsSpamDigest = New dsSpamDigest
            ' The first wildcard admits zero or more elements from the XML Schema namespace. This
            ' lets an inline schema come before the table data.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard sets MinOccurs to 1 and leaves MaxOccurs at its default of 1.
            ' That means exactly one element from the diffgram namespace, the format DataSet uses
            ' to carry row data and row state.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            ' The fixed namespace value is read from a new dsSpamDigest, so it follows whatever
            ' namespace that class sets when it is built.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            ' This literal must match the class name. Renaming the class without changing it
            ' leaves the schema naming a type that no longer exists.
            attribute2.FixedValue = "tblDigestDataDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' GetSchemaSerializable gives the schema of the whole dataset, not just this table.
            ' This is why the check and the add below work at dataset level.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' When xs has nothing under this target namespace, the comparison is skipped and the
            ' schema goes straight to xs.Add.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is written once into s1 and kept as the reference bytes
                    ' for every candidate.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' Truncating s2 before each candidate is written keeps bytes from an
                        ' earlier, longer schema out of the comparison and out of the length
                        ' check.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Equal length is a cheap first filter. A 1200-byte candidate against a
                        ' 1180-byte s1 is skipped without reading a byte, while a 1200-byte one
                        ' goes on to the byte loop.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The loop body is empty and all the work sits in the condition. Each
                            ' test reads one byte from each stream, so both positions move forward
                            ' together while the bytes agree.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 counts as a match, and the method returns at
                            ' once without adding the schema again. When the loop stops early on a
                            ' differing byte, the next candidate is tried.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The Finally block runs even when the Return inside the Try leaves early, so
                    ' both memory streams are closed on every exit path.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' This is reached when xs lacks the namespace or when no candidate was judged equal.
            ' The dataset schema is added, and the same complex type is returned as on the match
            ' path.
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
    Public Class tblNotifyDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable

        ''' <summary>
        ''' Each column field holds the DataColumn object that InitClass creates or that InitVars
        ''' finds by name. The typed accessors and row code reach columns through these fields
        ''' rather than by string lookup.
        ''' </summary>
        Private columnn_MON As Global.System.Data.DataColumn

        ''' <summary>
        ''' Each day has a Boolean column followed by a String hours column. The pairs run from MON
        ''' to SUN, giving fourteen columns in all.
        ''' </summary>
        Private columnn_MONhours As Global.System.Data.DataColumn

        Private columnn_TUE As Global.System.Data.DataColumn

        Private columnn_TUEhours As Global.System.Data.DataColumn

        Private columnn_WED As Global.System.Data.DataColumn

        Private columnn_WEDhours As Global.System.Data.DataColumn

        Private columnn_THU As Global.System.Data.DataColumn

        Private columnn_THUhours As Global.System.Data.DataColumn

        Private columnn_FRI As Global.System.Data.DataColumn

        Private columnn_FRIhours As Global.System.Data.DataColumn

        Private columnn_SAT As Global.System.Data.DataColumn

        Private columnn_SAThours As Global.System.Data.DataColumn

        Private columnn_SUN As Global.System.Data.DataColumn

        Private columnn_SUNhours As Global.System.Data.DataColumn

        ''' <summary>
        ''' TableName is set before InitClass, and the columns are built inside BeginInit and
        ''' EndInit, so the table is initialized as one unit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblNotify"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies naming and sizing settings from another table but not its columns or rows. The
        ''' source table must belong to a DataSet, because its DataSet's settings are read for
        ''' comparison.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' The value is copied only when it differs from the DataSet's. When it matches, this
            ' table keeps inheriting the setting from the DataSet it joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their ToString names, so two CultureInfo objects for the
            ' same culture count as equal and nothing is copied.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Option Compare Text makes this comparison ignore letter case. A namespace that
            ' differs from the DataSet's only in case is therefore not copied.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are always copied, with no comparison to the DataSet.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor rebuilds the columns from the serialized data. InitVars then binds
        ''' the typed fields to them by name, because InitClass is not run on this path.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the bound field, which is Nothing if the table has no column of that name when
        ''' InitVars runs.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_MONColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_MON
            End Get
        End Property

        ''' <summary>
        ''' The hours columns are typed as String, so their content is not checked against any
        ''' format here.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_MONhoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_MONhours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_TUEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_TUE
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_TUEhoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_TUEhours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_WEDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_WED
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_WEDhoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_WEDhours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_THUColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_THU
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_THUhoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_THUhours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_FRIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_FRI
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_FRIhoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_FRIhours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_SATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_SAT
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_SAThoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_SAThours
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_SUNColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_SUN
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property n_SUNhoursColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_SUNhours
            End Get
        End Property

        ''' <summary>
        ''' Browsable(false) hides Count from designer property grids. Count includes rows in the
        ''' Deleted state until their changes are accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the given index to tblNotifyRow. An index outside 0 to Count minus 1
        ''' throws an out-of-range exception from the Rows collection.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblNotifyRow
            Get
                Return CType(Me.Rows(index),tblNotifyRow)
            End Get
        End Property

        ''' <summary>
        ''' The Changing event fires before a row change is committed and the Changed event after
        ''' it. Each is raised only after the matching base event.
        ''' </summary>
        Public Event tblNotifyRowChanging As tblNotifyRowChangeEventHandler

        Public Event tblNotifyRowChanged As tblNotifyRowChangeEventHandler

        ''' <summary>
        ''' The Deleting event fires before a row is marked Deleted and the Deleted event after. On
        ''' both, the row is already cast to tblNotifyRow.
        ''' </summary>
        Public Event tblNotifyRowDeleting As tblNotifyRowChangeEventHandler

        Public Event tblNotifyRowDeleted As tblNotifyRowChangeEventHandler

        ''' <summary>
        ''' The row should come from NewtblNotifyRow on this table. Adding a row that already
        ''' belongs to a table throws from Rows.Add.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddtblNotifyRow(ByVal row As tblNotifyRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Argument order follows the column order in InitClass. Passing (True, "a", False, "b",
        ''' ...) puts True in n_MON at index 0, "a" in n_MONhours at index 1, False in n_TUE at
        ''' index 2, and so on up to n_SUNhours at index 13.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddtblNotifyRow(ByVal n_MON As Boolean, ByVal n_MONhours As String, ByVal n_TUE As Boolean, ByVal n_TUEhours As String, ByVal n_WED As Boolean, ByVal n_WEDhours As String, ByVal n_THU As Boolean, ByVal n_THUhours As String, ByVal n_FRI As Boolean, ByVal n_FRIhours As String, ByVal n_SAT As Boolean, ByVal n_SAThours As String, ByVal n_SUN As Boolean, ByVal n_SUNhours As String) As tblNotifyRow
            Dim rowtblNotifyRow As tblNotifyRow = CType(Me.NewRow,tblNotifyRow)
            Dim columnValuesArray() As Object = New Object() {n_MON, n_MONhours, n_TUE, n_TUEhours, n_WED, n_WEDhours, n_THU, n_THUhours, n_FRI, n_FRIhours, n_SAT, n_SAThours, n_SUN, n_SUNhours}
            ' ItemArray sets all fourteen cells in one call. A type mismatch, such as a
            ' non-Boolean value for a day column, throws here before the row is added.
            rowtblNotifyRow.ItemArray = columnValuesArray
            ' Adding raises the RowChanging and RowChanged events with the Add action before the
            ' row is returned.
            Me.Rows.Add(rowtblNotifyRow)
            Return rowtblNotifyRow
        End Function

        ''' <summary>
        ''' Enumerates Rows in collection order, including rows marked Deleted. Reading typed
        ''' properties on such a row throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' MyBase.Clone builds the copy through CreateInstance and copies the schema. InitVars then
        ''' rebinds the copy's column fields to the copy's own Columns by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblNotifyDataTable = CType(MyBase.Clone,tblNotifyDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Base DataTable operations that make new tables call this, so they get a
            ' tblNotifyDataTable with its columns rather than a plain DataTable.
            Return New tblNotifyDataTable
        End Function

        ''' <summary>
        ''' Looks up each column by name. A name not present in Columns leaves its field Nothing,
        ''' and the matching accessor then returns Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnn_MON = MyBase.Columns("n_MON")
            Me.columnn_MONhours = MyBase.Columns("n_MONhours")
            Me.columnn_TUE = MyBase.Columns("n_TUE")
            Me.columnn_TUEhours = MyBase.Columns("n_TUEhours")
            Me.columnn_WED = MyBase.Columns("n_WED")
            Me.columnn_WEDhours = MyBase.Columns("n_WEDhours")
            Me.columnn_THU = MyBase.Columns("n_THU")
            Me.columnn_THUhours = MyBase.Columns("n_THUhours")
            Me.columnn_FRI = MyBase.Columns("n_FRI")
            Me.columnn_FRIhours = MyBase.Columns("n_FRIhours")
            Me.columnn_SAT = MyBase.Columns("n_SAT")
            Me.columnn_SAThours = MyBase.Columns("n_SAThours")
            Me.columnn_SUN = MyBase.Columns("n_SUN")
            Me.columnn_SUNhours = MyBase.Columns("n_SUNhours")
        End Sub

        ''' <summary>
        ''' The order of the Add calls fixes column positions, and AddtblNotifyRow relies on that
        ''' order through ItemArray. Inserting or moving a column here requires the same change
        ''' there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            ' A Nothing expression makes each column a plain stored value. MappingType.Element
            ' writes each value as a child element when the table is serialized to XML.
            Me.columnn_MON = New Global.System.Data.DataColumn("n_MON", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_MON)
            Me.columnn_MONhours = New Global.System.Data.DataColumn("n_MONhours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_MONhours)
            Me.columnn_TUE = New Global.System.Data.DataColumn("n_TUE", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_TUE)
            Me.columnn_TUEhours = New Global.System.Data.DataColumn("n_TUEhours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_TUEhours)
            Me.columnn_WED = New Global.System.Data.DataColumn("n_WED", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_WED)
            Me.columnn_WEDhours = New Global.System.Data.DataColumn("n_WEDhours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_WEDhours)
            Me.columnn_THU = New Global.System.Data.DataColumn("n_THU", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_THU)
            Me.columnn_THUhours = New Global.System.Data.DataColumn("n_THUhours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_THUhours)
            Me.columnn_FRI = New Global.System.Data.DataColumn("n_FRI", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_FRI)
            Me.columnn_FRIhours = New Global.System.Data.DataColumn("n_FRIhours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_FRIhours)
            Me.columnn_SAT = New Global.System.Data.DataColumn("n_SAT", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_SAT)
            Me.columnn_SAThours = New Global.System.Data.DataColumn("n_SAThours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_SAThours)
            Me.columnn_SUN = New Global.System.Data.DataColumn("n_SUN", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_SUN)
            Me.columnn_SUNhours = New Global.System.Data.DataColumn("n_SUNhours", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_SUNhours)
        End Sub

        ''' <summary>
        ''' The new row is detached: it is not in Rows until AddtblNotifyRow or Rows.Add is called
        ''' with it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblNotifyRow() As tblNotifyRow
            Return CType(Me.NewRow,tblNotifyRow)
        End Function

        ''' <summary>
        ''' NewRow builds every row through this method, so each row of this table is a
        ''' tblNotifyRow. The casts in Item and in the event methods depend on that.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblNotifyRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Tells the base table which DataRow subclass to use when it builds row arrays.
            Return GetType(tblNotifyRow)
        End Function

        ''' <summary>
        ''' Base handlers run first, then the typed event gets the same row cast to tblNotifyRow and
        ''' the same action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblNotifyRowChanged(Me, New tblNotifyRowChangeEvent(CType(e.Row,tblNotifyRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblNotifyRowChanging(Me, New tblNotifyRowChangeEvent(CType(e.Row,tblNotifyRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblNotifyRowDeleted(Me, New tblNotifyRowChangeEvent(CType(e.Row,tblNotifyRow), e.Action))
        End Sub

        ''' <summary>
        ''' Same order as the other event methods. The row is still readable here because it is not
        ''' yet marked Deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblNotifyRowDeleting(Me, New tblNotifyRowChangeEvent(CType(e.Row,tblNotifyRow), e.Action))
        End Sub

        ''' <summary>
        ''' Removes the row outright rather than marking it Deleted, so no deletion is recorded for
        ''' this row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovetblNotifyRow(ByVal row As tblNotifyRow)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Works the same way as the digest table's schema method. The one difference is the
        ''' tableTypeName value, which names this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsSpamDigest = New dsSpamDigest
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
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
            ' Must stay equal to the class name for the same reason as in the digest table's
            ' schema method.
            attribute2.FixedValue = "tblNotifyDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    ' Every schema in xs under the dataset's target namespace is a candidate. The
                    ' first one judged byte-equal to the dataset schema ends the method.
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' A match returns without changing xs. Otherwise the loop ends and the
                            ' dataset schema is added below.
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
            ' Either branch returns the same complex type. Only whether xs gains the dataset
            ' schema differs.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblGlobalRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Holds the owning table, cast once in the constructor, so each property reaches its
        ''' column through the typed table's column properties.
        ''' </summary>
        Private tabletblGlobal As tblGlobalDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The cast assumes the builder belongs to a tblGlobalDataTable. A row built for
            ' another table type fails here.
            Me.tabletblGlobal = CType(Me.Table,tblGlobalDataTable)
        End Sub

        ''' <summary>
        ''' A DBNull cell fails the String cast with InvalidCastException. The getter turns that
        ''' into StrongTypingException naming the column, so call Isg_GlobalEmailNull before
        ''' reading.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_GlobalEmail() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_GlobalEmailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_GlobalEmail' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter writes straight into the row. This raises the table's row change
                ' events and records a modified value.
                Me(Me.tabletblGlobal.g_GlobalEmailColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean columns behave the same way: reading a DBNull cell throws StrongTypingException
        ''' instead of returning False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_UseGlobalOver() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_UseGlobalOverColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_UseGlobalOver' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_UseGlobalOverColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_ShowSubject() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_ShowSubjectColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_ShowSubject' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_ShowSubjectColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Although the name suggests a flag, this column is read and written as a String.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_ShowLink() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_ShowLinkColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_ShowLink' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_ShowLinkColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and read as a String, like g_ShowLink. Any parsing of its content happens outside
        ''' this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_FilterSCL() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_FilterSCLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_FilterSCL' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_FilterSCLColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_FilterFromSelf() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_FilterFromSelfColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_FilterFromSelf' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_FilterFromSelfColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull cell throws on read. Callers that need a default must catch the exception or
        ''' check the cell with IsNull on the column.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_DigestEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_DigestEnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_DigestEnabled' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_DigestEnabledColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_EnableNonUser() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_EnableNonUserColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_EnableNonUser' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_EnableNonUserColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property g_EnableNotify() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblGlobal.g_EnableNotifyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'g_EnableNotify' in table 'tblGlobal' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblGlobal.g_EnableNotifyColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Checks the cell for DBNull without casting, so unlike the g_GlobalEmail getter it never
        ''' throws for a null value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_GlobalEmailNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_GlobalEmailColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_GlobalEmailNull()
            ' Writing Convert.DBNull clears the cell. Reading g_GlobalEmail afterwards throws
            ' StrongTypingException until a string is set.
            Me(Me.tabletblGlobal.g_GlobalEmailColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class
