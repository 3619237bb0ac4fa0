Option Compare Text
Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsWhitelistRules"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Partial Public Class dsWhitelistRules
    Inherits Global.System.Data.DataSet
    
    Private tabletblRules As tblRulesDataTable
    
    Private tabletblRuleLines As tblRuleLinesDataTable
    
    Private tabletblHeaderFields As tblHeaderFieldsDataTable
    
    Private relationFK_tblRules_tblRuleLines As Global.System.Data.DataRelation
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblRules() As tblRulesDataTable
        Get
            Return Me.tabletblRules
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblRuleLines() As tblRuleLinesDataTable
        Get
            Return Me.tabletblRuleLines
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblHeaderFields() As tblHeaderFieldsDataTable
        Get
            Return Me.tabletblHeaderFields
        End Get
    End Property
    
    ''' <summary>
    ''' The schema lives here, so a file read with XmlReadMode.IgnoreSchema still lands in these
    ''' tables, keys and relation.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "dsWhitelistRules"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsWhitelistRules.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblRules = New tblRulesDataTable()
        MyBase.Tables.Add(Me.tabletblRules)
        Me.tabletblRuleLines = New tblRuleLinesDataTable()
        MyBase.Tables.Add(Me.tabletblRuleLines)
        Me.tabletblHeaderFields = New tblHeaderFieldsDataTable()
        MyBase.Tables.Add(Me.tabletblHeaderFields)
        ' Deleting a rule deletes its lines; a new rule's r_ID is carried to its lines.
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("FK_tblRules_tblRuleLines", New Global.System.Data.DataColumn() {Me.tabletblRules.r_IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblRuleLines.l_ParentIDColumn})
        Me.tabletblRuleLines.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationFK_tblRules_tblRuleLines = New Global.System.Data.DataRelation("FK_tblRules_tblRuleLines", New Global.System.Data.DataColumn() {Me.tabletblRules.r_IDColumn}, New Global.System.Data.DataColumn() {Me.tabletblRuleLines.l_ParentIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblRules_tblRuleLines)
    End Sub
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblRulesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnr_ID As Global.System.Data.DataColumn
        
        Private columnr_Name As Global.System.Data.DataColumn
        
        Private columnr_Enabled As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblRules"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property r_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnr_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property r_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnr_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property r_EnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnr_Enabled
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnr_ID = New Global.System.Data.DataColumn("r_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnr_ID)
            Me.columnr_Name = New Global.System.Data.DataColumn("r_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnr_Name)
            Me.columnr_Enabled = New Global.System.Data.DataColumn("r_Enabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnr_Enabled)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnr_ID}, true))
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint2", New Global.System.Data.DataColumn() {Me.columnr_Name}, false))
            ' New rows take the next r_ID, so callers never set it.
            Me.columnr_ID.AutoIncrement = true
            Me.columnr_ID.AutoIncrementSeed = 1
            Me.columnr_ID.AllowDBNull = false
            Me.columnr_ID.Unique = true
            ' frmWhiteList reports these two as "Name cannot be empty" and "Name must be unique".
            Me.columnr_Name.AllowDBNull = false
            Me.columnr_Name.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblRulesRow() As tblRulesRow
            Return CType(Me.NewRow,tblRulesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblRulesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblRulesRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblRuleLinesDataTable
        Inherits Global.System.Data.DataTable
        
        Private columnl_ID As Global.System.Data.DataColumn
        
        Private columnl_ParentID As Global.System.Data.DataColumn
        
        Private columnl_Field As Global.System.Data.DataColumn
        
        Private columnl_SearchValue As Global.System.Data.DataColumn
        
        Private columnl_Enabled As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblRuleLines"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property l_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property l_ParentIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl_ParentID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property l_FieldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl_Field
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property l_SearchValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl_SearchValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property l_EnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnl_Enabled
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnl_ID = New Global.System.Data.DataColumn("l_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl_ID)
            Me.columnl_ParentID = New Global.System.Data.DataColumn("l_ParentID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl_ParentID)
            Me.columnl_Field = New Global.System.Data.DataColumn("l_Field", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl_Field)
            Me.columnl_SearchValue = New Global.System.Data.DataColumn("l_SearchValue", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl_SearchValue)
            Me.columnl_Enabled = New Global.System.Data.DataColumn("l_Enabled", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnl_Enabled)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnl_ID}, true))
            Me.columnl_ID.AutoIncrement = true
            Me.columnl_ID.AutoIncrementSeed = 1
            Me.columnl_ID.AllowDBNull = false
            Me.columnl_ID.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblRuleLinesRow() As tblRuleLinesRow
            Return CType(Me.NewRow,tblRuleLinesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblRuleLinesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblRuleLinesRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblHeaderFieldsDataTable
        Inherits Global.System.Data.DataTable
        
        Private columnFieldName As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblHeaderFields"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FieldNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFieldName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnFieldName = New Global.System.Data.DataColumn("FieldName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFieldName)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewtblHeaderFieldsRow() As tblHeaderFieldsRow
            Return CType(Me.NewRow,tblHeaderFieldsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblHeaderFieldsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblHeaderFieldsRow)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblRulesRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblRules As tblRulesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblRules = CType(Me.Table,tblRulesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property r_Name() As String
            Get
                Return CType(Me(Me.tabletblRules.r_NameColumn),String)
            End Get
            Set
                Me(Me.tabletblRules.r_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property r_Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblRules.r_EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'r_Enabled' in table 'tblRules' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblRules.r_EnabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isr_EnabledNull() As Boolean
            Return Me.IsNull(Me.tabletblRules.r_EnabledColumn)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblRuleLinesRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblRuleLines As tblRuleLinesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblRuleLines = CType(Me.Table,tblRuleLinesDataTable)
        End Sub
        
        ''' <summary>
        ''' A line without a field reads as an empty string, so the loader's IsNullOrEmpty test
        ''' skips it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property l_Field() As String
            Get
                If Me.IsNull(Me.tabletblRuleLines.l_FieldColumn) Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletblRuleLines.l_FieldColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletblRuleLines.l_FieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property l_SearchValue() As String
            Get
                If Me.IsNull(Me.tabletblRuleLines.l_SearchValueColumn) Then
                    Return String.Empty
                Else
                    Return CType(Me(Me.tabletblRuleLines.l_SearchValueColumn),String)
                End If
            End Get
            Set
                Me(Me.tabletblRuleLines.l_SearchValueColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property l_Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblRuleLines.l_EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'l_Enabled' in table 'tblRuleLines' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblRuleLines.l_EnabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isl_EnabledNull() As Boolean
            Return Me.IsNull(Me.tabletblRuleLines.l_EnabledColumn)
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblHeaderFieldsRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblHeaderFields As tblHeaderFieldsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblHeaderFields = CType(Me.Table,tblHeaderFieldsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FieldName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblHeaderFields.FieldNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FieldName' in table 'tblHeaderFields' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblHeaderFields.FieldNameColumn) = value
            End Set
        End Property
    End Class
    
End Class
