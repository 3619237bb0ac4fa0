' Builds a new whitelist rule from the header fields of the message file selected in frmMain. On
' load, loadDGV fills an 11-row grid with header names and the values read from that file, and
' then the rules XML is read into DsWhitelistRules. If that read fails, the user is offered a
' fallback to BACKUP-WhitelistRules.xml. OK runs bumpData, which adds one tblRules row plus a
' tblRuleLines row for each ticked, non-empty grid row, copies the current XML to the backup and
' rewrites the file. Cancel rolls back dataset changes that are still pending.
Option Compare Text

Imports System.IO
Imports System.Text

Public Class frmWhitelistAdd
    ''' <summary>
    ''' Path of the rules file shared by load and save; the BACKUP- and BAD- copies sit beside it in
    ''' the same appPath folder.
    ''' </summary>
    Dim WLpath As String = appPath & "WhitelistRules.xml"

    Private Sub frmWhitelistAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Localization runs only when a display culture is set; the title uses string 0322 with
        ' its ellipsis removed.
        If disCulture.Length > 0 Then
            setUIChanges(Me)
            Me.Text = "Smart IMF Manager - " & getString("0322").Replace("...", String.Empty)        'Add Whitelist Rule...
        End If

        ' The grid is filled before the rules file is opened, so header values still show if the
        ' XML load below fails.
        loadDGV(frmMain.selectedFile)

        'Load XML file into DataSet
        Try

            If System.IO.File.Exists(WLpath) Then
                'File found, load it into dataset
                DsWhitelistRules.ReadXml(WLpath, XmlReadMode.IgnoreSchema)
            Else
                ' A missing file is created empty with its schema, which also gives bumpData a
                ' file to copy to the backup before it saves.
                DsWhitelistRules.WriteXml(WLpath, XmlWriteMode.WriteSchema)
            End If
        Catch
            ' Any read or write failure lands here. On Yes, the dataset is reloaded from the
            ' backup when one exists, the broken file is renamed to BAD-WhitelistRules.xml and the
            ' backup is copied into its place.
            If MsgBox(getString("0243"), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, getString("0239")) = MsgBoxResult.Yes Then
                Try
                    If System.IO.File.Exists(appPath & "BACKUP-WhitelistRules.xml") Then
                        DsWhitelistRules.Clear()
                        ' Clearing first keeps rows from the failed read out of the backup data;
                        ' with constraints enforced, a backup that breaks them throws into the
                        ' inner Catch.
                        DsWhitelistRules.EnforceConstraints = True
                        DsWhitelistRules.ReadXml(appPath & "BACKUP-WhitelistRules.xml", XmlReadMode.IgnoreSchema)
                    End If
                    ' RenameFile throws if WLpath is gone or a BAD- file already exists, which
                    ' also ends in the inner Catch with message 0226.
                    My.Computer.FileSystem.RenameFile(WLpath, "BAD-WhitelistRules.xml")

                    ' Without a backup, the rename leaves no file at WLpath and nothing is copied
                    ' back.
                    If System.IO.File.Exists(appPath & "BACKUP-WhitelistRules.xml") Then System.IO.File.Copy(appPath & "BACKUP-WhitelistRules.xml", WLpath, True)
                    MsgBox("BACKUP-WhitelistRules.xml " & getString("0023") & " BAD-WhitelistRules.xml")
                Catch
                    MsgBox(getString("0226"))
                End Try
            End If
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Save dgv to tables and xml

        'Trap for empty rule names
        If txtRuleName.Text.Trim.Length < 1 Then
            ' A blank or whitespace-only name stops here and the dialog stays open.
            MsgBox(getString("0252"))
            txtRuleName.Focus()
            Exit Sub
        End If

        ' bumpData returns False on a duplicate name or any save error, leaving DialogResult unset
        ' so the dialog stays open.
        If bumpData() = True Then
            ' After a successful save the result only tells the caller whether to open the
            ' whitelist: OK when the box is ticked, Cancel otherwise. Either value ends a modal
            ' ShowDialog.
            Select Case cbxOpenWhitelist.Checked
                Case False
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Case True
                    Me.DialogResult = Windows.Forms.DialogResult.OK
            End Select
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Discards rows that bumpData added but did not commit, for example after its save threw;
        ' rows already accepted are not affected.
        DsWhitelistRules.RejectChanges()

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Fills the fixed field grid, then scans the header block of filePath for those fields and
    ''' joins their continuation lines. It then tidies From and To, optionally decodes RFC 2047
    ''' words and proposes a default rule name. Rows are addressed by index, so the row order here
    ''' must match the fieldvalues indexes and the row range bumpData saves.
    ''' </summary>
    Private Sub loadDGV(ByVal filePath As String)
        With Me.dgvFields
            .Rows.Add(11)

            .Rows(0).Cells("Field").Value = "From:"
            .Rows(1).Cells("Field").Value = "To:"
            .Rows(2).Cells("Field").Value = "Cc:"
            .Rows(3).Cells("Field").Value = "Subject:"
            .Rows(4).Cells("Field").Value = "Organization:"
            .Rows(5).Cells("Field").Value = "Delivered-To:"
            .Rows(6).Cells("Field").Value = "Return-Path:"
            .Rows(7).Cells("Field").Value = "Reply-To:"
            .Rows(8).Cells("Field").Value = "X-Originally-To:"
            .Rows(9).Cells("Field").Value = "X-Sender:"
            .Rows(10).Cells("Field").Value = "X-Receiver:"

            .Rows(0).Cells("Value").Value = String.Empty
            .Rows(1).Cells("Value").Value = String.Empty
            .Rows(2).Cells("Value").Value = String.Empty
            .Rows(3).Cells("Value").Value = String.Empty
            .Rows(4).Cells("Value").Value = String.Empty
            .Rows(5).Cells("Value").Value = String.Empty
            .Rows(6).Cells("Value").Value = String.Empty
            .Rows(7).Cells("Value").Value = String.Empty
            .Rows(8).Cells("Value").Value = String.Empty
            .Rows(9).Cells("Value").Value = String.Empty
            .Rows(10).Cells("Value").Value = String.Empty

            ' Only From: starts ticked; the user ticks other fields to include them in the rule.
            .Rows(0).Cells("Use").Value = True

            .AlternatingRowsDefaultCellStyle.BackColor = Color.FromArgb(224, 224, 224)
        End With

        'Read values from message and populate datagridview
        Try
            ' Without the codepage setting the platform default encoding is used; otherwise the
            ' encoding is taken from the message itself.
            Dim messageEncoding As Encoding = Encoding.Default
            If oSettings.UseCodepage = True Then
                messageEncoding = RFC2047Decoder.getEncodingFromEmail(filePath)
            End If

            ' All 11 slots start empty rather than Nothing, so the Trim, Length and Contains calls
            ' below never meet Nothing for headers missing from the message.
            Dim fieldvalues(10) As String
            For loopcounter As Integer = 0 To 10
                fieldvalues(loopcounter) = String.Empty
            Next

            Using sr As New StreamReader(filePath, messageEncoding)
                ' readcounter starts at 1 and rises once per scanned line, plus once for each
                ' extra line read for a field. With MaxReadLines 100 and no matching headers, the
                ' loop stops after 99 lines.
                Dim maxReads As Integer = oSettings.MaxReadLines
                Dim headerLine As String = String.Empty
                Dim readcounter As Integer = 1
                Dim fieldcounter As Integer = 0
                ' Only the nine branches From: through X-Originally-To: count toward fieldsToGet,
                ' so the limit of 12 ends the scan only when headers repeat; otherwise a blank
                ' line, end of file or the read cap ends it.
                Dim fieldsToGet As Integer = 12
                Dim skipReadThisTime As Boolean = False

                If sr.BaseStream.CanRead = True Then
                    Do
                        ' After a field's continuation lines, headerLine already holds the next
                        ' unprocessed line, so it must not be read again.
                        If skipReadThisTime = False Then headerLine = sr.ReadLine
                        If skipReadThisTime = True Then skipReadThisTime = False

                        If headerLine IsNot Nothing Then

                            ' A blank line ends the header block, so body text is never scanned.
                            If headerLine = String.Empty Then Exit Do

                            ' Each length test requires at least one character after the name and
                            ' its following space, and Substring drops both. For example,
                            ' "Subject: Hi" (length 11) yields "Hi".
                            If headerLine.StartsWith("From:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 6 Then
                                fieldvalues(0) = Trim(headerLine.Substring(6))

                                ' The line after the header is read now to look for folded
                                ' continuations. skipReadThisTime makes the next pass process that
                                ' line instead of reading past it, which matters when it is the
                                ' blank line that ends the header.
                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                ' Continuation lines start with whitespace or an encoded word "=?"
                                ' and are appended as they are. Folded leading whitespace is
                                ' therefore kept, while an "=?" line joins directly to the
                                ' previous text.
                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(0) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                ' A repeated header overwrites the value stored for it earlier.
                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("To:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 4 Then
                                fieldvalues(1) = Trim(headerLine.Substring(4))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(1) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("Cc:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 4 Then
                                fieldvalues(2) = Trim(headerLine.Substring(4))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(2) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 9 Then
                                fieldvalues(3) = Trim(headerLine.Substring(9))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(3) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("Organization:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 14 Then
                                fieldvalues(4) = Trim(headerLine.Substring(14))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(4) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("Delivered-To:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 14 Then
                                fieldvalues(5) = Trim(headerLine.Substring(14))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(5) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("Return-Path:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 13 Then
                                fieldvalues(6) = Trim(headerLine.Substring(13))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(6) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("Reply-To:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 10 Then
                                fieldvalues(7) = Trim(headerLine.Substring(10))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(7) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("X-Originally-To:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 17 Then
                                fieldvalues(8) = Trim(headerLine.Substring(17))

                                headerLine = sr.ReadLine
                                readcounter += 1

                                skipReadThisTime = True

                                Do While headerLine IsNot Nothing AndAlso headerLine.Length > 0 AndAlso (Char.IsWhiteSpace(headerLine, 0) OrElse headerLine.StartsWith("=?"))
                                    fieldvalues(8) &= headerLine
                                    headerLine = sr.ReadLine
                                    readcounter += 1
                                Loop

                                fieldcounter += 1
                            ElseIf headerLine.StartsWith("x-sender:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 10 Then
                                fieldvalues(9) = Trim(headerLine.Substring(10))
                            ElseIf headerLine.StartsWith("x-receiver:", StringComparison.CurrentCultureIgnoreCase) AndAlso headerLine.Length > 12 Then
                                Dim nextvalue As String = Trim(headerLine.Substring(12))

                                ' Repeated X-Receiver headers are gathered into a comma-separated
                                ' list, so "a" then "b" gives "a, b".
                                If fieldvalues(10).Length < 1 Then fieldvalues(10) = nextvalue Else fieldvalues(10) &= ", " & nextvalue
                            End If

                            readcounter += 1
                        End If
                    Loop Until fieldcounter >= fieldsToGet Or headerLine Is Nothing Or readcounter >= maxReads
                End If 'can read

            End Using 'sr stream reader

            ' Rows 9 and 10 are shown as read; the quote, bracket and RFC 2047 handling below
            ' covers only rows 0 to 8.
            dgvFields.Rows(9).Cells("Value").Value = fieldvalues(9).Trim
            dgvFields.Rows(10).Cells("Value").Value = fieldvalues(10).Trim

            'Remove extra quotes from 1 and 0
            If fieldvalues(0).Contains("""") Then fieldvalues(0) = fieldvalues(0).Replace("""", " ").Trim
            ' Quotes in From and To become spaces, so "John Doe" <jd@x> turns into John Doe
            ' <jd@x>, with a double space that is reduced below.
            If fieldvalues(1).Contains("""") Then fieldvalues(1) = fieldvalues(1).Replace("""", " ").Trim

            'cleanup spaces
            If fieldvalues(1).Trim.StartsWith("<") Then fieldvalues(1) = fieldvalues(1).Replace("<", String.Empty) : fieldvalues(1) = fieldvalues(1).Replace(">", String.Empty).Trim
            ' A bare address such as <jd@x> loses every angle bracket and becomes jd@x; values
            ' with a display name keep their brackets because they don't start with "<".
            If fieldvalues(0).Trim.StartsWith("<") Then fieldvalues(0) = fieldvalues(0).Replace("<", String.Empty) : fieldvalues(0) = fieldvalues(0).Replace(">", String.Empty).Trim
            ' One Replace pass merges spaces in pairs: "John Doe  <jd@x>" becomes "John Doe
            ' <jd@x>", but a run of three spaces still leaves two.
            If fieldvalues(1).Trim.Contains("  ") Then fieldvalues(1) = fieldvalues(1).Replace("  ", " ")
            If fieldvalues(0).Trim.Contains("  ") Then fieldvalues(0) = fieldvalues(0).Replace("  ", " ")

            If oSettings.UseCodepage = True Then
                With dgvFields
                    For fieldloop As Integer = 0 To 8
                        ' Only values that contain both "=?" and "?=" go to the decoder; all
                        ' others are shown trimmed.
                        If fieldvalues(fieldloop).Contains("=?") AndAlso fieldvalues(fieldloop).Contains("?=") Then
                            'Found rfc2047 encoded text, decode it
                            .Rows(fieldloop).Cells("Value").Value = RFC2047Decoder.RFC2047decode(fieldvalues(fieldloop)).Trim
                        Else
                            .Rows(fieldloop).Cells("Value").Value = fieldvalues(fieldloop).Trim
                        End If
                    Next
                End With
            Else
                With dgvFields
                    For fieldloop As Integer = 0 To 8
                        .Rows(fieldloop).Cells("Value").Value = fieldvalues(fieldloop).Trim
                    Next
                End With
            End If

            ' The default name is stamped with the current time, which gives the OK handler a
            ' non-blank name to start from.
            txtRuleName.Text = "Rule added " & Now.ToString
            txtRuleName.Focus()
        Catch noFile As System.IO.FileNotFoundException
        Catch noAccess As UnauthorizedAccessException
        Catch ex As Exception
            ' A missing or unreadable file is ignored by the two Catches above, leaving empty
            ' values and an empty rule name; any other error is shown in full.
            MsgBox("loadDGV Error:  " & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grid as a new rule and returns True. It returns False after the duplicate-name
    ''' message, or after any exception through the function's default return value.
    ''' </summary>
    Private Function bumpData() As Boolean 'Save dgv to tables and xml
        Try
            With Me.DsWhitelistRules
                Dim ruleName As String = txtRuleName.Text.Trim
                Dim strFilter As String = "r_Name = '" & EscapeApostrophe(ruleName) & "'"

                'Trap for duplicate rule names
                Dim sameNameRules() As dsWhitelistRules.tblRulesRow
                ' CurrentRows covers both added and unchanged rows, so a rule left pending by a
                ' failed save also counts as a duplicate on the next OK.
                sameNameRules = DirectCast(.tblRules.Select(strFilter, "", DataViewRowState.CurrentRows), dsWhitelistRules.tblRulesRow())

                If sameNameRules.Length > 0 Then
                    MsgBox(getString("0165"))
                    txtRuleName.Focus()
                    Return False
                End If

                Dim RRow1 As dsWhitelistRules.tblRulesRow
                ' The rule row goes into tblRules first, so it already exists as the parent when
                ' each line row is linked to it with SetParentRow.
                RRow1 = .tblRules.NewtblRulesRow

                RRow1.r_Name = ruleName
                RRow1.r_Enabled = True

                .tblRules.Rows.Add(RRow1)

                ' Only rows 0 to 9 are checked. A row becomes a rule line only when Use is ticked
                ' and Value is non-empty, and a rule with no such row is still saved without
                ' lines. Field is stored with its colon, for example "From:".
                For counter As Integer = 0 To 9
                    If CBool(Me.dgvFields.Rows(counter).Cells("Use").FormattedValue) = True AndAlso dgvFields.Rows(counter).Cells("Value").FormattedValue.ToString.Length > 0 Then
                        Dim RLRow1 As dsWhitelistRules.tblRuleLinesRow = .tblRuleLines.NewtblRuleLinesRow
                        RLRow1.l_Field = dgvFields.Rows(counter).Cells("Field").FormattedValue.ToString
                        RLRow1.l_SearchValue = dgvFields.Rows(counter).Cells("Value").FormattedValue.ToString
                        RLRow1.l_Enabled = True
                        RLRow1.SetParentRow(RRow1)
                        .tblRuleLines.Rows.Add(RLRow1)
                    End If
                Next

                ' The copy overwrites the backup with the file as it was before this save, which
                ' is the file the load recovery restores. If the copy throws, nothing is written
                ' and the new rows stay pending.
                System.IO.File.Copy(WLpath, appPath & "BACKUP-WhitelistRules.xml", True)

                ' Accepting before writing commits the new rows, so a later RejectChanges from
                ' Cancel no longer removes them.
                .AcceptChanges()

                .WriteXml(WLpath, XmlWriteMode.WriteSchema)
            End With
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
End Class
