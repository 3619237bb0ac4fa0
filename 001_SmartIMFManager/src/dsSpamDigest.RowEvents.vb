' Gives typed access to the day-named columns of a tblNotify row in the dsSpamDigest DataSet, and
' defines the event-argument classes and handler delegates for the DataSet's eight typed row
' types. Each day has a Boolean column and a String "hours" column, and each column has a property
' plus an Is...Null / Set...Null pair. Every getter reads the cell through the DataRow indexer,
' using the column object held by the row's tabletblNotify table reference. A getter turns a
' failed cast into StrongTypingException, so a caller that may meet an empty cell must call the
' matching Is...Null method before reading. Each event-argument class only carries one typed row
' and the DataRowAction that happened to it, and its delegate fixes the handler signature that
' receives it.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class dsSpamDigest
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblNotifyRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Reads the n_MONhours cell as a String. A DBNull cell cannot be converted, so on an empty
        ''' cell the getter throws instead of returning Nothing or an empty string; call
        ''' Isn_MONhoursNull first when the cell may be empty.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_MONhours() As String
            Get
                ' Only the cast is wrapped, so the caller gets a typed-DataSet exception that
                ' names column and table, and the original cast error is kept as its inner
                ' exception.
                Try 
                    Return CType(Me(Me.tabletblNotify.n_MONhoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' The message assumes that the cast failed because the cell held DBNull.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_MONhours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                ' The write goes through the DataRow indexer, so the column's type conversion and
                ' the row's change tracking apply exactly as for an untyped assignment.
                Me(Me.tabletblNotify.n_MONhoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' A null cell does not read as False. After Setn_TUENull, reading n_TUE throws
        ''' StrongTypingException, so code that treats "unset" as "off" must test Isn_TUENull
        ''' itself.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_TUE() As Boolean
            Get
                Try 
                    ' CType from a Boolean cell returns the stored value unchanged, while
                    ' CType(DBNull, Boolean) raises the InvalidCastException caught below.
                    Return CType(Me(Me.tabletblNotify.n_TUEColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_TUE' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_TUEColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String companion of the n_TUE flag. It follows the same read rule: a DBNull cell throws,
        ''' and any stored string, including an empty one, is returned as-is.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_TUEhours() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_TUEhoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    ' Raised here rather than letting the raw cast error escape, which keeps
                    ' failures from every typed column in one exception type.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_TUEhours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_TUEhoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flag for the WED column. Reading it when the cell is DBNull throws, so test
        ''' Isn_WEDNull before reading in any path that may see unfilled rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_WED() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_WEDColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_WED' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                ' Assigning True or False here replaces a DBNull cell, after which Isn_WEDNull
                ' returns False.
                Me(Me.tabletblNotify.n_WEDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String hours value paired with n_WED. The getter does not parse or check the text, so
        ''' any format rules are left to the code that reads it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_WEDhours() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_WEDhoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_WEDhours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_WEDhoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flag for the THU column, with the same DBNull-throws rule as the other day
        ''' flags.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_THU() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_THUColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_THU' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_THUColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String paired with n_THU. An empty cell surfaces as StrongTypingException, not as an
        ''' empty string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_THUhours() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_THUhoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_THUhours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                ' The setter does not check n_THU first, so an hours value can be stored whatever
                ' the flag holds.
                Me(Me.tabletblNotify.n_THUhoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flag for the FRI column, read through the row indexer with the shared
        ''' cast-and-wrap pattern.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_FRI() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_FRIColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_FRI' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_FRIColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String paired with n_FRI. Use Isn_FRIhoursNull to tell an unset cell from a stored
        ''' value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_FRIhours() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_FRIhoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_FRIhours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_FRIhoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flag for the SAT column. A missing value throws on read rather than defaulting.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_SAT() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_SATColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_SAT' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_SATColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String paired with n_SAT, with the same null rule as the other hours properties.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_SAThours() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_SAThoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_SAThours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_SAThoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flag for the SUN column. For example, after Setn_SUNNull, Isn_SUNNull returns
        ''' True and reading n_SUN throws StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_SUN() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_SUNColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_SUN' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_SUNColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' String paired with n_SUN. It is last in the day sequence but is otherwise handled
        ''' exactly like the others.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_SUNhours() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblNotify.n_SUNhoursColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'n_SUNhours' in table 'tblNotify' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblNotify.n_SUNhoursColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataRow.IsNull reports whether the n_MON cell holds DBNull. This is the guard to call
        ''' before reading that column through a typed getter, which would throw on the same cell.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_MONNull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_MONColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_MONNull()
            ' Convert.DBNull is the same object as DBNull.Value, so the cell becomes a database
            ' null and Isn_MONNull then returns True.
            Me(Me.tabletblNotify.n_MONColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Guard for n_MONhours. It returns True exactly when that getter would throw because of
        ''' DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_MONhoursNull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_MONhoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_MONhoursNull()
            ' Clears the cell to DBNull. Unlike assigning an empty string, this makes
            ' Isn_MONhoursNull return True.
            Me(Me.tabletblNotify.n_MONhoursColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Null check for the TUE flag. Pair it with n_TUE so that an unset flag can be told apart
        ''' from False.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_TUENull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_TUEColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_TUENull()
            ' Marks the TUE flag as unset. Any later read of n_TUE throws until a Boolean is
            ' assigned.
            Me(Me.tabletblNotify.n_TUEColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_TUEhoursNull() As Boolean
            ' Null check for n_TUEhours, done through the same table column object that the getter
            ' uses.
            Return Me.IsNull(Me.tabletblNotify.n_TUEhoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_TUEhoursNull()
            Me(Me.tabletblNotify.n_TUEhoursColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_WEDNull() As Boolean
            ' Null check for the WED flag.
            Return Me.IsNull(Me.tabletblNotify.n_WEDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_WEDNull()
            ' Writes DBNull to the WED flag and leaves n_WEDhours unchanged, because each column
            ' is cleared on its own.
            Me(Me.tabletblNotify.n_WEDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_WEDhoursNull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_WEDhoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_WEDhoursNull()
            ' Clears only the WED hours cell. The Boolean flag keeps its value.
            Me(Me.tabletblNotify.n_WEDhoursColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_THUNull() As Boolean
            ' Null check for the THU flag.
            Return Me.IsNull(Me.tabletblNotify.n_THUColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_THUNull()
            Me(Me.tabletblNotify.n_THUColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_THUhoursNull() As Boolean
            ' Null check for n_THUhours.
            Return Me.IsNull(Me.tabletblNotify.n_THUhoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_THUhoursNull()
            Me(Me.tabletblNotify.n_THUhoursColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_FRINull() As Boolean
            ' Null check for the FRI flag.
            Return Me.IsNull(Me.tabletblNotify.n_FRIColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_FRINull()
            Me(Me.tabletblNotify.n_FRIColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_FRIhoursNull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_FRIhoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_FRIhoursNull()
            ' Clears the FRI hours cell to DBNull.
            Me(Me.tabletblNotify.n_FRIhoursColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_SATNull() As Boolean
            ' Null check for the SAT flag.
            Return Me.IsNull(Me.tabletblNotify.n_SATColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_SATNull()
            Me(Me.tabletblNotify.n_SATColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_SAThoursNull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_SAThoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_SAThoursNull()
            ' Clears the SAT hours cell to DBNull.
            Me(Me.tabletblNotify.n_SAThoursColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_SUNNull() As Boolean
            ' Null check for the SUN flag.
            Return Me.IsNull(Me.tabletblNotify.n_SUNColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_SUNNull()
            Me(Me.tabletblNotify.n_SUNColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isn_SUNhoursNull() As Boolean
            Return Me.IsNull(Me.tabletblNotify.n_SUNhoursColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setn_SUNhoursNull()
            ' Clears the SUN hours cell to DBNull, completing the clear method for each day
            ' column.
            Me(Me.tabletblNotify.n_SUNhoursColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblGlobalRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row the event refers to. Only the constructor assigns it, so it stays fixed for the life
        ''' of the argument object.
        ''' </summary>
        Private eventRow As tblGlobalRow
        
        ''' <summary>
        ''' What happened to the row, as a System.Data.DataRowAction value such as Add, Change,
        ''' Delete, Commit or Rollback.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblGlobalRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblGlobalRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblADListRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Typed tblADListRow that the event concerns. It is set once in the constructor.
        ''' </summary>
        Private eventRow As tblADListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblADListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblADListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblDomainExclusionsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The tblDomainExclusionsRow that the event concerns.
        ''' </summary>
        Private eventRow As tblDomainExclusionsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblDomainExclusionsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblDomainExclusionsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblAddressExclusionsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The tblAddressExclusionsRow that the event concerns.
        ''' </summary>
        Private eventRow As tblAddressExclusionsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblAddressExclusionsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblAddressExclusionsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblDigestRecipientsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The tblDigestRecipientsRow that the event concerns.
        ''' </summary>
        Private eventRow As tblDigestRecipientsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblDigestRecipientsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblDigestRecipientsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblUserListRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The tblUserListRow that the event concerns.
        ''' </summary>
        Private eventRow As tblUserListRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblUserListRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblUserListRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblDigestDataRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The tblDigestDataRow that the event concerns.
        ''' </summary>
        Private eventRow As tblDigestDataRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblDigestDataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblDigestDataRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class tblNotifyRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The tblNotifyRow that the event concerns, so a handler can read the day properties above
        ''' through it.
        ''' </summary>
        Private eventRow As tblNotifyRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As tblNotifyRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As tblNotifyRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for tblADList row events. It receives the sender and the typed argument
    ''' object defined above.
    ''' </summary>
    Public Delegate Sub tblADListRowChangeEventHandler(ByVal sender As Object, ByVal e As tblADListRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblAddressExclusions row events.
    ''' </summary>
    Public Delegate Sub tblAddressExclusionsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblAddressExclusionsRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblDigestData row events.
    ''' </summary>
    Public Delegate Sub tblDigestDataRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDigestDataRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblDigestRecipients row events.
    ''' </summary>
    Public Delegate Sub tblDigestRecipientsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDigestRecipientsRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblDomainExclusions row events.
    ''' </summary>
    Public Delegate Sub tblDomainExclusionsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDomainExclusionsRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblGlobal row events.
    ''' </summary>
    Public Delegate Sub tblGlobalRowChangeEventHandler(ByVal sender As Object, ByVal e As tblGlobalRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblNotify row events. The argument's Row property exposes the typed
    ''' day columns.
    ''' </summary>
    Public Delegate Sub tblNotifyRowChangeEventHandler(ByVal sender As Object, ByVal e As tblNotifyRowChangeEvent)

    ''' <summary>
    ''' Handler signature for tblUserList row events. It is the last of the eight delegates, one per
    ''' event-argument class.
    ''' </summary>
    Public Delegate Sub tblUserListRowChangeEventHandler(ByVal sender As Object, ByVal e As tblUserListRowChangeEvent)

End Class
