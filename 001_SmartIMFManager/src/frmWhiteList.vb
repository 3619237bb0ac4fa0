Imports System.IO

Public Class frmWhiteList
    ''' <summary>
    ''' appPath is joined without a separator, so it must already end with one.
    ''' </summary>
    Private WLpath As String = appPath & "WhitelistRules.xml"

    Private Sub frmWhiteList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Localized texts replace the designer captions only when a display culture is set.
        If disCulture.Length > 0 Then
            setUIChanges(Me)
            globDGV()

            Me.Text = "Smart IMF Manager - " & getString("0242")
        End If

        ' Fill the DataSet
        dgvRules.AllowUserToAddRows = False
        dgvRuleLines.AllowUserToAddRows = False
        TblRulesBS.RaiseListChangedEvents = False
        Try
            If File.Exists(WLpath) Then
                ' IgnoreSchema keeps the typed DataSet's schema; data that does not fit it is
                ' dropped rather than changing the tables.
                DsWhitelistRules.ReadXml(WLpath, XmlReadMode.IgnoreSchema)
            Else
                ' With no file yet, an empty file with schema is written so later loads and saves
                ' have a file to work on.
                DsWhitelistRules.WriteXml(WLpath, XmlWriteMode.WriteSchema)
            End If
        Catch ex As Exception
            If MsgBox(getString("0243"), CType(MsgBoxStyle.YesNo + _
                        MsgBoxStyle.Exclamation, MsgBoxStyle), getString("0239")) = MsgBoxResult.Yes = True Then
                ' Order matters: load the backup, clear any old BAD copy so the rename cannot
                ' collide, move the current file aside, then copy the backup into its place.
                Try
                    If File.Exists(appPath & "BACKUP-WhitelistRules.xml") Then
                        DsWhitelistRules.Clear()
                        DsWhitelistRules.EnforceConstraints = True
                        DsWhitelistRules.ReadXml(appPath & "BACKUP-WhitelistRules.xml", XmlReadMode.IgnoreSchema)
                    End If
                    If File.Exists(appPath & "BAD-WhitelistRules.xml") Then File.Delete(appPath & "BAD-WhitelistRules.xml")
                    ' RenameFile takes a bare name, so the BAD copy stays in the same folder as
                    ' the rules file.
                    My.Computer.FileSystem.RenameFile(WLpath, "BAD-WhitelistRules.xml")
                    File.Copy(appPath & "BACKUP-WhitelistRules.xml", WLpath, True)
                    MsgBox("BACKUP-WhitelistRules.xml " & getString("0023") & " BAD-WhitelistRules.xml")
                Catch ex1 As Exception
                    MsgBox(getString("0226"))
                End Try
            End If
        End Try

        TblRulesBS.RaiseListChangedEvents = True
        TblRulesBS.ResetBindings(False)
        dgvRules.AllowUserToAddRows = True
        dgvRuleLines.AllowUserToAddRows = True

        ' Errors from seeding or help formatting are shown but do not stop the form from opening.
        Try
            fillFieldsTable()
            fillHelp()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            ' The backup is copied before the new write, so it holds the previously saved rules,
            ' not the ones being saved now.
            If File.Exists(WLpath) Then File.Copy(WLpath, appPath & "BACKUP-WhitelistRules.xml", True)
            ' Accepting before writing means a later RejectChanges only undoes edits made after
            ' this save.
            DsWhitelistRules.AcceptChanges()
            DsWhitelistRules.WriteXml(WLpath, XmlWriteMode.WriteSchema)
            ' Only reached when the write succeeded; on an exception the dialog stays open.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        ' A row a grid has begun and not ended (one is begun when the user begins to edit a new row) is
        ' dropped first: RejectChanges cannot re-enable the constraints over a rule without a name.
        TblRuleLinesBS.CancelEdit()
        TblRulesBS.CancelEdit()
        DsWhitelistRules.RejectChanges()
        Me.DialogResult = DialogResult.Cancel
    End Sub

#Region "   Setup DataGridView"
    Private Sub globDGV()
        With dgvRules
            .Columns("colName").HeaderText = getString("0166")
            .Columns("colEnabled").HeaderText = getString("0328") ' Enabled
        End With
        With dgvRuleLines
            .Columns("colField").HeaderText = getString("0326") ' Field
            .Columns("colSearchValue").HeaderText = getString("0327") ' Search Value
            .Columns("colLineEnabled").HeaderText = getString("0328") ' Enabled
        End With
    End Sub
#End Region


#Region "   Fill Tables"

    Private Sub fillFieldsTable()
        ' The list is seeded only when empty, so field names typed by the user and saved in the
        ' XML are kept.
        If DsWhitelistRules.tblHeaderFields.Count < 1 Then
            Dim fieldNames() As String = {"<Any>", "From:", "To:", "Cc:", "Subject:", "Organization:", "Delivered-To:", _
                            "Received:", "Return-Path:", "Reply-To:", "X-Originally-To:", "x-receiver:", "x-sender:"}

            For Each fieldName In fieldNames
                Dim drField = DsWhitelistRules.tblHeaderFields.NewtblHeaderFieldsRow
                drField.FieldName = fieldName
                DsWhitelistRules.tblHeaderFields.Rows.Add(drField)
            Next
        End If
    End Sub
#End Region

#Region "   Accept AddingNew"

    Private Sub TblRulesBS_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles TblRulesBS.AddingNew
        ' The default is set on the column, so it stays in effect for every row added afterwards.
        DsWhitelistRules.tblRules.r_EnabledColumn.DefaultValue = True
    End Sub

    Private Sub TblRuleLinesBS_AddingNew(ByVal sender As Object, ByVal e As System.ComponentModel.AddingNewEventArgs) Handles TblRuleLinesBS.AddingNew
        DsWhitelistRules.tblRuleLines.l_EnabledColumn.DefaultValue = True
    End Sub

    ' Mono's lines grid is told of another rule's lines before their list position follows, and fails on the
    ' old position: it is unbound while the lines change and bound again once they are in place.
    Private Sub TblRulesBS_CurrentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TblRulesBS.CurrentChanged
        dgvRuleLines.DataSource = Nothing
    End Sub

    Private Sub TblRuleLinesBS_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles TblRuleLinesBS.ListChanged
        If e.ListChangedType = System.ComponentModel.ListChangedType.Reset Then dgvRuleLines.DataSource = TblRuleLinesBS
    End Sub

#End Region

#Region "   Editing Datagridviews"

#Region "   Form Tag"

#Region "   Rules DGV"

    Private Sub dgvRules_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvRules.RowValidating
        Try
            With dgvRules
                Dim iRow As DataGridViewRow
                ' Only dirty rows are checked, so an untouched new row can be left without an
                ' error.
                If .IsCurrentRowDirty Then
                    iRow = .Rows(e.RowIndex)
                    If String.IsNullOrEmpty(iRow.Cells("colName").FormattedValue.ToString()) _
                    OrElse iRow.Cells("colName").FormattedValue.ToString().Trim().Length < 1 Then
                        iRow.ErrorText = getString("0123") '"Name cannot be empty"
                        e.Cancel = True
                        Return
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub dgvRules_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRules.RowValidated
        dgvRules.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub dgvRules_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvRules.DataError
        ' Constraint failures from the table are shown as row errors instead of the grid's default
        ' error dialog.
        If TypeOf (e.Exception) Is System.Data.NoNullAllowedException Then
            e.Cancel = True
            e.ThrowException = False
            dgvRules.Rows(e.RowIndex).ErrorText = getString("0123") '"Name cannot be empty"
            ' Cell 1 is the name column, since the hidden ID column comes first.
            dgvRules.CurrentCell = dgvRules.Rows(dgvRules.CurrentRow.Index).Cells(1)
        ElseIf TypeOf (e.Exception) Is System.Data.ConstraintException Then
            e.Cancel = True
            e.ThrowException = False
            dgvRules.Rows(e.RowIndex).ErrorText = getString("0165")  '"Name must be unique"
            dgvRules.CurrentCell = dgvRules.Rows(dgvRules.CurrentRow.Index).Cells(1)
        Else
            MsgBox(e.Exception.Message)
        End If
    End Sub

#End Region


#Region "   RuleLines DGV"

    Private Sub dgvRuleLines_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvRuleLines.EditingControlShowing
        Dim cb As ComboBox
        ' DropDown style lets the user type a header name that is not in the list; CellValidating
        ' then adds it to the lookup table.
        If dgvRuleLines.CurrentCellAddress.X = colField.DisplayIndex Then
            cb = TryCast(e.Control, ComboBox)
            If Not cb Is Nothing Then
                cb.DropDownStyle = ComboBoxStyle.DropDown
                ' Mono's combo cell shows the first header field of its list, not the cell's own.
                cb.Text = CStr(dgvRuleLines.CurrentCell.FormattedValue)
            End If
        End If
    End Sub

    Private Sub dgvRuleLines_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvRuleLines.CellValidating
        dgvRuleLines.Rows(e.RowIndex).ErrorText = ""

        If e.ColumnIndex = colField.DisplayIndex Then ' Field
            ' Blank input is left for RowValidating to report.
            If e.FormattedValue.ToString.Trim.Length < 1 Then Exit Sub

            ' Apostrophes are doubled so the name stays one literal in the Select filter, e.g.
            ' O'Brien becomes 'O''Brien'.
            Dim fieldFilter = "FieldName = " & "'" & e.FormattedValue.ToString.Replace("'", "''") & "'"
            Dim existingFields = CType(DsWhitelistRules.tblHeaderFields.Select(fieldFilter), dsWhitelistRules.tblHeaderFieldsRow())
            ' The combo column only accepts values that exist in tblHeaderFields, so a typed name
            ' is added there before it is written to the cell.
            If existingFields.Length <= 0 Then
                Dim addedField = DsWhitelistRules.tblHeaderFields.NewtblHeaderFieldsRow()

                If e.FormattedValue.ToString.Length > 100 Then
                    addedField.FieldName = e.FormattedValue.ToString.Substring(0, 99)
                Else
                    addedField.FieldName = e.FormattedValue.ToString
                End If
                DsWhitelistRules.tblHeaderFields.Rows.Add(addedField)

                dgvRuleLines.Item(e.ColumnIndex, e.RowIndex).Value = e.FormattedValue
            End If
        End If
    End Sub

    Private Sub dgvRuleLines_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRuleLines.CellEndEdit
        dgvRuleLines.Rows(e.RowIndex).ErrorText = ""
    End Sub


    Private Sub dgvRuleLines_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvRuleLines.RowValidating
        Try
            With dgvRuleLines
                Dim iRow As DataGridViewRow
                If .IsCurrentRowDirty Then
                    iRow = .Rows(e.RowIndex)
                    If String.IsNullOrEmpty(iRow.Cells("colField").FormattedValue.ToString()) _
                    OrElse iRow.Cells("colField").FormattedValue.ToString().Trim().Length < 1 Then
                        iRow.ErrorText = getString("0253") '"Field cannot be empty"
                        e.Cancel = True
                        Return
                    End If
                    ' A line needs both a field and a search value.
                    If String.IsNullOrEmpty(iRow.Cells("colSearchValue").FormattedValue.ToString()) _
                   OrElse iRow.Cells("colSearchValue").FormattedValue.ToString().Trim().Length < 1 Then
                        iRow.ErrorText = getString("0251")
                        e.Cancel = True
                        Return
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub dgvRuleLines_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvRuleLines.RowValidated
        With dgvRuleLines
            .CurrentRow.Cells("colField").ErrorText = ""
            .CurrentRow.Cells("colSearchValue").ErrorText = ""
        End With
    End Sub
#End Region

#End Region
#End Region

#Region "   Help"
    Private Sub fillHelp()
        Dim build As New Text.StringBuilder

        With build
            ' AppendLine after vbNewLine leaves a blank line after the entry.
            .AppendLine(getString("0005") & vbNewLine)
            .AppendLine(getString("0214")) ' "BASIC REGULAR EXPRESSION")
            .AppendLine(getString("0065") & vbNewLine) ' "* (Any quantifier): The asterisk quantifier means that the preceding element may occur 0 or more times.")
            .AppendLine(getString("0215")) ' "BYTE-WISE REGEX")
            .AppendLine(getString("0171") & vbNewLine) ' "\C : Finds the next single byte. This is handy when you wish to inspect the first or last byte of a UTF-8)
            .AppendLine(getString("0231")) ' "MODE MODIFIERS")
            .AppendLine(getString("0014")) ' "(?m): Turns on multiline mode, where the start and end of line characters match the start/or end of lines inside )
            .AppendLine(getString("0244")) ' "(?s): Turns on single line mode, which makes the dot character match any character, including line breaks.")
            .AppendLine(getString("0068")) ' "PATTERN EXAMPLES")
            .AppendLine(getString("0106")) ' "Except for lines beginning with From: info@ or To: postmaster, match anything with info@ in it: ^(?!^From:\sinfo@|$To:\spostmaster).*info@)
            .AppendLine(getString("0206")) ' "Match anything that has the text john on the Organization header (.|\s)*(?:Organization:.*john)")
            .AppendLine(getString("0107"))

        End With

        With rtbHelp
            .Clear()
            .Text = build.ToString

            ' IndexOf finds the first occurrence, so each heading text must not appear earlier in
            ' the help text.
            .Select(.Text.IndexOf(getString("0214")), Len(getString("0214")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)

            .Select(.Text.IndexOf(getString("0215")), Len(getString("0215")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)

            .Select(.Text.IndexOf(getString("0231")), Len(getString("0231")))
            .SelectionFont = New Font(.SelectionFont, FontStyle.Underline)

            ' SelectionBullet applies to every paragraph the selection touches, so the first 15
            ' characters are enough to bullet the whole entry.
            .Select(.Text.IndexOf(getString("0065")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0171")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0014")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0244")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0068")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0106")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0206")), 15)
            .SelectionBullet = True

            .Select(.Text.IndexOf(getString("0107")), 15)
            .SelectionBullet = True
        End With

    End Sub
#End Region

  
End Class

''' <summary>
''' The editor's grids. Mono's DataGridView begins a row in its list as soon as its current cell reaches the
''' new row, and on moving on cancels it, or ends the edit by beginning yet another: a rule or line typed
''' there was lost or written into another row. Here the row is begun when the user begins to edit the new
''' row, and added to the table when that edit ends.
''' </summary>
Friend Class WhiteListGrid
    Inherits DataGridView

    ' Called by Mono's grid whenever its current cell reaches the new row: no row is begun yet. Reaching it,
    ' the grid may have moved its list, and its current cell, to the list's last row.
    Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
        If CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex <> NewRowIndex Then CurrentCell = Rows(NewRowIndex).Cells(CurrentCell.ColumnIndex)
    End Sub

    ' The user begins to edit the new row: the row is begun, in the column the user is in.
    Public Overrides Function BeginEdit(ByVal selectAll As Boolean) As Boolean
        If CurrentRow IsNot Nothing AndAlso CurrentRow.DataBoundItem Is Nothing Then
            Dim col As Integer = CurrentCell.ColumnIndex
            MyBase.OnUserAddedRow(New DataGridViewRowEventArgs(CurrentRow))
            CurrentCell = Rows(NewRowIndex).Cells(col)
        End If
        Return MyBase.BeginEdit(selectAll)
    End Function

    ' An edit is ended into the table at once, so the begun row is added; the list's notice of it is held back,
    ' as Mono's grid would show it as one more row.
    Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnCellEndEdit(e)
        EndRowEdit(e.ColumnIndex, e.RowIndex)
    End Sub

    ' A row the table refused is left only once the table takes it, as on Windows; Mono's grid would throw out
    ' of the click or key that leaves it.
    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        If CurrentCell IsNot Nothing AndAlso rowIndex <> CurrentCell.RowIndex Then
            If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
            If refused AndAlso Not EndRowEdit(CurrentCell.ColumnIndex, CurrentCell.RowIndex) Then Return False
        End If
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

    ' A row the table refuses (a rule with no name, or a name already there) stays as typed and is handed to
    ' DataError, as the grid hands a failed commit; a row it takes is handed to RowValidated, which clears the
    ' row's error and which Mono's grid never raises.
    Private refused As Boolean

    Private Function EndRowEdit(ByVal columnIndex As Integer, ByVal rowIndex As Integer) As Boolean
        Dim bs As BindingSource = TryCast(DataSource, BindingSource)
        If bs Is Nothing Then Return True
        bs.RaiseListChangedEvents = False
        Try
            bs.EndEdit()
            refused = False
        Catch ex As Exception
            refused = True
            OnDataError(False, New DataGridViewDataErrorEventArgs(ex, columnIndex, rowIndex, DataGridViewDataErrorContexts.Commit))
        Finally
            bs.RaiseListChangedEvents = True
        End Try
        If Not refused Then OnRowValidated(New DataGridViewCellEventArgs(columnIndex, rowIndex))
        Return Not refused
    End Function
End Class
