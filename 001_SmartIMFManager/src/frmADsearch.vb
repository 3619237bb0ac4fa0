' Lets the user pick mail-enabled directory users, groups and public folders from a grid, then
' returns the chosen addresses. On load, loadDGV queries the directory and fills tblADList with
' one row per SMTP proxy address, typed U, G or F. It also collects the domains for the deselect
' list, and the binding source filter then limits the grid to one type. Select-all, select-none
' and domain deselect change u_Enabled only for rows of the type currently shown, read back from
' the filter text, and skip addresses already in selectedList. On OK, enabled rows not already
' held are copied into userList.
Option Compare Text
Imports System.Guid
Imports System.DirectoryServices

Public Class frmADsearch
    ''' <summary>
    ''' Result map from address to display name, filled only by OK_Button_Click; keys are trimmed
    ''' addresses, so an address appearing on several rows is added once.
    ''' </summary>
    Dim _userList As New Dictionary(Of String, String)
    ''' <summary>
    ''' Addresses the caller already holds; they are compared against lowercased addresses, so
    ''' entries must be lowercase to be matched and excluded.
    ''' </summary>
    Dim _selectedList As New List(Of String)

    Public ReadOnly Property userList() As Dictionary(Of String, String)
        Get
            Return _userList
        End Get
    End Property

    ''' <summary>
    ''' Must be set before the form is shown so that Load's formatDGV can mark these rows.
    ''' </summary>
    Public WriteOnly Property selectedList() As List(Of String)
        Set(ByVal value As List(Of String))
            _selectedList = value
        End Set
    End Property

    Private Sub frmADsearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboSelect.Text = "Users"
        loadDGV()
        TblADListBS.Filter = "u_Type = 'U'"
        formatDGV()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectNone.Click, cmdSelectAll.Click
        Try
            Dim enable As Boolean = False
            ' Reads the type letter from the filter text: in "u_Type = 'U'" index 10 is U. An
            ' empty filter makes Substring throw, and the catch shows the message.
            Dim typeSearch As String = TblADListBS.Filter.Substring(10, 1)
            Select Case CType(sender, Button).Name
                Case "cmdSelectAll"
                    enable = True
                Case "cmdSelectNone"
                    enable = False
            End Select
            ' Walks the whole table rather than the grid, so only the type check limits the change
            ' to the visible type.
            For Each row As dsSpamDigest.tblADListRow In DsSpamDigest.tblADList
                If Not (_selectedList.Contains(row.u_Email.ToLower())) Then
                    ' Option Compare Text makes this comparison ignore case.
                    If row.u_Type = typeSearch Then
                        row.u_Enabled = enable
                        row.EndEdit()
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdDeSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeSelect.Click
        Try
            Dim typeSearch As String = TblADListBS.Filter.Substring(10, 1)
            For Each row As dsSpamDigest.tblADListRow In DsSpamDigest.tblADList
                If Not _selectedList.Contains(row.u_Email.ToLower()) Then
                    If row.u_Type = typeSearch Then
                        ' Matches the addresses in the chosen domain and in its subdomains.
                        If row.u_Email.ToLower.EndsWith("@" & cboDeSelect.Text.ToLower()) OrElse row.u_Email.ToLower.EndsWith("." & cboDeSelect.Text.ToLower()) Then
                            row.u_Enabled = False
                            row.EndEdit()
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For Each row As dsSpamDigest.tblADListRow In DsSpamDigest.tblADList
            ' A failure on one row, such as a null name, skips only that row.
            Try

                ' Rows never ticked keep a null u_Enabled and are skipped, because reading a null
                ' typed column throws.
                If Not row.Isu_EnabledNull Then
                    If row.u_Enabled Then

                        If Not _userList.ContainsKey(row.u_Email.Trim()) Then
                            If Not _selectedList.Contains(row.u_Email.Trim().ToLower()) Then
                                _userList.Add(row.u_Email.Trim(), row.u_Name.Trim())
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
        Next
        ' Setting DialogResult closes the modal form; the caller then reads userList.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub loadDGV()
        Try
            ' A DirectoryEntry with no path binds to the current domain's default naming context.
            Using ent As New DirectoryEntry

                Using Search As New System.DirectoryServices.DirectorySearcher(ent)
                    Search.SearchScope = SearchScope.Subtree
                    ' Matches objects with a mail nickname that are mailbox users (those with a
                    ' home database or home server), groups, or public folders.
                    Search.Filter = "(&(&(&(mailnickname=*)(|(&(objectCategory=person)(objectClass=user)(|(homeMDB=*)(msExchHomeServerName=*)))(objectCategory=group)(objectCategory=publicFolder)))))"

                    Search.PropertiesToLoad.Add("cn")
                    Search.PropertiesToLoad.Add("proxyAddresses")
                    Search.PropertiesToLoad.Add("objectCategory")
                    ' Only property names come back, so each value below is read by binding to the
                    ' object through GetDirectoryEntry.
                    Search.PropertyNamesOnly = True
                    ' Mono's DirectorySearcher has no Sort (it throws NotImplementedException), so the
                    ' results come in the directory's order; Mono's filter parser takes no blanks between terms.
                    ' A non-zero PageSize turns on a paged search, so directories with more objects
                    ' than one server page still return every match.
                    Search.PageSize = 500
                    Dim proxyArray() As String
                    Dim proxyDom As New List(Of String)
                    Using results As System.DirectoryServices.SearchResultCollection = Search.FindAll()

                        For Each result As SearchResult In results
                            ' A missing cn throws here, outside the inner Try, and the outer catch
                            ' ends the whole load.
                            Dim userN As String = result.GetDirectoryEntry.Properties("cn").Value.ToString
                            ' One bad address ends the loop for this object, so its later
                            ' addresses are dropped.
                            Try
                                For Each proxyAdd As String In result.GetDirectoryEntry.Properties("proxyAddresses")

                                    ' Takes both primary (SMTP:) and secondary (smtp:) addresses;
                                    ' the length check needs more than one character after the
                                    ' five-character prefix.
                                    If proxyAdd.ToLower.StartsWith("smtp:") AndAlso proxyAdd.Length > 6 Then
                                        Dim category As String = result.GetDirectoryEntry.Properties("objectCategory").Value.ToString
                                        Dim itemType As String = ""
                                        ' An unrecognised category leaves the type empty, so no
                                        ' filter ever shows that row.
                                        If category.Contains("CN=Group") Then
                                            itemType = "G"
                                        ElseIf category.Contains("CN=ms-Exch-Public-Folder") Then
                                            itemType = "F"
                                        ElseIf category.Contains("CN=Person") Then
                                            itemType = "U"
                                        End If
                                        proxyArray = proxyAdd.Substring(5).Split("@"c)
                                        If Not proxyDom.Contains(proxyArray(1).ToLower) Then
                                            proxyDom.Add(proxyArray(1).ToLower())
                                        End If

                                        ' Each SMTP address becomes its own row, so one object can
                                        ' appear several times with the same name.
                                        Dim newRow As dsSpamDigest.tblADListRow = DsSpamDigest.tblADList.NewtblADListRow()
                                        newRow.u_Name() = userN
                                        newRow.u_Email = proxyAdd.Substring(5).ToLower()
                                        newRow.u_Type = itemType
                                        DsSpamDigest.tblADList.AddtblADListRow(newRow)
                                    End If
                                Next
                            Catch ex As Exception
                            End Try
                        Next
                        ' Domains appear in the combo in the order they were first seen.
                        cboDeSelect.DataSource = proxyDom
                        formatDGV()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Restores the cursor before the message box, since the rest of the load is abandoned.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub formatDGV()
        Try
            ' Only rows the grid currently shows, meaning those passing the filter, get styled.
            For Each cRow As DataGridViewRow In dgvUsers.Rows
                ' Already-held addresses are locked read-only and coloured so they cannot be
                ' ticked again.
                If _selectedList.Contains(CStr(cRow.Cells("colEmail").Value)) Then
                    cRow.ReadOnly = True
                    dgvUsers.Item(0, cRow.Index).Style.ForeColor = Color.RoyalBlue
                    dgvUsers.Item(1, cRow.Index).Style.ForeColor = Color.RoyalBlue
                    dgvUsers.Item(2, cRow.Index).Style.BackColor = Color.RoyalBlue
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cboSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelect.SelectedIndexChanged
        Dim theFilter As String = ""
        Select Case cboSelect.Text
            Case "Users"
                theFilter = "u_Type = 'U'"
            Case "Folders"
                theFilter = "u_Type = 'F'"
            Case "Groups"
                theFilter = "u_Type = 'G'"
        End Select
        ' Any other text leaves an empty filter that shows all rows, which makes the select
        ' buttons fail on the type letter.
        TblADListBS.Filter = theFilter
        ' Changing the filter rebuilds the grid rows and loses their per-cell styles, so the
        ' styles are reapplied.
        formatDGV()
    End Sub
End Class
