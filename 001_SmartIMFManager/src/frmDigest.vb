Option Compare Text

Imports System.IO

Public Class frmDigest
    ''' <summary>
    ''' Every file name in this form is built by plain concatenation onto appPath, so appPath is
    ''' expected to end with a path separator.
    ''' </summary>
    Private digestPath As String = appPath & "SpamDigest.xml"

    ''' <summary>
    ''' The order matters: init must run first because loadAD reads the exclusion tables and
    ''' chkEnableNonUser that init restores, and fillAltRecipCombo lists names from the tblADList
    ''' rows that loadAD has just added.
    ''' </summary>
    Private Sub frmDigest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets pending window messages be processed before the blocking file and directory work
        ' starts on the UI thread.
        Application.DoEvents()
        init()
        loadAD()
        fillAltRecipCombo()

        ' The add-domain button is enabled here only when the directory search produced at least
        ' one domain; otherwise it keeps its designer state.
        If lstDomains.Items.Count > 0 Then cmdADDdomain.Enabled = True
        If DsSpamDigest.tblDomainExclusions.Rows.Count > 0 Then cmdDELdomain.Enabled = True

        ' Localisation of captions, help text and grid headers runs only when disCulture is
        ' non-empty; otherwise the designer text stays.
        If disCulture.Length > 0 Then
            Call setUIChanges(Me)
            fillHelp()
            globDGV()
            Me.Text = "Smart IMF Manager - " & getString("0190")
        End If

        ' Runs after localisation so that the fallback glyph text is not replaced.
        setTogButFont()

        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Loads the saved digest, then applies the first tblGlobal and tblNotify rows to the controls.
    ''' Each field is applied only when it is not DBNull, so a column missing from the file leaves
    ''' the control at its designer default.
    ''' </summary>
    Private Sub init()
        Try
            If File.Exists(digestPath) Then
                ' IgnoreSchema reads the data into the existing typed schema, and any data that
                ' does not match that schema is discarded.
                DsSpamDigest.ReadXml(digestPath, XmlReadMode.IgnoreSchema)
            Else
                ' On first run this writes the empty DataSet together with its schema, so the file
                ' exists for the next load and for the backup made on OK.
                DsSpamDigest.WriteXml(digestPath, XmlWriteMode.WriteSchema)
            End If
        Catch ex As Exception
            ' Yes restores from BACKUP-SpamDigest.xml. No sets the current file aside as BAD and
            ' the backup as BAD-BACKUP, and starts from an empty digest.
            If MsgBox(getString("0195"), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, getString("0192")) = MsgBoxResult.Yes Then
                ' Recovery order: load the backup into the DataSet, set the current file aside,
                ' then copy the backup over it. If there is no backup, the read is skipped and
                ' File.Copy throws FileNotFoundException, which sends control to the reinitialise
                ' branch below.
                Try 'get from backup if there
                    If File.Exists(appPath & "BACKUP-SpamDigest.xml") Then DsSpamDigest.ReadXml(appPath & "BACKUP-SpamDigest.xml", XmlReadMode.IgnoreSchema)
                    ' An older BAD copy is deleted first because RenameFile fails when the target
                    ' name already exists.
                    If File.Exists(appPath & "BAD-SpamDigest.xml") Then File.Delete(appPath & "BAD-SpamDigest.xml")
                    ' RenameFile takes a bare new name, not a path, so the renamed file stays in
                    ' appPath.
                    My.Computer.FileSystem.RenameFile(digestPath, "BAD-SpamDigest.xml")
                    File.Copy(appPath & "BACKUP-SpamDigest.xml", appPath & "SpamDigest.xml", True)
                    MsgBox("BACKUP-SpamDigest.xml " & getString("0023") & " BAD-SpamDigest.xml")
                Catch ex2 As Exception 'backup is broke too, reinitialize digest
                    Try
                        MsgBox(getString("0225"))
                        ' The old BAD copy is deleted only when the current file still exists to
                        ' replace it. If the rename above already succeeded, digestPath is gone
                        ' and the BAD copy just made is kept.
                        If File.Exists(digestPath) AndAlso File.Exists(appPath & "BAD-SpamDigest.xml") Then File.Delete(appPath & "BAD-SpamDigest.xml")
                        ' MoveFile with overwrite True replaces any earlier BAD-BACKUP file.
                        If File.Exists(appPath & "BACKUP-SpamDigest.xml") Then My.Computer.FileSystem.MoveFile(appPath & "BACKUP-SpamDigest.xml", appPath & "BAD-BACKUP-SpamDigest.xml", True)
                        If File.Exists(digestPath) Then My.Computer.FileSystem.RenameFile(digestPath, "BAD-SpamDigest.xml")
                        ' Writes whatever DsSpamDigest currently holds as the new digest file,
                        ' schema included.
                        DsSpamDigest.WriteXml(digestPath, XmlWriteMode.WriteSchema)
                    Catch ex3 As Exception
                        MsgBox(ex3.Message)
                    End Try
                End Try
            Else
                ' Taken when the user declines the restore: the backup is set aside unused instead
                ' of being loaded.
                Try 'rename unused backup and reinitialize digest
                    If File.Exists(appPath & "BAD-SpamDigest.xml") Then File.Delete(appPath & "BAD-SpamDigest.xml")
                    If File.Exists(appPath & "BACKUP-SpamDigest.xml") Then My.Computer.FileSystem.MoveFile(appPath & "BACKUP-SpamDigest.xml", appPath & "BAD-BACKUP-SpamDigest.xml", True)
                    If File.Exists(digestPath) Then My.Computer.FileSystem.RenameFile(digestPath, "BAD-SpamDigest.xml")
                    DsSpamDigest.WriteXml(digestPath, XmlWriteMode.WriteSchema)
                Catch ex2 As Exception
                    MsgBox(ex2.Message)
                End Try
            End If
        End Try

        ' Default filter text; a stored g_FilterSCL value overrides it below.
        cboSCLFilter.Text = "None"

        ' Only row 0 is read; OK always clears this table and adds exactly one row, so there is
        ' never more than one.
        If DsSpamDigest.tblGlobal.Rows.Count > 0 Then
            Dim r As dsSpamDigest.tblGlobalRow = CType(DsSpamDigest.tblGlobal.Rows(0), dsSpamDigest.tblGlobalRow)

            If Not r.Isg_GlobalEmailNull Then
                txtGlobalEmail.Text = r.g_GlobalEmail
            End If

            If Not r.Isg_ShowSubjectNull Then
                chkShowSubject.Checked = r.g_ShowSubject
            End If

            If Not r.Isg_UseGlobalOverNull Then
                chkUseGlobalOver.Checked = r.g_UseGlobalOver
            End If

            If Not r.Isg_FilterSCLNull Then
                cboSCLFilter.Text = r.g_FilterSCL
            End If

            If Not r.Isg_FilterFromSelfNull Then
                chkFilterSameSenderRecipient.Checked = r.g_FilterFromSelf
            End If

            If Not r.Isg_DigestEnabledNull Then
                chkDigestEnabled.Checked = r.g_DigestEnabled
            End If

            If Not r.Isg_EnableNonUserNull Then
                chkEnableNonUser.Checked = r.g_EnableNonUser
            End If

            If Not r.Isg_EnableNotifyNull Then
                chkEnableNotify.Checked = r.g_EnableNotify
            End If

            If Not r.Isg_ShowLinkNull Then
                ' g_ShowLink is stored as a string. Either of the two values OK writes for a
                ' ticked box ("true" or "42", compared after ToLower) ticks chkEnableLink; any
                ' other value, including "false", leaves the box as the designer set it.
                Select Case r.g_ShowLink.ToLower
                    Case "true", "42" : chkEnableLink.Checked = True
                End Select
            End If
        End If

        ' The notify row holds a flag and a pipe-separated hours string for each weekday; the
        ' hours strings come from getNotifyHours.
        If DsSpamDigest.tblNotify.Rows.Count > 0 Then
            Dim r As dsSpamDigest.tblNotifyRow = CType(DsSpamDigest.tblNotify.Rows(0), dsSpamDigest.tblNotifyRow)

            If Not r.Isn_MONNull Then
                chkMON.Checked = r.n_MON
            End If

            If Not r.Isn_TUENull Then
                chkTUE.Checked = r.n_TUE
            End If

            If Not r.Isn_WEDNull Then
                chkWED.Checked = r.n_WED
            End If

            If Not r.Isn_THUNull Then
                chkTHU.Checked = r.n_THU
            End If

            If Not r.Isn_FRINull Then
                chkFRI.Checked = r.n_FRI
            End If

            If Not r.Isn_SATNull Then
                chkSAT.Checked = r.n_SAT
            End If

            If Not r.Isn_SUNNull Then
                chkSUN.Checked = r.n_SUN
            End If

            If Not r.Isn_MONhoursNull Then
                ' Ticks the hour items named in the stored string; see setNotifyHours.
                Call setNotifyHours(clbMON, r.n_MONhours)
            End If

            If Not r.Isn_TUEhoursNull Then
                Call setNotifyHours(clbTUE, r.n_TUEhours)
            End If

            If Not r.Isn_WEDhoursNull Then
                Call setNotifyHours(clbWED, r.n_WEDhours)
            End If

            If Not r.Isn_THUhoursNull Then
                Call setNotifyHours(clbTHU, r.n_THUhours)
            End If

            If Not r.Isn_FRIhoursNull Then
                Call setNotifyHours(clbFRI, r.n_FRIhours)
            End If

            If Not r.Isn_SAThoursNull Then
                Call setNotifyHours(clbSAT, r.n_SAThours)
            End If

            If Not r.Isn_SUNhoursNull Then
                Call setNotifyHours(clbSUN, r.n_SUNhours)
            End If
        End If

        ' Applied explicitly because CheckedChanged fires only when the restored value differs
        ' from the designer value, so the panels would otherwise keep their designer state.
        Call toggleDigest(chkDigestEnabled.Checked)
    End Sub

    ''' <summary>
    ''' Replaces designer column headers with localised text. The column names must match the
    ''' designer names; an unknown name makes this throw, and Load has no handler around it.
    ''' </summary>
    Private Sub globDGV()
        'ADList
        With dgvADList
            .Columns.Item("colName").HeaderText = getString("0126")
            .Columns.Item("colEmail").HeaderText = getString("0268")
            .Columns.Item("colType").HeaderText = getString("0269")
        End With

        'AddressExclusions
        With dgvAddressExclusions
            .Columns.Item("colexName").HeaderText = getString("0126")
            .Columns.Item("colexEmail").HeaderText = getString("0268")
        End With

        'DigestRecipients
        With dgvDigestRecipients
            .Columns.Item("a_Name").HeaderText = getString("0126")
            .Columns.Item("a_DigestEmail").HeaderText = getString("0270")
        End With
    End Sub

    ''' <summary>
    ''' Keeps the four settings panels in step with the master enable box.
    ''' </summary>
    Private Sub chkDigestEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDigestEnabled.CheckedChanged
        Call toggleDigest(chkDigestEnabled.Checked)
    End Sub

    ''' <summary>
    ''' Builds the saved state entirely from the controls, not from the loaded rows, so any global
    ''' or notify value the form does not show is dropped on save.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Me.Cursor = Cursors.Default
            ' Commits an in-progress cell edit in the recipients grid so it is part of the data
            ' that gets written.
            dgvDigestRecipients.EndEdit()

            ' The backup is taken from the file as it was before this save; it is the file init
            ' falls back to when the main one fails to read.
            If File.Exists(digestPath) Then File.Copy(digestPath, appPath & "BACKUP-SpamDigest.xml", True)

            DsSpamDigest.tblGlobal.Clear()
            ' Example: link box ticked and digestShowLink True gives "42"; ticked and False gives
            ' "true"; unticked gives "false". init ticks the box for either of the first two.
            Dim showLink As String = "false"
            If chkEnableLink.Checked Then
                If digestShowLink Then
                    showLink = "42"
                Else
                    showLink = "true"
                End If
            End If
            ' CType of a CheckState gives False only for Unchecked; both Checked and Indeterminate
            ' become True. The argument order must match the generated row's column order, and the
            ' global address is saved lowercased and trimmed.
            DsSpamDigest.tblGlobal.AddtblGlobalRow(txtGlobalEmail.Text.ToLower.Trim, CType(chkUseGlobalOver.CheckState, Boolean), CType(chkShowSubject.CheckState, Boolean), _
                                                   showLink, cboSCLFilter.Text.Trim, CType(chkFilterSameSenderRecipient.CheckState, Boolean), _
                                                   CType(chkDigestEnabled.CheckState, Boolean), CType(chkEnableNonUser.CheckState, Boolean), CType(chkEnableNotify.CheckState, Boolean))

            DsSpamDigest.tblNotify.Clear()
            ' A fresh row is built rather than editing the old one, which was removed by the Clear
            ' above.
            Dim r = DsSpamDigest.tblNotify.NewtblNotifyRow
            With r
                .n_MON = CType(chkMON.CheckState, Boolean)
                .n_TUE = CType(chkTUE.CheckState, Boolean)
                .n_WED = CType(chkWED.CheckState, Boolean)
                .n_THU = CType(chkTHU.CheckState, Boolean)
                .n_FRI = CType(chkFRI.CheckState, Boolean)
                .n_SAT = CType(chkSAT.CheckState, Boolean)
                .n_SUN = CType(chkSUN.CheckState, Boolean)
                .n_MONhours = getNotifyHours(clbMON)
                .n_TUEhours = getNotifyHours(clbTUE)
                .n_WEDhours = getNotifyHours(clbWED)
                .n_THUhours = getNotifyHours(clbTHU)
                .n_FRIhours = getNotifyHours(clbFRI)
                .n_SAThours = getNotifyHours(clbSAT)
                .n_SUNhours = getNotifyHours(clbSUN)

                ' A day with no hours ticked is saved as off: for example, chkMON ticked with
                ' clbMON empty stores n_MON False and an empty n_MONhours.
                If .n_MONhours.Length < 1 Then .n_MON = False
                If .n_TUEhours.Length < 1 Then .n_TUE = False
                If .n_WEDhours.Length < 1 Then .n_WED = False
                If .n_THUhours.Length < 1 Then .n_THU = False
                If .n_FRIhours.Length < 1 Then .n_FRI = False
                If .n_SAThours.Length < 1 Then .n_SAT = False
                If .n_SUNhours.Length < 1 Then .n_SUN = False
            End With

            DsSpamDigest.tblNotify.AddtblNotifyRow(r)

            ' The directory snapshot is never saved; loadAD rebuilds tblADList from the directory
            ' on every load.
            DsSpamDigest.tblADList.Clear()

            ' Accepting first means the Cancel handler's RejectChanges has nothing left to undo
            ' for these edits.
            DsSpamDigest.AcceptChanges()
            DsSpamDigest.WriteXml(digestPath, XmlWriteMode.WriteSchema)

            ' Setting DialogResult closes the modal form. On an exception it stays open with the
            ' error shown, and the user can retry.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Cursor = Cursors.Default
        ' Reverts table edits not yet accepted. Nothing is written here, so the file keeps what
        ' the last OK or init wrote. pushChanges accepts tblADList itself, so those hide flags are
        ' not reverted.
        DsSpamDigest.RejectChanges()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' When the font checked here is not installed, the seven hour-toggle buttons get a standard
    ''' font and a plain-text caption so they stay readable.
    ''' </summary>
    Private Sub setTogButFont()
        If IsFontInstalled("Wingdings") = False Then
            cmdTogMON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            cmdTogTUE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            cmdTogWED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            cmdTogTHU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            cmdTogFRI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            cmdTogSAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            cmdTogSUN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)

            Dim t As String = "□-√"

            cmdTogMON.Text = t
            cmdTogTUE.Text = t
            cmdTogWED.Text = t
            cmdTogTHU.Text = t
            cmdTogFRI.Text = t
            cmdTogSAT.Text = t
            cmdTogSUN.Text = t
        End If
    End Sub

    ''' <summary>
    ''' "add" moves the selected directory domain into tblDomainExclusions after confirmation; "del"
    ''' removes the selected excluded domain and returns it to lstDomains. Any other action only
    ''' refreshes the two button states.
    ''' </summary>
    Private Sub manDomains(ByVal action As String)
        Try
            Dim domains As New List(Of String)

            Select Case action
                Case "add"
                    ' With no selection, SelectedItem is Nothing and ToString throws; the handler
                    ' at the end shows it and nothing changes.
                    Dim s As String = lstDomains.SelectedItem.ToString

                    If MsgBox(getString("0077") & " " & s & " " & getString("0245") & vbCrLf & vbCrLf & getString("0140"), MsgBoxStyle.OkCancel, getString("0034")) = MsgBoxResult.Ok Then
                        ' The row is added only after the user confirms with OK; Cancel leaves
                        ' every table untouched.
                        Dim r = DsSpamDigest.tblDomainExclusions.NewtblDomainExclusionsRow
                        r.e_Name = s
                        DsSpamDigest.tblDomainExclusions.AddtblDomainExclusionsRow(r)

                        'Repopulate the list with excluded domain removed
                        For Each l As String In lstDomains.Items
                            ' Under Option Compare Text this <> test is case-insensitive; domain
                            ' names are already lowercased by loadAD.
                            If l <> lstDomains.SelectedItem.ToString Then
                                domains.Add(l)
                            End If
                        Next
                        ' Binding a new list replaces the items shown. The removed domain is left
                        ' out, so it cannot be excluded twice from this list.
                        lstDomains.DataSource = domains
                        Call pushChanges()

                        'repopulate again after pushing changes
                        lstDomains.DataSource = domains
                    End If
                Case "del"
                    ' The value goes into a filter expression inside single quotes, so it is
                    ' passed through EscapeApostrophe first.
                    Dim s As String = EscapeApostrophe(lstExcludedDomains.SelectedValue.ToString)
                    Dim r = DsSpamDigest.tblDomainExclusions.Select("e_Name = '" & s & "'")
                    Dim row As dsSpamDigest.tblDomainExclusionsRow
                    ' The code assumes exactly one match; an empty result makes r(0) throw, and
                    ' the error is shown by the handler below.
                    row = CType(r(0), dsSpamDigest.tblDomainExclusionsRow)
                    DsSpamDigest.tblDomainExclusions.RemovetblDomainExclusionsRow(row)

                    'Repopulate the list for exclusions and re-add all the listed domains
                    domains.Add(s)
                    For Each l As String In lstDomains.Items
                        domains.Add(l)
                    Next
                    ' pushChanges recomputes the hide flags, so addresses in the restored domain
                    ' show again unless another rule hides them.
                    Call pushChanges()
                    lstDomains.DataSource = domains
            End Select

            ' Adding stays enabled only while more than one domain is listed; with one or none
            ' left the button is disabled.
            If lstDomains.Items.Count > 1 Then
                cmdADDdomain.Enabled = True
            Else
                cmdADDdomain.Enabled = False
            End If

            If DsSpamDigest.tblDomainExclusions.Rows.Count > 0 Then
                cmdDELdomain.Enabled = True
            Else
                cmdDELdomain.Enabled = False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' "add" copies the selected directory grid rows into tblAddressExclusions and hides them;
    ''' "del" removes the selected exclusions and clears the matching directory rows' hide flag.
    ''' Both finish with pushChanges, which sets every hide flag again.
    ''' </summary>
    Private Sub manEmails(ByVal action As String)
        Try
            Select Case action
                Case "add"
                    ' Leaving here also skips pushChanges, so nothing is recomputed when nothing
                    ' was selected.
                    If dgvADList.SelectedRows.Count < 1 Then Exit Sub

                    For Each r As DataGridViewRow In dgvADList.SelectedRows
                        Dim r2 = DsSpamDigest.tblAddressExclusions.NewtblAddressExclusionsRow
                        ' A cell holding Nothing throws on ToString; exclusion rows already added
                        ' in this loop stay, and pushChanges is skipped.
                        r2.e_Email = r.Cells("colEmail").Value.ToString
                        r2.e_Name = r.Cells("colName").Value.ToString
                        r2.e_Domain = r.Cells("colDomain").Value.ToString
                        r2.e_Type = r.Cells("colType").Value.ToString

                        DsSpamDigest.tblAddressExclusions.AddtblAddressExclusionsRow(r2)
                        ' Marks the grid row hidden straight away; pushChanges below still
                        ' recomputes u_Hide for every directory row.
                        r.Cells("colHide").Value = True
                    Next
                    Call pushChanges()
                Case "del"
                    ' The addresses are gathered before any row is removed, so the removals do not
                    ' change the selection being looped over.
                    Dim list As New List(Of String)

                    For Each r As DataGridViewRow In dgvAddressExclusions.SelectedRows
                        list.Add(r.Cells("colexEmail").Value.ToString)
                    Next

                    For Each s As String In list
                        Dim s2 As String = EscapeApostrophe(s)
                        Dim rs = DsSpamDigest.tblAddressExclusions.Select("e_Email = '" & s2 & "'")
                        Dim r As dsSpamDigest.tblAddressExclusionsRow = CType(rs(0), dsSpamDigest.tblAddressExclusionsRow)
                        DsSpamDigest.tblAddressExclusions.RemovetblAddressExclusionsRow(r)

                        ' Both u_Email and the excluded address come from the same lowercased
                        ' directory value, so an exact filter match is enough.
                        Dim re = DsSpamDigest.tblADList.Select("u_Email = '" & s2 & "'")
                        If re.Length > 0 Then
                            Dim r2 As dsSpamDigest.tblADListRow = CType(re(0), dsSpamDigest.tblADListRow)
                            ' DBNull is only a short-lived state; pushChanges below assigns an
                            ' explicit True or False to every directory row.
                            r2.Setu_HideNull()
                        End If
                    Next
                    Call pushChanges()
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A DirectoryEntry with no path binds to the root of the current user's domain, and the
    ''' subtree search covers the whole domain. Each mail address found becomes one tblADList row.
    ''' </summary>
    Private Sub loadAD()
        Try
            Using DE As New DirectoryServices.DirectoryEntry
                Using DS As New DirectoryServices.DirectorySearcher(DE)
                    With DS
                        .SearchScope = DirectoryServices.SearchScope.Subtree
                        ' Matches objects with a mailnickname that are either person/user objects
                        ' with a home mailbox database or home server attribute, or groups, or
                        ' public folders.
                        .Filter = "(&(&(&(mailnickname=*)(|(&(objectCategory=person)(objectClass=user)(|(homeMDB=*)(msExchHomeServerName=*)))(objectCategory=group)(objectCategory=publicFolder)))))"
                        .PropertiesToLoad.Add("cn")
                        .PropertiesToLoad.Add("proxyAddresses")
                        .PropertiesToLoad.Add("objectCategory")
                        ' Only property names come back in the results, so each value is read by
                        ' binding the object with GetDirectoryEntry. That binding happens once per
                        ' property read.
                        .PropertyNamesOnly = True
                        ' Mono's DirectorySearcher has no Sort (it throws NotImplementedException), so the
                        ' results come in the directory's order; Mono's filter parser takes no blanks between terms.
                        ' A non-zero PageSize turns on a paged search, so directories with more
                        ' objects than one server page still return every match.
                        .PageSize = 500

                        ' domains collects distinct lowercased domains that are not excluded; it
                        ' becomes the source for lstDomains.
                        Dim domains As New List(Of String)
                        Dim excludedDomains As New List(Of String)

                        For Each d As dsSpamDigest.tblDomainExclusionsRow In DsSpamDigest.tblDomainExclusions
                            excludedDomains.Add(d.e_Name)
                        Next

                        Dim iUserPrefNonUser As Boolean = False
                        If chkEnableNonUser.Checked Then iUserPrefNonUser = True

                        Using SRC As DirectoryServices.SearchResultCollection = .FindAll
                            For Each SR As DirectoryServices.SearchResult In SRC
                                ' This read is outside the inner Try. An object with no cn makes
                                ' Value Nothing, ToString throws, and the outer handler ends the
                                ' whole load before lstDomains is bound.
                                Dim cn As String = SR.GetDirectoryEntry.Properties("cn").Value.ToString

                                Try
                                    For Each ma As String In SR.GetDirectoryEntry.Properties("proxyAddresses")
                                        ' The prefix test ignores case, so both "SMTP:" and
                                        ' "smtp:" entries count. Every matching entry adds its own
                                        ' row, so an object with three such addresses gives three
                                        ' rows sharing one u_Name. Length > 6 requires at least
                                        ' two characters after the prefix.
                                        If ma.ToLower.StartsWith("smtp:") AndAlso ma.Length > 6 Then
                                            Dim category As String = SR.GetDirectoryEntry.Properties("objectCategory").Value.ToString
                                            Dim itemType As String = String.Empty
                                            ' objectCategory holds a distinguished name, and the
                                            ' type letter comes from which CN it contains. These
                                            ' Contains tests are case-sensitive, and any other
                                            ' category leaves the type empty.
                                            If category.Contains("CN=Group") Then
                                                itemType = "G"
                                            ElseIf category.Contains("CN=ms-Exch-Public-Folder") Then
                                                itemType = "F"
                                            ElseIf category.Contains("CN=Person") Then
                                                itemType = "U"
                                            End If

                                            ' An address without "@" makes addressParts(1) throw. The inner
                                            ' Catch then skips the rest of that object's
                                            ' addresses, and the other objects still load.
                                            Dim addressParts() As String = ma.Substring(5).Split("@"c)

                                            If Not domains.Contains(addressParts(1).ToLower) AndAlso _
                                                Not excludedDomains.Contains(addressParts(1).ToLower) Then
                                                domains.Add(addressParts(1).ToLower)
                                            End If

                                            ' Each row carries the same name, type and domain as
                                            ' its object; only the address differs between rows of
                                            ' one object.
                                            Dim r = DsSpamDigest.tblADList.NewtblADListRow
                                            r.u_Name = cn
                                            r.u_Email = ma.Substring(5).ToLower
                                            r.u_Type = itemType
                                            r.u_Domain = addressParts(1).ToLower
                                            r.u_Hide = False

                                            'set to true if domain is excluded
                                            If excludedDomains.Contains(addressParts(1).ToLower) Then
                                                r.u_Hide = True
                                            ElseIf Not iUserPrefNonUser = True AndAlso itemType = "F" Then
                                                r.u_Hide = True
                                            Else
                                                'set to true if address is excluded
                                                For Each a As dsSpamDigest.tblAddressExclusionsRow In DsSpamDigest.tblAddressExclusions
                                                    ' Both sides are lowercased, so the address test
                                                    ' ignores case, whatever the saved exclusion's case.
                                                    If a.e_Email.ToLower = ma.Substring(5).ToLower Then
                                                        r.u_Hide = True
                                                        Exit For
                                                    End If
                                                Next
                                            End If

                                            DsSpamDigest.tblADList.AddtblADListRow(r)
                                        End If
                                    Next
                                Catch ex As Exception
                                    'nothing
                                End Try
                            Next

                            ' Bound once after all objects are processed. A list with no domains
                            ' leaves the add-domain button disabled in Load.
                            lstDomains.DataSource = domains
                            ' The grid shows only rows whose u_Hide is False.
                            TblADListBS.Filter = "NOT u_Hide"
                        End Using
                    End With
                End Using
            End Using
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes u_Hide for every directory row from the current domain exclusions, address
    ''' exclusions and non-user setting. It first removes address exclusions already covered by a
    ''' domain or folder rule.
    ''' </summary>
    Private Sub pushChanges()
        Try
            DsSpamDigest.tblADList.AcceptChanges()
            Dim iUserPrefNonUser As Boolean = False
            If chkEnableNonUser.Checked Then iUserPrefNonUser = True

            Dim eDomainExclusions As New List(Of String)
            For Each r As dsSpamDigest.tblDomainExclusionsRow In DsSpamDigest.tblDomainExclusions
                eDomainExclusions.Add(r.e_Name)
            Next

            Dim eAddressExclusions As New List(Of String)
            For Each r As dsSpamDigest.tblAddressExclusionsRow In DsSpamDigest.tblAddressExclusions
                If eDomainExclusions.Contains(r.e_Domain) Then  'any address exclusions due to dom excl
                    eAddressExclusions.Add(r.e_Email)
                ElseIf Not iUserPrefNonUser = True AndAlso r.e_Type = "F" Then 'any address exclusions due to nonuser folder excl
                    eAddressExclusions.Add(r.e_Email)
                End If
            Next

            For Each a As String In eAddressExclusions 'remove auto excluded addresses
                Dim a2 As String = EscapeApostrophe(a)
                Dim r() As DataRow
                ' Each address is looked up again by exact filter; with duplicate addresses, each
                ' pass removes the first remaining match.
                r = DsSpamDigest.tblAddressExclusions.Select("e_Email = '" & a2 & "'")
                Dim r2 As dsSpamDigest.tblAddressExclusionsRow = CType(r(0), dsSpamDigest.tblAddressExclusionsRow)
                DsSpamDigest.tblAddressExclusions.RemovetblAddressExclusionsRow(r2)
            Next

            Dim eAddressExclusionsList As New List(Of String)

            For Each r As dsSpamDigest.tblAddressExclusionsRow In DsSpamDigest.tblAddressExclusions
                eAddressExclusionsList.Add(r.e_Email)
            Next

            For Each u As dsSpamDigest.tblADListRow In DsSpamDigest.tblADList 'ensure adlist hidden checked for updated/ new excl
                Dim b As Boolean = False

                ' Example: a row in an excluded domain is hidden; a type "F" row is hidden while
                ' the non-user box is unticked; otherwise a row is hidden only if its address is
                ' still in eAddressExclusionsList.
                If eDomainExclusions.Contains(u.u_Domain) Then b = True
                If b = False AndAlso Not iUserPrefNonUser = True AndAlso u.u_Type = "F" Then b = True
                If b = False AndAlso eAddressExclusionsList.Contains(u.u_Email) Then b = True

                u.u_Hide = b
            Next

            'Must update the state of 'digest recipients'
            'filter inc for any u_hide adding to inc list or removing from
            'that takes care of avoiding an out of sync in to exc en masse
            'and is a preventative measure for when it is ever applicable
            Call fillAltRecipCombo()
            ' Runs after the hide flags are final, so recipients whose every directory row is now
            ' hidden are dropped.
            Call updateAltRecipients()
            DsSpamDigest.tblADList.AcceptChanges()
            Call Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes digest recipients whose name no longer matches any visible directory row. Example: a
    ''' recipient with two rows, one hidden and one not, is kept.
    ''' </summary>
    Private Sub updateAltRecipients()
        Try
            If DsSpamDigest.tblDigestRecipients.Count < 1 Then Exit Sub

            Dim nRecips As New List(Of String)

            For Each rd As dsSpamDigest.tblDigestRecipientsRow In DsSpamDigest.tblDigestRecipients
                ' The table's CaseSensitive setting is not changed in this form, and it defaults
                ' to False, so this name match ignores case.
                Dim ar() As DataRow = DsSpamDigest.tblADList.Select("u_Name = '" & EscapeApostrophe(rd.a_Name) & "' AND NOT u_Hide = True")
                If Not ar.Length < 1 Then nRecips.Add(rd.a_Name)
            Next

            ' Select() returns a snapshot array, so rows can be removed while it is looped over;
            ' removing while enumerating the table itself would throw.
            Dim aRecips As DataRow() = DsSpamDigest.tblDigestRecipients.Select()

            For Each adr As dsSpamDigest.tblDigestRecipientsRow In aRecips
                If Not nRecips.Contains(adr.a_Name) Then
                    DsSpamDigest.tblDigestRecipients.RemovetblDigestRecipientsRow(adr)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Disabling a panel disables every control inside it; the data is kept and saved as it is.
    ''' </summary>
    Private Sub toggleDigest(ByVal state As Boolean)
        pnlExclusions.Enabled = state
        pnlOptions.Enabled = state
        pnlRecipients.Enabled = state
        pnlNotify.Enabled = state
    End Sub

    ''' <summary>
    ''' Fills the recipient combo with the distinct trimmed names of visible directory rows. A new
    ''' list is bound each time, which replaces the items.
    ''' </summary>
    Private Sub fillAltRecipCombo()
        Try
            Dim names As New List(Of String)

            For Each r As dsSpamDigest.tblADListRow In DsSpamDigest.tblADList
                If r.u_Hide = False AndAlso names.Contains(r.u_Name.Trim) = False Then names.Add(r.u_Name.Trim)
            Next

            cboRecipients.DataSource = names
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub chkEnableNonUser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableNonUser.CheckedChanged
        ' init sets the box before loadAD fills the directory list (and loadAD applies the hide
        ' rules itself); pushing then would drop every alternate recipient.
        If DsSpamDigest.tblADList.Count > 0 Then Call pushChanges()
    End Sub

    Private Sub cmdADDdomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDdomain.Click
        Call manDomains("add")
    End Sub

    Private Sub cmdDELdomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDELdomain.Click
        Call manDomains("del")
    End Sub

    Private Sub cmdADDaddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDaddress.Click
        Call manEmails("add")
    End Sub

    Private Sub cmdDELaddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDELaddress.Click
        Call manEmails("del")
    End Sub

    ''' <summary>
    ''' Adds the typed or chosen name once; matching existing recipients ignores case. The name is
    ''' not checked against the directory, so the next pushChanges removes it if no visible row
    ''' carries it.
    ''' </summary>
    Private Sub cmdADDrecipient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADDrecipient.Click
        Try
            If cboRecipients.Text.Trim.Length < 1 Then Exit Sub

            Dim r = DsSpamDigest.tblDigestRecipients.Select("a_Name = '" & EscapeApostrophe(cboRecipients.Text.Trim) & "'")
            If r.Length < 1 Then
                Dim r2 = DsSpamDigest.tblDigestRecipients.NewtblDigestRecipientsRow
                r2.a_Name = cboRecipients.Text.Trim
                DsSpamDigest.tblDigestRecipients.AddtblDigestRecipientsRow(r2)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds every distinct visible directory name that is not already a recipient. It does nothing
    ''' while the combo text is empty, which is the case when no visible names exist.
    ''' </summary>
    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Try
            If cboRecipients.Text.Trim.Length < 1 Then Exit Sub

            Dim names As New List(Of String)
            For Each ru As dsSpamDigest.tblADListRow In DsSpamDigest.tblADList
                If ru.u_Hide = False AndAlso names.Contains(ru.u_Name.Trim) = False Then
                    names.Add(ru.u_Name.Trim)
                End If
            Next

            For Each userName As String In names
                Dim r2 = DsSpamDigest.tblDigestRecipients.Select("a_Name = '" & EscapeApostrophe(userName.Trim) & "'")
                If r2.Length < 1 Then
                    Dim r3 = DsSpamDigest.tblDigestRecipients.NewtblDigestRecipientsRow
                    r3.a_Name = userName
                    DsSpamDigest.tblDigestRecipients.AddtblDigestRecipientsRow(r3)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the text of the checked items, each followed by "|": checked items "a" and "b" give
    ''' "a|b|". It returns an empty string when none are checked, and OK uses that to switch the day
    ''' off.
    ''' </summary>
    Private Function getNotifyHours(ByRef ctrl As CheckedListBox) As String
        Dim sHours As String = String.Empty
        Try
            If ctrl.CheckedItems.Count > 0 Then
                For i As Integer = 0 To ctrl.CheckedItems.Count - 1
                    sHours = sHours & ctrl.CheckedItems.Item(i).ToString & "|"
                Next
                getNotifyHours = sHours
            Else
                getNotifyHours = String.Empty
            End If
        Catch ex As Exception
            getNotifyHours = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Ticks each item whose text occurs anywhere in sHours. Items are never unticked here, so it
    ''' only adds to the designer state; an empty string changes nothing.
    ''' </summary>
    Private Sub setNotifyHours(ByRef ctrl As CheckedListBox, ByVal sHours As String)
        Try
            If sHours.Length > 0 Then
                For i As Integer = 0 To ctrl.Items.Count - 1
                    If sHours.Contains(ctrl.Items.Item(i).ToString) Then
                        ctrl.SetItemChecked(i, True)
                    End If
                Next
            End If
        Catch ex As Exception
            'nothing
        End Try
    End Sub

    ''' <summary>
    ''' The hour grid follows the notification box. Since CheckedChanged fires only on a change, a
    ''' restored value equal to the designer value leaves the grid in its designer state.
    ''' </summary>
    Private Sub chkEnableNotify_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableNotify.CheckedChanged
        If chkEnableNotify.Checked Then
            tlpHours.Enabled = True
        Else
            tlpHours.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all seven day boxes and picks the matching hour list and toggle button by
    ''' the sender's control Name.
    ''' </summary>
    Private Sub chkDAY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMON.CheckedChanged, chkTUE.CheckedChanged, chkWED.CheckedChanged, chkTHU.CheckedChanged, chkFRI.CheckedChanged, chkSAT.CheckedChanged, chkSUN.CheckedChanged
        Dim c As CheckBox = CType(sender, CheckBox)

        If c.CheckState = CheckState.Checked Then
            Select Case c.Name
                Case "chkMON" : clbMON.Enabled = True : cmdTogMON.Enabled = True
                Case "chkTUE" : clbTUE.Enabled = True : cmdTogTUE.Enabled = True
                Case "chkWED" : clbWED.Enabled = True : cmdTogWED.Enabled = True
                Case "chkTHU" : clbTHU.Enabled = True : cmdTogTHU.Enabled = True
                Case "chkFRI" : clbFRI.Enabled = True : cmdTogFRI.Enabled = True
                Case "chkSAT" : clbSAT.Enabled = True : cmdTogSAT.Enabled = True
                Case "chkSUN" : clbSUN.Enabled = True : cmdTogSUN.Enabled = True
            End Select
        Else
            Select Case c.Name
                Case "chkMON" : clbMON.Enabled = False : cmdTogMON.Enabled = False
                Case "chkTUE" : clbTUE.Enabled = False : cmdTogTUE.Enabled = False
                Case "chkWED" : clbWED.Enabled = False : cmdTogWED.Enabled = False
                Case "chkTHU" : clbTHU.Enabled = False : cmdTogTHU.Enabled = False
                Case "chkFRI" : clbFRI.Enabled = False : cmdTogFRI.Enabled = False
                Case "chkSAT" : clbSAT.Enabled = False : cmdTogSAT.Enabled = False
                Case "chkSUN" : clbSUN.Enabled = False : cmdTogSUN.Enabled = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Maps each toggle button to its day's hour list by control Name.
    ''' </summary>
    Private Sub cmdToghours_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTogMON.Click, cmdTogTUE.Click, cmdTogWED.Click, cmdTogTHU.Click, cmdTogFRI.Click, cmdTogSAT.Click, cmdTogSUN.Click
        Dim c As Button = CType(sender, Button)

        Select Case c.Name
            Case "cmdTogMON" : togHours(clbMON)
            Case "cmdTogTUE" : togHours(clbTUE)
            Case "cmdTogWED" : togHours(clbWED)
            Case "cmdTogTHU" : togHours(clbTHU)
            Case "cmdTogFRI" : togHours(clbFRI)
            Case "cmdTogSAT" : togHours(clbSAT)
            Case "cmdTogSUN" : togHours(clbSUN)
        End Select
    End Sub

    ''' <summary>
    ''' Toggles all hours at once, decided by the first item: if it is unticked, every item is
    ''' ticked; otherwise every item is unticked. An empty list makes GetItemChecked(0) throw, the
    ''' exception is swallowed, and nothing changes.
    ''' </summary>
    Private Sub togHours(ByRef ctrl As CheckedListBox)
        Try
            Dim b As Boolean = False
            If ctrl.GetItemChecked(0) = False Then b = True
            For i As Integer = 0 To ctrl.Items.Count - 1
                ctrl.SetItemChecked(i, b)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the help text from localised strings and then formats it by finding each string's
    ''' first occurrence in the text. Lines appended with an extra vbCrLf are followed by a blank
    ''' line.
    ''' </summary>
    Private Sub fillHelp()
        Dim sb As New System.Text.StringBuilder
        With sb
            .AppendLine(getString("0238") & vbCrLf)
            .AppendLine(getString("0144"))
            .AppendLine(getString("0196"))
            .AppendLine(getString("0113"))
            .AppendLine(getString("0063"))
            .AppendLine(getString("0071") & vbCrLf)
            .AppendLine(getString("0079"))
            .AppendLine(getString("0025"))
            .AppendLine(getString("0110"))
            .AppendLine(getString("0074"))
            .AppendLine(getString("0076"))
            .AppendLine(getString("0233"))
            .AppendLine(getString("0057") & vbCrLf)
            .AppendLine(getString("0016"))
            .AppendLine(getString("0026"))
            .AppendLine(getString("0127"))
            .AppendLine(getString("0193") & vbCrLf)
            .AppendLine(getString("0266"))
            .AppendLine(getString("0267"))
        End With

        With rtbHelp
            .Clear()
            .Text = sb.ToString
            ' Underlines the heading by selecting the first occurrence of its text; if that text
            ' also appears earlier, the earlier copy is the one formatted.
            .Select(.Text.IndexOf(getString("0144")), Len(getString("0144")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)
            .Select(.Text.IndexOf(getString("0079")), Len(getString("0079")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)
            .Select(.Text.IndexOf(getString("0016")), Len(getString("0016")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)
            .Select(.Text.IndexOf(getString("0266")), Len(getString("0266")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)
            'Bullets
            .Select(.Text.IndexOf(getString("0196")), 15)
            ' Only 15 characters are selected, but SelectionBullet applies to every paragraph the
            ' selection touches, so the whole line gets a bullet.
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0113")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0063")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0071")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0025")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0110")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0074")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0076")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0233")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0057")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0026")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0127")), 15)
            .SelectionBullet = True
            .Select(.Text.IndexOf(getString("0193")), 15)
            .SelectionBullet = True
        End With
    End Sub
End Class
