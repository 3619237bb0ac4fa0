Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class dsSpamDigest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblGlobalRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_UseGlobalOverNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_UseGlobalOverColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_UseGlobalOverNull()
            Me(Me.tabletblGlobal.g_UseGlobalOverColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_ShowSubjectNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_ShowSubjectColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_ShowSubjectNull()
            Me(Me.tabletblGlobal.g_ShowSubjectColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_ShowLinkNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_ShowLinkColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_ShowLinkNull()
            Me(Me.tabletblGlobal.g_ShowLinkColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_FilterSCLNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_FilterSCLColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_FilterSCLNull()
            Me(Me.tabletblGlobal.g_FilterSCLColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_FilterFromSelfNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_FilterFromSelfColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_FilterFromSelfNull()
            Me(Me.tabletblGlobal.g_FilterFromSelfColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_DigestEnabledNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_DigestEnabledColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_DigestEnabledNull()
            Me(Me.tabletblGlobal.g_DigestEnabledColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_EnableNonUserNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_EnableNonUserColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_EnableNonUserNull()
            Me(Me.tabletblGlobal.g_EnableNonUserColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isg_EnableNotifyNull() As Boolean
            Return Me.IsNull(Me.tabletblGlobal.g_EnableNotifyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setg_EnableNotifyNull()
            Me(Me.tabletblGlobal.g_EnableNotifyColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblADListRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblADList As tblADListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblADList = CType(Me.Table,tblADListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Email() As String
            Get
                Return CType(Me(Me.tabletblADList.u_EmailColumn),String)
            End Get
            Set
                Me(Me.tabletblADList.u_EmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblADList.u_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_Name' in table 'tblADList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblADList.u_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Type() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblADList.u_TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_Type' in table 'tblADList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblADList.u_TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Domain() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblADList.u_DomainColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_Domain' in table 'tblADList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblADList.u_DomainColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Hide() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblADList.u_HideColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_Hide' in table 'tblADList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblADList.u_HideColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Enabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblADList.u_EnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_Enabled' in table 'tblADList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblADList.u_EnabledColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_NameNull() As Boolean
            Return Me.IsNull(Me.tabletblADList.u_NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_NameNull()
            Me(Me.tabletblADList.u_NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_TypeNull() As Boolean
            Return Me.IsNull(Me.tabletblADList.u_TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_TypeNull()
            Me(Me.tabletblADList.u_TypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_DomainNull() As Boolean
            Return Me.IsNull(Me.tabletblADList.u_DomainColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_DomainNull()
            Me(Me.tabletblADList.u_DomainColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_HideNull() As Boolean
            Return Me.IsNull(Me.tabletblADList.u_HideColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_HideNull()
            Me(Me.tabletblADList.u_HideColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_EnabledNull() As Boolean
            Return Me.IsNull(Me.tabletblADList.u_EnabledColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_EnabledNull()
            Me(Me.tabletblADList.u_EnabledColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblDomainExclusionsRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblDomainExclusions As tblDomainExclusionsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDomainExclusions = CType(Me.Table,tblDomainExclusionsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property e_Name() As String
            Get
                Return CType(Me(Me.tabletblDomainExclusions.e_NameColumn),String)
            End Get
            Set
                Me(Me.tabletblDomainExclusions.e_NameColumn) = value
            End Set
        End Property
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblAddressExclusionsRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblAddressExclusions As tblAddressExclusionsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblAddressExclusions = CType(Me.Table,tblAddressExclusionsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property e_Email() As String
            Get
                Return CType(Me(Me.tabletblAddressExclusions.e_EmailColumn),String)
            End Get
            Set
                Me(Me.tabletblAddressExclusions.e_EmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property e_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAddressExclusions.e_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'e_Name' in table 'tblAddressExclusions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAddressExclusions.e_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property e_Domain() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAddressExclusions.e_DomainColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'e_Domain' in table 'tblAddressExclusions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAddressExclusions.e_DomainColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property e_Type() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAddressExclusions.e_TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'e_Type' in table 'tblAddressExclusions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAddressExclusions.e_TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ise_NameNull() As Boolean
            Return Me.IsNull(Me.tabletblAddressExclusions.e_NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Sete_NameNull()
            Me(Me.tabletblAddressExclusions.e_NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ise_DomainNull() As Boolean
            Return Me.IsNull(Me.tabletblAddressExclusions.e_DomainColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Sete_DomainNull()
            Me(Me.tabletblAddressExclusions.e_DomainColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ise_TypeNull() As Boolean
            Return Me.IsNull(Me.tabletblAddressExclusions.e_TypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Sete_TypeNull()
            Me(Me.tabletblAddressExclusions.e_TypeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblDigestRecipientsRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblDigestRecipients As tblDigestRecipientsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDigestRecipients = CType(Me.Table,tblDigestRecipientsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property a_Name() As String
            Get
                Return CType(Me(Me.tabletblDigestRecipients.a_NameColumn),String)
            End Get
            Set
                Me(Me.tabletblDigestRecipients.a_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property a_DigestEmail() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestRecipients.a_DigestEmailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'a_DigestEmail' in table 'tblDigestRecipients' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestRecipients.a_DigestEmailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isa_DigestEmailNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestRecipients.a_DigestEmailColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Seta_DigestEmailNull()
            Me(Me.tabletblDigestRecipients.a_DigestEmailColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblUserListRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblUserList As tblUserListDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblUserList = CType(Me.Table,tblUserListDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_EmailTEST() As String
            Get
                Return CType(Me(Me.tabletblUserList.u_EmailTESTColumn),String)
            End Get
            Set
                Me(Me.tabletblUserList.u_EmailTESTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_Name() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUserList.u_NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_Name' in table 'tblUserList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUserList.u_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_DigestTO() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblUserList.u_DigestTOColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_DigestTO' in table 'tblUserList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUserList.u_DigestTOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property u_DefaultSMTP() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblUserList.u_DefaultSMTPColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'u_DefaultSMTP' in table 'tblUserList' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblUserList.u_DefaultSMTPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_NameNull() As Boolean
            Return Me.IsNull(Me.tabletblUserList.u_NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_NameNull()
            Me(Me.tabletblUserList.u_NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_DigestTONull() As Boolean
            Return Me.IsNull(Me.tabletblUserList.u_DigestTOColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_DigestTONull()
            Me(Me.tabletblUserList.u_DigestTOColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isu_DefaultSMTPNull() As Boolean
            Return Me.IsNull(Me.tabletblUserList.u_DefaultSMTPColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setu_DefaultSMTPNull()
            Me(Me.tabletblUserList.u_DefaultSMTPColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblDigestDataRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblDigestData As tblDigestDataDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDigestData = CType(Me.Table,tblDigestDataDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_Name() As String
            Get
                Return CType(Me(Me.tabletblDigestData.d_NameColumn),String)
            End Get
            Set
                Me(Me.tabletblDigestData.d_NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_Sender() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_SenderColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_Sender' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_SenderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_Recipient() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_RecipientColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_Recipient' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_RecipientColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_EMLfrom() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_EMLfromColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_EMLfrom' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_EMLfromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_EMLto() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_EMLtoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_EMLto' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_EMLtoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_EMLsubj() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_EMLsubjColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_EMLsubj' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_EMLsubjColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_EMLscl() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_EMLsclColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_EMLscl' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_EMLsclColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property d_EMLpath() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblDigestData.d_EMLpathColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'd_EMLpath' in table 'tblDigestData' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblDigestData.d_EMLpathColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_SenderNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_SenderColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_SenderNull()
            Me(Me.tabletblDigestData.d_SenderColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_RecipientNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_RecipientColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_RecipientNull()
            Me(Me.tabletblDigestData.d_RecipientColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_EMLfromNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_EMLfromColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_EMLfromNull()
            Me(Me.tabletblDigestData.d_EMLfromColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_EMLtoNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_EMLtoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_EMLtoNull()
            Me(Me.tabletblDigestData.d_EMLtoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_EMLsubjNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_EMLsubjColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_EMLsubjNull()
            Me(Me.tabletblDigestData.d_EMLsubjColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_EMLsclNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_EMLsclColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_EMLsclNull()
            Me(Me.tabletblDigestData.d_EMLsclColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isd_EMLpathNull() As Boolean
            Return Me.IsNull(Me.tabletblDigestData.d_EMLpathColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setd_EMLpathNull()
            Me(Me.tabletblDigestData.d_EMLpathColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Partial Public Class tblNotifyRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblNotify As tblNotifyDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblNotify = CType(Me.Table,tblNotifyDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_MON() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_MONColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_MON' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_MONColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
