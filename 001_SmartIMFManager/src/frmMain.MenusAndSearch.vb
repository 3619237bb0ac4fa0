' Routes the main form's menu, context-menu and toolbar clicks to actions on the spam grid, and
' keeps the form's controls enabled or disabled to match the load, data, selection and filter
' state. menuSelect_Click reads the clicked item's Name and dispatches on it. It calls displaySync
' with a state name to adjust controls, handleRows to act on rows, and Search to highlight grid
' rows whose From, To or Subject cell contains the search text. displayService sets the service
' button and status icon from a service state name, while setSearchDisplay and the search box
' Enter and Leave handlers keep a placeholder in the search box. Option Compare Text makes every
' string = and Select Case comparison here case-insensitive, so a state passed as "refresh"
' matches Case "Refresh".
Option Compare Text

Imports System.IO
Imports System.Security.Principal
Imports System.Threading

Partial Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves every listed menu, context-menu (mnx) and toolbar (tsb) item, and the
    ''' item's Name alone selects the action. A renamed or newly added control needs a matching Case
    ''' below, or its click does nothing. Any exception inside is shown in a message box instead of
    ''' propagating.
    ''' </summary>
    Private Sub menuSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mnuReleaseSelected.Click, tsbReleaseSelected.Click, mnxReleaseSelected.Click, _
            mnuDeleteSelected.Click, tsbDeleteSelected.Click, mnxDeleteSelected.Click, _
            mnuBulkDeleteAll.Click, tsbBulkDeleteAll.Click, _
            mnuBulkDeleteAllKeepToday.Click, tsbBulkDeleteAllKeepToday.Click, _
            mnuBulkDeleteAllKeepWeek.Click, tsbBulkDeleteAllKeepWeek.Click, _
            mnuRefreshList.Click, tsbRefreshList.Click, _
            mnuExit.Click, _
            mnuSelectAll.Click, tsbSelectAll.Click, mnxSelectAll.Click, _
            mnuWhitelistRules.Click, tsbWhitelistRules.Click, mnxWhitelist.Click, _
            mnuStatusCheck.Click, _
            mnuWhitelistRulesImportIMFCompanion.Click, mnuWhitelistRulesImportCSV.Click, _
            mnuHelp.Click, _
            mnuOptions.Click, _
            mnuCheckForUpdates.Click, _
            mnuAbout.Click, _
            tsbSearchFrom.Click, tsbSearchTo.Click, tsbSearchSubject.Click, _
            mnuSpamDigest.Click, _
            mnuFilter.Click, mnxFilter.Click, mnuShowAll.Click, mnxShowAll.Click, _
            mnuApplyLastFilter.Click, mnxApplyLastFilter.Click
        Try
            Dim action As String = ""
            ' The sender's full type name picks the cast; a sender of any other type leaves action
            ' empty, which matches no Case, so the click is ignored.
            Select Case sender.GetType().ToString
                Case "System.Windows.Forms.ToolStripMenuItem"
                    action = DirectCast(sender, ToolStripMenuItem).Name
                Case "System.Windows.Forms.ToolStripDropDownButton"
                    action = DirectCast(sender, ToolStripDropDownButton).Name
                Case "System.Windows.Forms.ToolStripButton"
                    action = DirectCast(sender, ToolStripButton).Name
            End Select

            Select Case action
                Case "mnuRefreshList", "tsbRefreshList"
                    ' "refresh" reaches displaySync's Case "Refresh" only because of Option
                    ' Compare Text; that clears the status message and resets the search tools
                    ' before init reloads.
                    displaySync("refresh")
                    init()
                    dgvSpam.ClearSelection()
                Case "mnuExit"
                    Application.Exit()
                Case "mnuReleaseSelected", "tsbReleaseSelected", "mnxReleaseSelected"
                    Dim msg As String = "Release " & dgvSpam.SelectedRows.Count.ToString
                    ' The count picks the wording: 3 selected rows give "Release 3 Messages for
                    ' delivery?", 1 gives "Release 1 Message for delivery?", and zero jumps to
                    ' miss with no prompt.
                    Select Case dgvSpam.SelectedRows.Count
                        Case Is < 1
                            ' At least one message must be selected
                            GoTo miss
                        Case 1
                            msg &= " Message for delivery?"
                        Case Else
                            msg &= " Messages for delivery?"
                    End Select

                    If MsgBox(msg, MsgBoxStyle.OkCancel, "SmartIMF Manager") = MsgBoxResult.Ok Then
                        statusMsg("clearmsg", "", "", "", "", "")
                        statusMsg("custom", "Releasing " & dgvSpam.SelectedRows.Count.ToString & " Message(s) for delivery", "", "", "", "")
                        'Envoke actual release code
                        handleRows("release")
                        ' Reload current message
                        showCurrentMessage()
                    End If
                ' All delete variants first clear the status message; the inner Select then splits
                ' per-row deletion from the bulk modes.
                Case "mnuDeleteSelected", "tsbDeleteSelected", "mnxDeleteSelected", "mnuBulkDeleteAll", "tsbBulkDeleteAll", "mnuBulkDeleteAllKeepToday", "tsbBulkDeleteAllKeepToday", "mnuBulkDeleteAllKeepWeek", "tsbBulkDeleteAllKeepWeek"
                    statusMsg("clearmsg", "", "", "", "", "")
                    Select Case action
                        Case "mnuDeleteSelected", "tsbDeleteSelected", "mnxDeleteSelected"
                            'delete selected record(s)
                            If dgvSpam.CurrentRow Is Nothing Then GoTo miss ' Skip the code if no rows
                            ' Per-row deletion is guarded by CurrentRow rather than the selected
                            ' count; the status text places the selected count between two
                            ' localized strings.
                            statusMsg("custom", getString("0042") & " " & dgvSpam.SelectedRows.Count.ToString & " " & getString("0119"), "", "", "", "")
                            handleRows("delete")
                            ' Reload current message
                            showCurrentMessage()
                        ' Bulk modes pass the clicked control's own Name to handleRows as the
                        ' mode, so the menu and toolbar twins of one mode send different strings
                        ' and handleRows has to accept both.
                        Case Else
                            ' bulk delete
                            statusMsg("custom", getString("0043"), "", "", "", "")
                            'handles calling the delete routine
                            handleRows(action)
                            ' Force a refresh before updating the right pane
                            displaySync("refresh")
                            init()
                    End Select

                Case "mnuSelectAll", "tsbSelectAll", "mnxSelectAll"
                    ' Select all rows in the dgvSpam
                    dgvSpam.SelectAll()

                Case "mnuWhitelistRules", "tsbWhitelistRules"
                    'Handle Whitelist Rules form display
                    If frmWhiteList.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    End If
                    ' Assigning Nothing to a default form instance disposes it, so the next
                    ' reference to frmWhiteList builds a fresh form instead of reusing the old
                    ' one.
                    frmWhiteList = Nothing
                Case "mnxWhitelist"
                    'Handle Whitelist Add
                    If selectedFile.Length > 0 Then
                        If frmWhitelistAdd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            If frmWhiteList.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                            End If
                            frmWhiteList = Nothing
                        End If
                        frmWhitelistAdd = Nothing
                    End If
                Case "mnuStatusCheck"
                    'Handle status check form
                    If frmStatus.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    End If
                    frmStatus = Nothing
                Case "mnuWhitelistRulesImportIMFCompanion"
                    ' option enabled only if IMFC is installed, do not check for it again
                    importWLFromIMFC()
                Case "mnuWhitelistRulesImportCSV"
                    importWLFromCSV()
                Case "mnuOptions"
                    showOptions()
                Case "mnuHelp"
                    Help.ShowHelp(Me, "SmartIMF.chm")
                Case "mnuCheckForUpdates"
                    ' first check for UpdateMgr.exe & check for remote
                    If IO.File.Exists(Path.Combine(appPath, "UpdateMgr.exe")) Then
                        If Not isRemote Then
                            If digestShowLink Then
                                Process.Start(Path.Combine(appPath, "UpdateMgr.exe"))
                            End If
                        End If
                    End If
                Case "mnuAbout"
                    'handles About form
                    frmAbout.ShowDialog(Me)
                    frmAbout = Nothing
                    ' A registration made in About can enable the update menu.
                    setUpdateMenu()
                Case "tsbSearchFrom", "tsbSearchTo", "tsbSearchSubject"
                    ' Search textbox has criteria
                    If tsbSearchTextBox.Text.Length > 1 Then
                        ' Textbox is not empty or the default calldown text
                        If tsbSearchTextBox.Text = "Enter Search Text" Then GoTo miss
                        ' action still holds the button Name, which Search maps to a grid column.
                        Search(action, tsbSearchTextBox.Text)
                    End If
                Case "mnuSpamDigest"
                    'handles Spam Digest form
                    Me.Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    frmDigest.ShowDialog(Me)
                    frmDigest = Nothing
                    Me.Cursor = Cursors.Default
                    Application.DoEvents()
                Case "mnuFilter", "mnxFilter", "mnuShowAll", "mnxShowAll", "mnuApplyLastFilter", "mnxApplyLastFilter"
                    'filter data grid utils
                    Select Case action
                        Case "mnuFilter", "mnxFilter"
                            ' present filter form
                            Me.Cursor = Cursors.AppStarting
                            Dim filterGUI As New frmFilter
                            ' The dialog is seeded with the current BindingSource filter so the
                            ' user edits it rather than starting blank. On OK the new filter is
                            ' applied, kept as LastViewFilter and saved through XMLsettings before
                            ' the apply-last and show-all items are enabled.
                            filterGUI.viewFilter = SpamBS.Filter
                            If filterGUI.ShowDialog(Me) = DialogResult.OK Then
                                SpamBS.Filter = filterGUI.viewFilter
                                oSettings.LastViewFilter = filterGUI.viewFilter
                                XMLsettings("save")
                                displaySync("hasLastFilter")
                                mnuShowAll.Enabled = True
                                mnxShowAll.Enabled = True
                            End If
                            Me.Cursor = Cursors.Default
                        Case "mnuShowAll", "mnxShowAll"
                            ' clear filter
                            SpamBS.Filter = ""
                            mnuShowAll.Enabled = False
                            mnxShowAll.Enabled = False
                        Case "mnuApplyLastFilter", "mnxApplyLastFilter"
                            ' With no saved filter nothing happens, and Show All keeps its current
                            ' state.
                            If oSettings.LastViewFilter.Length > 0 Then
                                Me.Cursor = Cursors.AppStarting
                                SpamBS.Filter = oSettings.LastViewFilter
                                mnuShowAll.Enabled = True
                                mnxShowAll.Enabled = True
                                Me.Cursor = Cursors.Default
                            End If
                    End Select
                    ' Update the count of msgs
                    statusMsg("custom", " ", "", msgCount(), "", "")
            End Select
