' Lets the user choose one message filter and returns it as an expression string in viewFilter. On
' load it fills the recipient list with SMTP addresses from the directory, then parses any
' expression already in viewFilter back into a checked radio button and a value. The radio
' buttons' change handler records the filtered field and enables the matching input. The OK button
' joins that field with the typed or chosen value into a like-pattern, or into the directory-only
' flag. Option Compare Text makes the Select Case name matches ignore case.
Option Compare Text

Public Class frmFilter
    ''' <summary>
    ''' Holds the expression both ways: it must be set before the form loads to be restored, and it
    ''' is read back after OK; empty means no filter.
    ''' </summary>
    Private _viewFilter As String = String.Empty

    Public Property viewFilter() As String
        Get
            Return _viewFilter
        End Get
        Set(ByVal value As String)
            _viewFilter = value
        End Set
    End Property

    ''' <summary>
    ''' One of HeaderTO, ADAddress, HeaderFROM, HeaderSUBJECT, or empty for show all.
    ''' </summary>
    Private FilterField As String = String.Empty
    Private FilterValue As String = String.Empty


    Private Sub frmFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' gather list of mail addresses for cboUsers
            Using domainEntry As New DirectoryServices.DirectoryEntry()
                Using search As New DirectoryServices.DirectorySearcher(domainEntry)
                    search.SearchScope = DirectoryServices.SearchScope.Subtree

                    ' Matches mail-enabled objects (mailnickname set) that are mailbox users,
                    ' groups or public folders.
                    search.Filter = "(&(&(&(mailnickname=*)(|(&(objectCategory=person)(objectClass=user)(|(homeMDB=*)(msExchHomeServerName=*)))(objectCategory=group)(objectCategory=publicFolder)))))"

                    search.PropertiesToLoad.Add("cn")
                    search.PropertiesToLoad.Add("proxyAddresses")
                    search.PropertyNamesOnly = True

                    ' Mono's DirectorySearcher has no Sort (it throws NotImplementedException), so the
                    ' results come in the directory's order; Mono's filter parser takes no blanks between terms.
                    ' A non-zero PageSize turns on a paged search, so directories with more objects
                    ' than one server page still return every match.
                    search.PageSize = 500

                    Using mySearchResultColl As DirectoryServices.SearchResultCollection = search.FindAll()
                        ' update list of DL's
                        cboUsers.BeginUpdate()
                        Dim resEnt As DirectoryServices.SearchResult
                        For Each resEnt In mySearchResultColl
                            ' add SMTP proxyAddresses to the list
                            Try
                                ' The addresses are read by binding to each found object, not from
                                ' the search result itself.
                                For Each myProxyValue As String In resEnt.GetDirectoryEntry.Properties("proxyAddresses")
                                    ' The length test needs at least two characters after the
                                    ' five-character prefix, so "SMTP:xy" passes and becomes "xy".
                                    If myProxyValue.ToLower.StartsWith("smtp:") AndAlso myProxyValue.Length > 6 Then
                                        cboUsers.Items.Add(myProxyValue.Substring(5).ToLower)
                                    End If
                                Next myProxyValue
                            Catch ex As Exception
                            End Try
                        Next resEnt
                        cboUsers.EndUpdate()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' If the search fails, the list update is closed and the cursor reset before the
            ' message, and loading still goes on to restore the saved filter.
            Me.Cursor = Cursors.Default
            cboUsers.EndUpdate()

            MsgBox(ex.Message)
        End Try

        If Not oSettings.ADFilterEnabled Then
            Me.rbShowAllAD.Enabled = False
        End If


        If _viewFilter.Length > 0 Then
            ' restore filter settings
            Dim tempFilter As String = String.Empty

            ' The field is taken from the prefix of the saved expression; an unknown prefix leaves
            ' FilterField empty, which lands in Case Else below.
            If _viewFilter.StartsWith("HeaderTO") Then
                FilterField = "HeaderTO"
            ElseIf _viewFilter.StartsWith("ADAddress") Then
                FilterField = "ADAddress"
            ElseIf _viewFilter.StartsWith("HeaderFROM") Then
                FilterField = "HeaderFROM"
            ElseIf _viewFilter.StartsWith("HeaderSUBJECT") Then
                FilterField = "HeaderSUBJECT"
            End If

            ' get filter value
            tempFilter = _viewFilter.Substring(_viewFilter.IndexOf("*") + 1)
            FilterValue = tempFilter.Substring(0, tempFilter.Length - 2).Replace("''", "'")


            Select Case FilterField
                Case "HeaderTO"
                    ' Checking the button raises setFilterType, which enables the matching input
                    ' and sets FilterField again.
                    rbFilterTO.Checked = True
                    cboUsers.Text = FilterValue
                Case "ADAddress"
                    ' A saved directory-only filter falls back to showing everything when that
                    ' option is turned off in settings. Show all is checked already, so no change
                    ' event clears the field.
                    If oSettings.ADFilterEnabled Then
                        rbShowAllAD.Checked = True
                    Else
                        rbShowAll.Checked = True
                        FilterField = ""
                    End If
                Case "HeaderFROM"
                    rbFilterFROM.Checked = True
                    txtFilter.Text = FilterValue
                Case "HeaderSUBJECT"
                    rbFilterSUBJECT.Checked = True
                    txtFilter.Text = FilterValue
                Case Else
                    rbShowAll.Checked = True
            End Select

        End If

        ' translate ?
        If disCulture.Length > 0 Then
            setUIChanges(Me)
            ' The title uses the translated text with any "..." removed.
            Me.Text = "Smart IMF Manager - " & getString("0091").Replace("...", String.Empty)
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The handler does not test Checked, so it also runs for the button losing the check.
    ''' FilterField and the enabled inputs end as set by whichever event is raised last.
    ''' </summary>
    Private Sub setFilterType(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbShowAll.CheckedChanged, rbFilterTO.CheckedChanged, rbFilterFROM.CheckedChanged, rbFilterSUBJECT.CheckedChanged, rbShowAllAD.CheckedChanged
        Dim rbName As String = CType(sender, RadioButton).Name

        setDisplay(rbName)

        ' determine field name
        Select Case rbName
            Case "rbFilterTO"
                FilterField = "HeaderTO"
            Case "rbShowAllAD"
                FilterField = "ADAddress"
            Case "rbFilterFROM"
                FilterField = "HeaderFROM"
            Case "rbFilterSUBJECT"
                FilterField = "HeaderSUBJECT"
            Case Else
                FilterField = ""
        End Select
    End Sub

    ''' <summary>
    ''' Only the input for the chosen field is enabled, and it gets focus; show all and the
    ''' directory option leave both inputs disabled.
    ''' </summary>
    Private Sub setDisplay(ByVal selection As String)
        Select Case selection
            Case "rbFilterTO"
                cboUsers.Enabled = True
                txtFilter.Enabled = False
                cboUsers.Focus()
            Case "rbShowAllAD"
                cboUsers.Enabled = False
                txtFilter.Enabled = False
            Case "rbFilterFROM", "rbFilterSUBJECT"
                cboUsers.Enabled = False
                txtFilter.Enabled = True
                txtFilter.Focus()
            Case Else
                cboUsers.Enabled = False
                txtFilter.Enabled = False
        End Select

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' set filter 
        Dim tmpStart As String = (FilterField & " like '*")
        Dim tmpEnd As String = "*'"
        Dim tmpFilter As String = ""
        Dim FilterError As String = ""

        Select Case FilterField
            Case "HeaderTO"
                ' A typed recipient is lowered and trimmed; a picked item is only trimmed, since
                ' the list was filled in lower case.
                If cboUsers.SelectedItem Is Nothing Then
                    tmpFilter = cboUsers.Text.ToLower.Trim
                Else
                    tmpFilter = CStr(cboUsers.SelectedItem).Trim
                End If
                If tmpFilter.Length < 1 Then
                    FilterError = getString("0249")
                End If
            Case "ADAddress"
                ' The directory option has no value; "=1" makes the result "ADAddress=1".
                tmpFilter = "=1"
            Case "HeaderFROM"
                tmpFilter = txtFilter.Text.Trim.ToLower
                If tmpFilter.Length < 1 Then
                    FilterError = getString("0247")
                End If
            Case "HeaderSUBJECT"
                tmpFilter = txtFilter.Text.Trim.ToLower
                If tmpFilter.Length < 1 Then
                    FilterError = getString("0248")
                End If
            Case Else
                tmpFilter = ""
        End Select

        ' On an error the dialog stays open, because DialogResult is not set.
        If FilterError.Length > 1 Then
            MsgBox(FilterError, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "SmartIMF Manager")
            Exit Sub
        ElseIf tmpFilter.Length < 1 Then
            _viewFilter = ""
        ElseIf FilterField = "ADAddress" Then
            _viewFilter = FilterField & tmpFilter
        Else
            ' Single quotes are doubled so the value stays inside the quoted pattern: subject
            ' "it's" gives "HeaderSUBJECT like '*it''s*'".
            _viewFilter = tmpStart & tmpFilter.Replace("'", "''") & tmpEnd
        End If

        ' in the event all tests passed, close form and return FilterString and OK button
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves viewFilter as it was.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

End Class
