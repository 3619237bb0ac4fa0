' Imports pending whitelist entries from the archive folder's .tmp files into the whitelist rule
' file. Each file holds one "value|field" entry. Domain entries whose first label is a common
' free-mail provider are dropped, and all other entries go into a change list. That list is merged
' into the dsWhitelistRules dataset read from the XML file: each value/field pair not already
' present becomes a new enabled rule with one rule line, and its header field is registered if
' new. doneWork is raised on every exit path, including errors and the case where nothing is
' found.
Option Compare Text


Public NotInheritable Class clsImportRules

    Public Event doneWork()

    Public Sub ruleImport()
        Try
            Dim whitelistChanged As Boolean = False

            Dim processedStorageFiles As New List(Of String)
            Dim currentWhitelistChanges As New List(Of String)

            ' A missing archive folder is reported as an error, while an existing folder with no
            ' .tmp files is only an info event. Both return before the whitelist file is touched.
            Dim TransDirectoryInfo As New System.IO.DirectoryInfo(localPaths.ArchiveFolderPath)
            If TransDirectoryInfo.Exists Then
                Dim transFiles() As System.IO.FileInfo = TransDirectoryInfo.GetFiles("*.tmp", IO.SearchOption.TopDirectoryOnly)
                If transFiles.Length > 0 Then
                    Dim freeMailNames As New List(Of String)(New String() {"hotmail", "yahoo", "gmail", "googlemail", "msn", "aol"})

                    For Each transaction As IO.FileInfo In transFiles
                        ' The path is recorded before the content is checked, so skipped and
                        ' free-mail entries are also deleted after the merge.
                        processedStorageFiles.Add(transaction.FullName)

                        ' The whole file is read as a single entry. Any parts after the second
                        ' separator are ignored.
                        Dim currentAppend As String = My.Computer.FileSystem.ReadAllText(transaction.FullName).Trim

                        ' Each entry has the form "value|field", for example "@example.org|From".
                        ' An entry without the separator (an empty or cut file) is skipped.
                        Dim currentAppendParts() As String = currentAppend.Split("|"c)
                        If currentAppendParts.Length < 2 Then Continue For
                        If currentAppendParts(0).StartsWith("@") Then
                            ' Only the first label after "@" is checked. "@Gmail.com" gives
                            ' "gmail", which is in the list and kept out, while "@mail.gmail.com"
                            ' gives "mail" and is added. The list holds lower-case names, so the
                            ' label is lowered before Contains.
                            Dim domainParts() As String = currentAppendParts(0).Substring(1).Split("."c)

                            If freeMailNames.Contains(domainParts(0).ToLower) Then
                                'Kept out of whitelist
                                If oSettings.WritePollEvents Then
                                    postEvent("Whitelist Rule Import", getString("0163") & " " & currentAppendParts(0) & " " & getString("0111"), "info")
                                End If
                            Else
                                'To be added
                                currentWhitelistChanges.Add(currentAppend)
                            End If

                        Else
                            ' Values without a leading "@", such as full addresses, are added
                            ' without any provider check.
                            currentWhitelistChanges.Add(currentAppend)
                        End If
                    Next
                Else
                    If oSettings.WritePollEvents Then
                        postEvent("Whitelist Rule Import", getString("0134"), "info")
                    End If

                    RaiseEvent doneWork()
                    Exit Sub
                End If
            Else
                postEvent("Whitelist Rule Import Error", getString("0028"), "error")

                RaiseEvent doneWork()
                Exit Sub
            End If

            Using whitelistRules As New dsWhitelistRules
                With whitelistRules
                    Try
                        ' With no XML file the merge starts from an empty dataset. A read failure
                        ' returns before the deletion loop, so the .tmp files stay for the next
                        ' run.
                        If IO.File.Exists(appPath & "\" & wListXML) Then
                            .ReadXml(appPath & "\" & wListXML, XmlReadMode.IgnoreSchema)
                        End If

                    Catch ex As Exception
                        postEvent("Whitelist Rule Import Error", appPath & "\" & wListXML & " " & getString("0083"), "error")

                        RaiseEvent doneWork()
                        Exit Sub
                    End Try

                    For Each crwr As String In currentWhitelistChanges
                        ' Apostrophes are escaped because both parts are placed inside quoted
                        ' literals in the Select filters below; the rows store them as given.
                        Dim escapedParts() As String = EscapeApostrophe(crwr).Split("|"c)
                        Dim crwrParts() As String = crwr.Split("|"c)

                        ' The filter matches the form stored below: the field with a trailing
                        ' colon and the value lowered. Rows added earlier in this loop are already
                        ' in the table, so a repeated entry in the same batch counts as existing.
                        Dim rulelineRow() As dsWhitelistRules.tblRuleLinesRow = .tblRuleLines.Select("l_Field LIKE '" & escapedParts(1).Trim & ":' AND l_SearchValue LIKE '" & escapedParts(0).Trim.ToLower & "'")

                        If rulelineRow.Length < 1 Then
                            Dim newRuleName As String

                            Try
                                'RULE NAME
                                newRuleName = "User Added ("
                                ' A value longer than 60 characters is cut to its first 59. For a
                                ' 75-character value the name becomes "User Added (" plus 59
                                ' characters plus ") " and the current time. A 60-character value
                                ' is kept whole.
                                If crwrParts(0).Trim.Length > 60 Then
                                    newRuleName = newRuleName & crwrParts(0).Trim.ToLower.Substring(0, 59) & ") " & Now.ToString
                                Else
                                    newRuleName = newRuleName & crwrParts(0).Trim.ToLower & ") " & Now.ToString
                                End If

                                'TblRules RULE insert
                                Dim rWLrow As dsWhitelistRules.tblRulesRow = .tblRules.NewtblRulesRow

                                rWLrow.r_Name = newRuleName
                                rWLrow.r_Enabled = True
                                ' The rule row is added to its table before the line row is linked
                                ' to it with SetParentRow. The loader later finds lines through
                                ' that parent-child relation.
                                .tblRules.Rows.Add(rWLrow)

                                'tblRuleLines FIELD/VALUE insert
                                Dim rlWLrow As dsWhitelistRules.tblRuleLinesRow = .tblRuleLines.NewtblRuleLinesRow

                                rlWLrow.l_Field = crwrParts(1).Trim & ":"
                                rlWLrow.l_SearchValue = crwrParts(0).Trim.ToLower
                                rlWLrow.l_Enabled = True
                                rlWLrow.SetParentRow(rWLrow)

                                .tblRuleLines.Rows.Add(rlWLrow)

                                ' The flag is set only once both rows are in. If this block fails,
                                ' the rest of the batch still runs, but this entry alone does not
                                ' cause a save.
                                whitelistChanged = True
                            Catch ex As Exception
                                postEvent("Whitelist Rule Import: DS Rule Line", ex.ToString, "error")
                            End Try

                            ' tblHeaderFields keeps one row per field name with its colon. A new
                            ' name is added only when a new rule was also created.
                            Dim rwHeaderFieldRow() As dsWhitelistRules.tblHeaderFieldsRow = .tblHeaderFields.Select("FieldName LIKE '" & escapedParts(1).Trim & ":'")

                            If rwHeaderFieldRow.Length < 1 Then
                                Try
                                    'Add to fields
                                    Dim tblHFrow As dsWhitelistRules.tblHeaderFieldsRow = .tblHeaderFields.NewtblHeaderFieldsRow

                                    tblHFrow.FieldName = crwrParts(1).Trim & ":"
                                    .tblHeaderFields.Rows.Add(tblHFrow)

                                Catch ex As Exception
                                    postEvent("Whitelist Rule Import: DS Header Field", ex.ToString, "error")
                                End Try
                            End If
                        Else
                            If oSettings.WritePollEvents Then
                                postEvent("Whitelist Rule Import", getString("0164"), "info")
                            End If
                        End If
                    Next

                    ' Each processed file is deleted whether or not its entry produced a rule.
                    For Each appendedFile As String In processedStorageFiles
                        If IO.File.Exists(appendedFile) Then
                            IO.File.Delete(appendedFile)
                        End If
                    Next

                    If whitelistChanged Then
                        ' The file is rewritten only when at least one rule was added. The schema
                        ' is written with the data, while readers load with IgnoreSchema and rely
                        ' on the dataset's own schema.
                        .AcceptChanges()
                        .WriteXml(appPath & "\" & wListXML, XmlWriteMode.WriteSchema)

                        RaiseEvent doneWork()
                    Else
                        RaiseEvent doneWork()
                    End If
                End With
            End Using

        Catch ex As Exception
            postEvent("Whitelist Rule Import: General", ex.ToString, "error")

            RaiseEvent doneWork()
            Exit Sub
        End Try

    End Sub

End Class
