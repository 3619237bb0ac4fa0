' Rebuilds the shared in-memory whitelist from the whitelist XML file. Each enabled rule that has
' at least one enabled line with a non-empty field and value becomes one list of lower-cased
' field/value pairs in whitelist. When StatusReport is on, rules and pairs are also written to
' statusReport and saved. doneWork reports the number of rule groups loaded together with
' newWhitelist, or 0 on failure.
Option Compare Text


Public NotInheritable Class clsRulesLoad

    ''' <summary>
    ''' Not assigned in this class. The caller's value is passed back unchanged through doneWork.
    ''' </summary>
    Public newWhitelist As Boolean
    Public Event doneWork(ByVal ruleCount As Integer, ByVal newWhitelist As Boolean)

    Public Sub loadWhitelist()
        Try
            Using whitelistRules As New dsWhitelistRules
                With whitelistRules
                    Try
                        If IO.File.Exists(appPath & "\" & wListXML) Then
                            .ReadXml(appPath & "\" & wListXML, XmlReadMode.IgnoreSchema)
                        End If

                    Catch ex As Exception
                        postEvent("RulesLoad.loadWhitelist() Error", appPath & "\" & wListXML & " " & getString("0083"), "error")
                        RaiseEvent doneWork(0, newWhitelist)
                        Exit Sub
                    End Try

                    ' Clearing happens only after a successful read, so a failed read leaves the
                    ' previous whitelist in place.
                    whitelist.Clear()
                    statusReport.resetRules()

                    If .tblRules.Rows.Count > 0 Then

                        For Each row As dsWhitelistRules.tblRulesRow In .tblRules
                            ' A rule whose enabled value is null counts as disabled, and the same
                            ' holds for rule lines below.
                            Dim disabled As Boolean = True

                            If Not row.Isr_EnabledNull Then
                                If row.r_Enabled Then
                                    disabled = False
                                End If
                            End If

                            If Not disabled Then
                                If doWork.StatusReport Then
                                    statusReport.rulesList.Add(vbCrLf & "RULE [ " & row.r_Name & " ]")
                                End If

                                Dim testFields As New List(Of testPairStruc)
                                ' The disabled flag is reused for each child line and reset at the
                                ' start of every iteration.
                                For Each rulerow As dsWhitelistRules.tblRuleLinesRow In row.GetChildRows("FK_tblRules_tblRuleLines")
                                    disabled = True

                                    If Not rulerow.Isl_EnabledNull Then
                                        If rulerow.l_Enabled Then
                                            disabled = False
                                        End If
                                    End If

                                    If Not disabled Then
                                        If Not String.IsNullOrEmpty(rulerow.l_Field) AndAlso Not String.IsNullOrEmpty(rulerow.l_SearchValue) Then
                                            Dim rp As testPairStruc = Nothing
                                            ' Each pair carries its rule's name next to the
                                            ' lower-cased field and value.
                                            rp.testName = row.r_Name
                                            rp.field = rulerow.l_Field.ToLower
                                            rp.value = rulerow.l_SearchValue.ToLower

                                            testFields.Add(rp)
                                            If doWork.StatusReport Then
                                                statusReport.rulesList.Add(vbTab & "FIELD=[ " & rulerow.l_Field.ToLower & " ]  VALUE=[ " & rulerow.l_SearchValue.ToLower & " ]")
                                            End If
                                        End If
                                    End If
                                Next

                                ' A rule with no usable lines is left out and not counted.
                                If testFields.Count > 0 Then
                                    whitelist.Add(testFields)
                                End If
                            End If
                        Next
                    End If
                End With
            End Using

            If doWork.StatusReport Then
                statusReportXML("save")
            End If

            ' The count is rule groups, not lines. Two enabled rules, one with three usable lines
            ' and one with none, give a count of 1.
            RaiseEvent doneWork(whitelist.Count, newWhitelist)

        Catch ex As Exception
            postEvent("RulesLoad.loadWhitelist() Error", ex.ToString, "error")
            RaiseEvent doneWork(0, newWhitelist)
        End Try


    End Sub

End Class