' Target of the GoTo guards. It sits inside the Try, so jumping here skips the remaining work and
' leaves the handler normally.
miss:
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets control states for a named UI state; unlisted names change nothing, but the form is
    ''' still refreshed at the end. "loadData" disables the whole menu, toolbar and message pane,
    ''' and only "dataLoaded" re-enables them and makes the grid visible, so the two must be called
    ''' in pairs.
    ''' </summary>
    Private Sub displaySync(ByVal action As String)
        Select Case action
            Case "startUp"
                WindowLayout("load")
                statusMsg("clearstatus", "", "", "", "", "")
            Case "Refresh"
                statusMsg("clearmsg", "", "", "", "", "")
                setSearchDisplay("enable")
            Case "loadData"
                ' loading now - let the user know
                menuMain.Enabled = False
                tsMain.Enabled = False
                txtMessage.Enabled = False
                statusMsg("custom", "", "", "", getString("0116"), "show")
            Case "dataLoaded"
                ' data has been loaded - hide the loading image
                menuMain.Enabled = True
                tsMain.Enabled = True
                tsbRefreshList.Enabled = True
                mnuRefreshList.Enabled = True
                txtMessage.Enabled = True
                statusMsg("custom", " ", "", "", "", "hide")
                If dgvSpam.Visible = False Then dgvSpam.Visible = True
            ' "badPaths" and "noData" disable the same data tools, but "badPaths" also disables
            ' Refresh. "noData" keeps Refresh, the menu and the toolbar enabled so the user can
            ' reload after everything was deleted.
            Case "badPaths"
                mnuEdit.Enabled = False
                mnuBulkDeleteTop.Enabled = False
                mnuRefreshList.Enabled = False
                mnuViewTop.Enabled = False
                tsbRefreshList.Enabled = False
                tsbSelectAll.Enabled = False
                tsbReleaseSelected.Enabled = False
                tsbDeleteSelected.Enabled = False
                tsbBulkDeleteTop.Enabled = False
                txtMessage.Enabled = False
                setSearchDisplay("disable")
                Me.Cursor = Cursors.Default
            Case "noData"
                statusMsg("clearall", "", "", "", "", "")
                ' UI is not functional, but menu and toolbar are enabled
                menuMain.Enabled = True
                tsMain.Enabled = True
                ' disable whats inappropriate (especially if this is the all-deleted condition)
                mnuEdit.Enabled = False
                mnuBulkDeleteTop.Enabled = False
                mnuRefreshList.Enabled = True
                mnuViewTop.Enabled = False
                tsbRefreshList.Enabled = True
                tsbSelectAll.Enabled = False
                tsbReleaseSelected.Enabled = False
                tsbDeleteSelected.Enabled = False
                tsbBulkDeleteTop.Enabled = False
                txtMessage.Enabled = False
                setSearchDisplay("disable")
                Me.Cursor = Cursors.Default
            Case "hasData"
                ' data is present - enable the data tools
                mnuEdit.Enabled = True
                mnuBulkDeleteTop.Enabled = True
                mnuRefreshList.Enabled = True
                mnuViewTop.Enabled = True
                tsbRefreshList.Enabled = True
                tsbSelectAll.Enabled = True
                tsbReleaseSelected.Enabled = True
                tsbDeleteSelected.Enabled = True
                tsbBulkDeleteTop.Enabled = True
                txtMessage.Enabled = True
                setSearchDisplay("enable")
            ' "noSelection" also clears the message pane text, while "hasSelection" only
            ' re-enables the actions and leaves the pane untouched.
            Case "noSelection"
                ' No message in the UI has been selected
                tsbReleaseSelected.Enabled = False
                tsbDeleteSelected.Enabled = False
                mnuReleaseSelected.Enabled = False
                mnuDeleteSelected.Enabled = False
                txtMessage.Text = ""
            Case "hasSelection"
                ' A message is selected in the UI
                tsbReleaseSelected.Enabled = True
                tsbDeleteSelected.Enabled = True
                mnuReleaseSelected.Enabled = True
                mnuDeleteSelected.Enabled = True
            Case "hasIMFC"
                mnuWhiteListRulesImportIMFCompanion.Enabled = True
            Case "noIMFC"
                mnuWhiteListRulesImportIMFCompanion.Enabled = False
            Case "hasLastFilter"
                mnuApplyLastFilter.Enabled = True
                mnxApplyLastFilter.Enabled = True
            Case "noLastFilter"
                mnuApplyLastFilter.Enabled = False
                mnxApplyLastFilter.Enabled = False
            ' Only enabling exists here; nothing in this method disables the update item again.
            Case "enableUpdate"
                mnuCheckForUpdates.Enabled = True
        End Select
        ' Force a refresh
        Me.Refresh()

    End Sub
    ''' <summary>
    ''' Maps a service state name to the service button caption, the status icon and the
    ''' serviceStatus field. "nohelper", "error", "noreply", "nostatus" and "hide" change nothing,
    ''' so the controls keep their current visibility and text. Every other name ends by making the
    ''' button, the icon and both separators visible.
    ''' </summary>
    Private Sub displayService(ByVal action As String)

        Select Case action
            Case "nohelper"

            Case "error", "noreply", "nostatus", "hide"

            Case Else
                ' handles all the rest
                Select Case action
                    Case "running"
                        cmdService.Text = getString("0176")
                        lblServiceStatus.Image = My.Resources.OK
                        serviceStatus = "Running"
                    Case "stopped"
                        cmdService.Text = getString("0178")
                        lblServiceStatus.Image = My.Resources.Critical
                        serviceStatus = "Stopped"
                    ' The transitional states (starting, stopping, restarting) set serviceStatus
                    ' to empty, so only "running", "stopped" and unknown names leave a definite
                    ' value.
                    Case "starting"
                        ' should see this with a timer, its usually tooooo fast
                        ' during cycles when trying to get current state
                        cmdService.Text = getString("0177")
                        lblServiceStatus.Image = My.Resources.OK_work
                        serviceStatus = ""
                    Case "stopping"
                        ' should see this with a timer, its usually tooooo fast
                        ' during cycles when trying to get current state
                        cmdService.Text = getString("0179")
                        lblServiceStatus.Image = My.Resources.Critical_work
                        serviceStatus = ""
                    Case "restarting"
                        cmdService.Text = getString("0175")
                        lblServiceStatus.Image = My.Resources.OK_work
                        serviceStatus = ""
                    ' "show" keeps the current caption, icon and serviceStatus and only makes the
                    ' controls visible; an unknown name falls through to the stopped appearance.
                    Case "show"
                    Case Else
                        ' mysterious state of life
                        ' treat like stopped until we know better
                        cmdService.Text = getString("0178")
                        lblServiceStatus.Image = My.Resources.Critical
                        serviceStatus = "Stopped"
                End Select
                cmdService.Visible = True
                lblServiceStatus.Visible = True
                tsSepL.Visible = True
                tsSepR.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Together with the Leave handler this keeps a gray placeholder in the box. Entering clears
    ''' the text only while it still equals the placeholder, so typed text survives refocusing.
    ''' </summary>
    Private Sub tsbSearchTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSearchTextBox.Enter
        If tsbSearchTextBox.Text = getString("0066") Then
            ' This event handles clearing the text when the user enters the text field
            tsbSearchTextBox.Text = ""
            tsbSearchTextBox.ForeColor = System.Drawing.Color.Black
        End If
    End Sub

    Private Sub tsbSearchTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbSearchTextBox.Leave
        ' On leaving an empty box, the gray placeholder returns and the found counter resets to
        ' zero.
        If tsbSearchTextBox.Text = "" Then
            ' This event resets the Search Text field value 
            tsbSearchTextBox.ForeColor = System.Drawing.Color.Gray
            tsbSearchTextBox.Text = getString("0066")
            tslFound.Text = "0 " & getString("0094")
        End If
    End Sub

    ''' <summary>
    ''' Selects each grid row whose chosen column contains SearchValue, ignoring case by lowercasing
    ''' both sides, and reports the hit count. searching is True while the rows are scanned, and the
    ''' message pane is cleared and disabled until the scan ends. Exceptions are swallowed without a
    ''' message.
    ''' </summary>
    Private Sub Search(ByVal target As String, ByVal SearchValue As String)
        Try
            searching = True
            txtMessage.Text = ""
            txtMessage.Enabled = False
            dgvSpam.ClearSelection()
            Dim ColNum As Integer = 0
            ' The button Name picks the column: To is 2, From is 3 and Subject is 4. Any other
            ' target leaves column 0.
            Select Case target
                Case "tsbSearchFrom"
                    ColNum = 3
                Case "tsbSearchTo"
                    ColNum = 2
                Case "tsbSearchSubject"
                    ColNum = 4
            End Select
            Dim results As Integer = 0
            ' LastRow starts at the row count, above every index, so the first hit always scrolls
            ' the grid. Rows are visited in ascending order, so later hits have larger indexes and
            ' never move it again. Example: hits at rows 2, 5 and 7 give results 3, with the grid
            ' scrolled to row 2 and its cell 1 made current.
            Dim LastRow As Integer = dgvSpam.Rows.Count
            For Each row As DataGridViewRow In dgvSpam.Rows
                ' Convert.ToString turns a Nothing or DBNull cell into an empty string, so empty
                ' cells never throw and never match a search of two or more characters.
                If Convert.ToString(row.Cells(ColNum).Value).ToLower.Contains(SearchValue.ToLower) Then
                    'Highlight the hit and increment results counter
                    row.Selected = True
                    results += 1
                    If row.Index < LastRow Then
                        ' rollback
                        LastRow = row.Index
                        ' PROBLEM: Will not update until 'something has changed'
                        '          but we are forcing it/moving, and only when needed
                        dgvSpam.FirstDisplayedScrollingRowIndex = LastRow
                        dgvSpam.CurrentCell = dgvSpam.Rows(LastRow).Cells(1)
                    End If
                End If
            Next
            'Update the msgs found label
            txtMessage.Enabled = True
            tslFound.Text = results.ToString & " " & getString("0094")
            dgvSpam.Focus()
            searching = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every call resets the found counter to zero and the box to the placeholder, whatever the
    ''' action. "enable" still keeps the search tools disabled while fastMode is set, and any other
    ''' action changes nothing else.
    ''' </summary>
    Private Sub setSearchDisplay(ByVal action As String)
        tslFound.Text = "0 " & getString("0094")
        tsbSearchTextBox.Text = getString("0066")
        Select Case action
            Case "enable"
                If fastMode Then
                    ' Force search tools disabled when in fastMode
                    tsbSearchTextBox.Enabled = False
                    tsbSearchTop.Enabled = False
                    tslFound.Enabled = False
                Else
                    tsbSearchTextBox.Enabled = True
                    tsbSearchTop.Enabled = True
                    tslFound.Enabled = True
                End If
            Case "disable"
                tsbSearchTextBox.Enabled = False
                tsbSearchTop.Enabled = False
                tslFound.Enabled = False
        End Select
    End Sub

End Class
