' Imports whitelist sender addresses from a CSV or text file into the whitelist rules XML file,
' checks a per-user registry key, adjusts an Exchange content filter registry value, and applies
' configured fonts to the form. The import reads and trims the chosen file's lines first, then
' loads the existing rules dataset, with an optional recovery from the backup file. It then
' appends one rule and one "From:" rule line per address and writes the dataset back. All methods
' rely on form-level state: appPath, oSettings and the getString text lookup.
Imports System.Xml
Imports System.DirectoryServices
Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value-type bundle of load parameters: a count, a type label and two flags.
    ''' </summary>
    Private Structure bgwDataLoadStructure
        Public fileCount As Integer
        Public type As String
        Public showProgress As Boolean
        Public ADtag As Boolean
    End Structure

    Private Structure bgwServiceManagerStructure
        Public action As String
        Public signalPath As String
    End Structure

#Region "Custom Functions"

    ''' <summary>
    ''' Adds a whitelist rule for every non-empty line of a user-chosen file, saves the rules XML,
    ''' and reports how many lines became rules.
    ''' </summary>
    Private Sub importWLFromCSV()

        Dim msgDetails As String
        ' The name is appended directly, so appPath must already end with a path separator.
        Dim rulesDSfile As String = appPath & "WhitelistRules.xml"
        Dim processedRows As Integer

        Try
            ' read CSV file and save in List(Of String)
            Using csvOFD As New OpenFileDialog

                ' set CSV file dialog settings and show it
                csvOFD.Title = getString("0169") 'Please select the whitelist file
                csvOFD.Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt"
                csvOFD.FilterIndex = 1
                csvOFD.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                csvOFD.RestoreDirectory = True
                csvOFD.Multiselect = False
                csvOFD.ShowHelp = False

                ' work with file(s) selected by the user
                If csvOFD.ShowDialog() = DialogResult.OK Then

                    ' check the selected file
                    If (Not File.Exists(csvOFD.FileName)) Then
                        MsgBox(getString("0085"), MsgBoxStyle.OkOnly) 'File does not exist
                        Exit Sub
                    End If

                    ' All lines are read before the rules file is touched, so a read failure exits
                    ' without changing the rules file.
                    Dim csvFileLines As New List(Of String)

                    ' work with selected file
                    Try

                        ' read file
                        Using csvFile As New StreamReader(csvOFD.FileName)
                            ' If the stream cannot be read, the list stays empty and the import
                            ' writes the rules file back unchanged, reporting 0/0.
                            If (csvFile.BaseStream.CanRead) Then
                                Dim csvFileLineRead As String = Nothing
                                ' The test comes after the read, so the final Nothing from
                                ' ReadLine ends the loop without being added.
                                Do
                                    csvFileLineRead = csvFile.ReadLine()
                                    ' add line to list only if it is not empty
                                    If (Not csvFileLineRead Is Nothing) AndAlso (csvFileLineRead.Trim().Length > 0) Then
                                        csvFileLines.Add(csvFileLineRead.Trim())
                                    End If
                                Loop While (Not csvFileLineRead Is Nothing)
                            End If
                        End Using

                    Catch ex As Exception
                        MsgBox(getString("0069") & vbCrLf & ex.ToString(), MsgBoxStyle.OkOnly) ' Unable to load rules
                        Exit Sub
                    End Try

                    processedRows = 0

                    ' create new whitelist DS
                    Using rulesDS As New dsWhitelistRules()

                        ' read whitelist file (if exists)
                        Try
                            ' When no rules file exists, the import starts from an empty dataset,
                            ' and the write at the end creates the file.
                            If File.Exists(rulesDSfile) Then
                                rulesDS.ReadXml(rulesDSfile, XmlReadMode.IgnoreSchema)
                            End If
                        Catch ex As Exception
                            ' On a failed read, the user may restore from backup. Answering No
                            ' continues the import with whatever the dataset already holds.
                            If MsgBox(getString("0243"), _
                                      MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, _
                                      getString("0239")) = MsgBoxResult.Yes Then
                                ' restore backup rules
                                Try
                                    If File.Exists(appPath & "BACKUP-WhitelistRules.xml") Then
                                        ' Clear drops any rows the failed read left behind before
                                        ' the backup is loaded.
                                        rulesDS.Clear()
                                        rulesDS.EnforceConstraints = True
                                        rulesDS.ReadXml(appPath & "BACKUP-WhitelistRules.xml", XmlReadMode.IgnoreSchema)
                                    End If
                                    ' An old BAD file is deleted first because RenameFile throws
                                    ' when the target name exists. If the backup is missing, the
                                    ' copy below throws and the catch shows the "not found"
                                    ' message, but the damaged file has already been renamed.
                                    If File.Exists(appPath & "BAD-WhitelistRules.xml") Then
                                        File.Delete(appPath & "BAD-WhitelistRules.xml")
                                    End If
                                    My.Computer.FileSystem.RenameFile(rulesDSfile, "BAD-WhitelistRules.xml")
                                    File.Copy(appPath & "BACKUP-WhitelistRules.xml", rulesDSfile, True)
                                    MsgBox("BACKUP-WhitelistRules.xml " & getString("0023") & " BAD-WhitelistRules.xml", MsgBoxStyle.OkOnly) 'renamed into
                                Catch ex1 As Exception
                                    MsgBox(getString("0226"), MsgBoxStyle.OkOnly) 'Backup file not found
                                End Try
                            End If
                        End Try

                        ' read rules in CSV file
                        For Each csvFileLine As String In csvFileLines
                            ' A failure while building or adding one address's rows skips only
                            ' that line, and the line is not counted in processedRows.
                            Try
                                ' create new rule
                                Dim newRuleRow As dsWhitelistRules.tblRulesRow = rulesDS.tblRules.NewtblRulesRow()
                                ' Lines were trimmed when read, so lines over 93 characters keep
                                ' their first 93. With the "FROM: " prefix, a 120-character
                                ' address gives a 99-character name.
                                If csvFileLine.Length > 93 Then
                                    newRuleRow.r_Name = "FROM: " & csvFileLine.Trim().Substring(0, 93)
                                Else
                                    newRuleRow.r_Name = "FROM: " & csvFileLine.Trim()
                                End If
                                newRuleRow.r_Enabled = True
                                ' The rule row is added to its table before the line row is
                                ' created, so the parent exists when SetParentRow links them.
                                rulesDS.tblRules.Rows.Add(newRuleRow)
                                ' add rule line
                                Dim newLineRow As dsWhitelistRules.tblRuleLinesRow = rulesDS.tblRuleLines.NewtblRuleLinesRow()
                                newLineRow.l_Field = "From:"
                                ' Lines over 99 characters keep their first 99.
                                If csvFileLine.Length > 99 Then
                                    newLineRow.l_SearchValue = csvFileLine.Trim().Substring(0, 99)
                                Else
                                    newLineRow.l_SearchValue = csvFileLine.Trim()
                                End If
                                newLineRow.l_Enabled = True
                                ' Links the line to its rule through the dataset relation, which
                                ' makes this the rule's only line.
                                newLineRow.SetParentRow(newRuleRow)
                                rulesDS.tblRuleLines.Rows.Add(newLineRow)
                                ' increment total rules
                                processedRows += 1
                            Catch ex As Exception
                                ' error loading CSV file: go to next line
                            End Try
                        Next

                        ' save loaded rules to file
                        rulesDS.AcceptChanges()
                        ' AcceptChanges marks every row unchanged before saving. The schema is
                        ' written out, although reads here use IgnoreSchema.
                        rulesDS.WriteXml(rulesDSfile, XmlWriteMode.WriteSchema)

                    End Using

                    ' print result messages
                    msgDetails = ""
                    ' Example: 10 lines with 8 rules added gives "8/10" plus the partial-load
                    ' hint. Empty lines were never put in the list, so they do not lower the
                    ' ratio.
                    If processedRows <> csvFileLines.Count Then
                        msgDetails = processedRows.ToString & "/" & csvFileLines.Count.ToString & " " & getString("0010") & vbCrLf & getString("0209") 'Perhaps some rules were already loaded or lines of the CSV file were empty
                    Else
                        msgDetails = processedRows.ToString & "/" & csvFileLines.Count.ToString & " " & getString("0010") & vbCrLf & getString("0141") 'All rules were succesfully loaded
                    End If
                    MsgBox(msgDetails, MsgBoxStyle.OkOnly, "SmartIMF Manager")

                    ' end importWLFromCSV()
                End If

            End Using

        Catch ex As Exception
            ' Anything not handled inside, such as a dialog or write failure, is shown as the full
            ' exception text.
            MsgBox(ex.ToString(), MsgBoxStyle.OkOnly)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the key exists and holds at least one value. A missing key or any
    ''' exception leaves False.
    ''' </summary>
    Private Function IMFCinstalled() As Boolean
        IMFCinstalled = False
        Try
            ' The key is opened read-only, and it is not in a Using block, hence the explicit
            ' Close below.
            Dim regKey As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\IMFcompanion\Tolerate", False)
            If (Not regKey Is Nothing) AndAlso (regKey.ValueCount > 0) Then
                IMFCinstalled = True
            End If
            If Not regKey Is Nothing Then regKey.Close()
        Catch ex As Exception
            ' do nothing
        End Try
    End Function

    ''' <summary>
    ''' On Windows NT-family version 5.2 only, switches the content filter's ArchiveSCL value to 1
    ''' when it is absent or 0, and leaves any other value as it is.
    ''' </summary>
    Private Sub setIMFkey()

        Try
            ' check O.S. type
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
                ' On non-NT platforms the Exchange registry key is not looked up.
                Exit Sub
            End If

            ' in Windows 2003 there is no marking option for the spam score originally, thus, let's set to mark messages
            If (Environment.OSVersion.Version.Major = 5) AndAlso (Environment.OSVersion.Version.Minor = 2) Then
                ' Opening under LocalMachine for writing needs sufficient rights. A missing key is
                ' skipped, and any failure is swallowed by the outer catch.
                Using regKey As RegistryKey = My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Exchange\ContentFilter", True)
                    If Not regKey Is Nothing Then
                        ' An absent value reads as the default 0. A value that cannot convert with
                        ' CInt throws and is ignored.
                        If CInt(regKey.GetValue("ArchiveSCL", 0)) = 0 Then
                            regKey.SetValue("ArchiveSCL", 1, Microsoft.Win32.RegistryValueKind.DWord)
                        End If
                    End If
                End Using
            End If

        Catch ex As Exception
            ' ignore
        End Try

        Return

    End Sub

    ''' <summary>
    ''' Copies the configured list and message fonts onto the grid's default cell style and the
    ''' message box, but only where they differ from the current font.
    ''' </summary>
    Private Sub setFonts()

        ' list font
        If Not oSettings.ListFont.Equals(dgvSpam.DefaultCellStyle.Font) Then
            ' Builds a new Font from the setting's font and style instead of assigning the
            ' settings object's own font instance.
            dgvSpam.DefaultCellStyle.Font = New System.Drawing.Font(oSettings.ListFont, oSettings.ListFont.Style)
        End If

        ' message font
        If Not oSettings.MsgFont.Equals(txtMessage.Font) Then
            txtMessage.Font = New System.Drawing.Font(oSettings.MsgFont, oSettings.MsgFont.Style)
        End If

        Return

    End Sub

#End Region

End Class
