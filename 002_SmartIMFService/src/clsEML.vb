Option Compare Text

Imports System.IO
Imports System.Text

Public NotInheritable Class clsWhitelist
#Region "Publics"
    ''' <summary>
    ''' When True, processEML first throws away whatever is in emlQ and rebuilds it from the archive
    ''' folder listing through loadQ. It also keeps the arrival total from being increased for the
    ''' messages of that run.
    ''' </summary>
    Public forceEnqueue As Boolean
#End Region
#Region "Events"
    ''' <summary>
    ''' Raised when processEML finishes normally or through its outer catch. It is not raised when a
    ''' Subject containing the lowercased ks text makes processEML return early.
    ''' </summary>
    Public Event doneWork()
#End Region
    ''' <summary>
    ''' Takes each queued archive file name in turn, unfolds and collects its header lines, and
    ''' tests them against every whitelist rule. A file that passes a rule is copied to the pickup
    ''' folder and removed from the archive. The run ends with event-log and status-report updates.
    ''' </summary>
    Public Sub processEML()
        Dim runTimer As New System.Diagnostics.Stopwatch()
        runTimer.Start()

        ' This must happen before the queue is drained below, since loadQ replaces the whole queue
        ' contents.
        If forceEnqueue Then
            loadQ()
        End If

        Dim statusReportBuilder As String = ControlChars.CrLf & getString("0241") & ":"
        Dim archivePath As String = localPaths.ArchiveFolderPath & "\"
        Dim pickupPath As String = localPaths.PickupFolderPath & "\"

        ' withAnyX records whether any test uses the "<any>" field. Such rules need body lines
        ' too, so header reading will not stop at the blank line, and the larger MaxReadLinesAny
        ' limit applies.
        Dim withAnyX As Boolean = False
        Dim maxReadLines As Integer = oSettings.MaxReadLines
        Dim releaseMsg As Boolean = False
        Dim messagesReleased As Integer = 0
        Dim releaseSubject As String = String.Empty
        Dim ruleNumber As Integer = 0
        Dim msgBypass As Boolean = False

        Try
            ' This pass only formats the rules for the report and detects "<any>". rule(0) assumes
            ' each rule holds at least one test; if it throws, the catch keeps the report and
            ' withAnyX as far as they were built.
            For Each rule As List(Of testPairStruc) In whitelist
                ruleNumber += 1
                statusReportBuilder &= ControlChars.CrLf & "Rule " & ruleNumber.ToString & " (" & rule(0).testName & ")" & ControlChars.CrLf
                For Each testPair As testPairStruc In rule
                    statusReportBuilder &= "Test [ " & testPair.field & " " & testPair.value & " ]" & ControlChars.CrLf
                    If Not withAnyX Then
                        If testPair.field.ToLower = "<any>" Then
                            maxReadLines = oSettings.MaxReadLinesAny
                            withAnyX = True
                        End If
                    End If
                Next
            Next
            statusReportBuilder &= ControlChars.CrLf & "Results:" & ControlChars.CrLf
        Catch ex As Exception
            postEvent("Whitelist.processEML():Format rules output", ex.ToString, "error")
        End Try

        Dim messagesChecked As Integer = 0
        Dim messageID As String = String.Empty

        Dim allowableHeaders As New List(Of String)
        Dim headerData As New List(Of String)

        ' Only lines that begin with one of these headers get their folded continuation lines
        ' joined on. Every other line is handled one physical line at a time.
        allowableHeaders.AddRange(New String() {"From:", "To:", "Cc:", "Subject:", _
                                                "Organization:", "Delivered-To:", _
                                                "Return-Path:", "Reply-To:", _
                                                "X-Originally-To:"})

        'gather X-message-ID
        'compare to ruleset
        'move file

        Try
            ' Each pass removes one file name, and the loop ends once the queue is empty. A file
            ' that fails to read still goes through evaluation with an empty headerData.
            While emlQ.Count > 0
                messageID = emlQ.Dequeue
                headerData.Clear()

                Try
                    ' Without UseCodepage the file is read with the system default encoding. With
                    ' it, the encoding is taken from the message itself through RFC2047Decoder.
                    Dim fileEncoding As Encoding = Encoding.Default
                    If oSettings.UseCodepage Then
                        fileEncoding = RFC2047Decoder.getEncodingFromEmail(archivePath & messageID)
                    End If
                    Using srEML As New StreamReader(archivePath & messageID, fileEncoding)
                        Dim fileLineCount As Integer = 0
                        Dim allowableHeader As Boolean = False
                        Dim isMultiline As Boolean = False
                        Dim fileLine As String = String.Empty
                        Dim lookAheadHeader As String
                        ' Holds the one line read past the end of a folded header, so that line is
                        ' processed on the next pass instead of being lost.
                        Dim lookaheadQ As New Queue(Of String)

                        If srEML.BaseStream.CanRead Then
                            Do
                                ' A pending look-ahead line must be used before reading further,
                                ' or the line order of the file would be broken.
                                If lookaheadQ.Count < 1 Then
                                    fileLine = srEML.ReadLine
                                Else
                                    fileLine = lookaheadQ.Dequeue
                                End If
                                If fileLine IsNot Nothing Then
                                    ' An empty line ends the header block. Reading stops there
                                    ' unless an "<any>" rule needs body lines as well.
                                    If fileLine = String.Empty AndAlso Not withAnyX Then Exit Do

                                    ' The counter covers physical lines, continuation lines
                                    ' included (see below), so maxReadLines limits what is read
                                    ' from the file and not the count of logical headers.
                                    fileLineCount += 1
                                    isMultiline = False
                                    For Each hdr As String In allowableHeaders
                                        If fileLine.StartsWith(hdr, StringComparison.CurrentCultureIgnoreCase) Then
                                            isMultiline = True
                                            Exit For
                                        End If
                                    Next

                                    If isMultiline Then
                                        'we're in a multiline header keep going until we get a non whitespace
                                        'note that boundary parts may have headers which violate whitespace rules
                                        'just to be safe check for encoding begin in the next line

                                        Do
                                            lookAheadHeader = srEML.ReadLine
                                            If lookAheadHeader IsNot Nothing AndAlso lookAheadHeader.Length > 0 Then
                                                ' A line counts as a continuation when it starts
                                                ' with whitespace or an encoded word "=?". Example:
                                                ' "Subject: =?utf-8?B?...?=" followed by " more
                                                ' text" is joined into one line. The leading space
                                                ' is kept because no separator is added.
                                                If (Char.IsWhiteSpace(lookAheadHeader, 0) OrElse lookAheadHeader.StartsWith("=?")) Then
                                                    fileLine &= lookAheadHeader
                                                    fileLineCount += 1
                                                    Continue Do 'keep going until end of multiline header
                                                Else
                                                    lookaheadQ.Enqueue(lookAheadHeader)
                                                    Exit Do
                                                End If
                                            Else
                                                ' Nothing or an empty line is queued as well. The
                                                ' empty line then ends the headers on the next pass,
                                                ' and Nothing ends the outer loop, just as a direct
                                                ' read would.
                                                lookaheadQ.Enqueue(lookAheadHeader)
                                                Exit Do
                                            End If
                                        Loop
                                    End If

                                    'Note that if multiline, fileLine is concatenated copy.  If not, fileLine is just the single line, look ahead not used.

                                    If fileLine.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) AndAlso fileLine.Contains(ks.ToLower) Then
                                        ' Return leaves the whole method. Remaining queued
                                        ' messages are not processed, no report is written and
                                        ' doneWork is not raised.
                                        SnapCount()
                                        Return
                                    Else
                                        If oSettings.UseCodepage AndAlso fileLine.Contains("=?") AndAlso fileLine.Contains("?=") Then
                                            ' Decoding happens only when both encoded-word markers
                                            ' are present, and the decoded text is trimmed before
                                            ' matching.
                                            fileLine = RFC2047Decoder.RFC2047decode(fileLine).Trim
                                        End If

                                        allowableHeader = False
                                        ' A line is stored at most once. It is kept as soon as any
                                        ' test in any rule uses "<any>" or names a field the line
                                        ' starts with.
                                        For Each whtlst As List(Of testPairStruc) In whitelist
                                            For Each rule In whtlst
                                                If rule.field.Trim = "<any>" Then
                                                    ' Stored lines are trimmed and lowercased, so the
                                                    ' tests below lowercase their rule values before
                                                    ' comparing.
                                                    headerData.Add(fileLine.Trim.ToLower) 'add to struct
                                                    allowableHeader = True
                                                    Exit For
                                                ElseIf fileLine.StartsWith(rule.field.Trim, StringComparison.CurrentCultureIgnoreCase) OrElse fileLine.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) Then
                                                    headerData.Add(fileLine.Trim.ToLower) 'add to struct
                                                    allowableHeader = True
                                                    Exit For
                                                End If
                                            Next
                                            If allowableHeader Then Exit For
                                        Next
                                    End If
                                End If
                            Loop While fileLine IsNot Nothing AndAlso fileLineCount < maxReadLines
                        Else
                            ' Exit Try skips straight to evaluation with no header data, so no
                            ' rule can pass on field content. Only the bypass check then decides.
                            headerData.Clear() 'Just to be safe
                            Exit Try
                        End If
                    End Using
                Catch ex As FileNotFoundException
                    postEvent("Whitelist.processEML():File Access Error", getString("0085") & " " & messageID & ControlChars.CrLf & getString("0084") & ControlChars.CrLf & ControlChars.CrLf & _
                              "Full error output:" & ControlChars.CrLf & ex.ToString, "error")
                Catch ex As UnauthorizedAccessException
                    postEvent("Whitelist.processEML():File Access Error", getString("0227") & " " & messageID & ControlChars.CrLf & getString("0082") & ControlChars.CrLf & ControlChars.CrLf & _
                              "Full error output:" & ControlChars.CrLf & ex.ToString, "error")
                Catch ex As Exception
                    postEvent("Whitelist.processEML():Read EML Loop Error", ex.ToString, "error")
                End Try
                '----- End of loop to read EML file ----

evalEnd:
                ' Per-message state is reset here, because these variables live outside the queue
                ' loop.
                releaseMsg = False
                releaseSubject = String.Empty
                ruleNumber = 0
                Dim totalItemCount As Integer = 0
                Dim matchItemCount As Integer = 0
                Dim statusList As String = String.Empty
                Dim severalTests As Boolean

                ' Rules are tried in order, and the first rule whose tests all pass releases the
                ' message. Tests inside one rule are ANDed: matchItemCount has to reach the rule's
                ' test count.
                For Each whtlst As List(Of testPairStruc) In whitelist
                    totalItemCount = whtlst.Count
                    matchItemCount = 0
                    statusList = String.Empty
                    ruleNumber += 1
                    severalTests = False

                    ' Negative ("!=") tests can only pass in rules with more than one test. A rule
                    ' made of a single negative test never matches.
                    If whtlst.Count > 1 Then severalTests = True

                    For Each rule As testPairStruc In whtlst
                        '------------------------ OR Test ----------------------------------

                        If rule.value.Contains("||") Then
                            Dim orTestPositive As Boolean = False
                            Dim orStringReplaced As String = String.Empty
                            If rule.value.StartsWith("!=") Then
                                orStringReplaced = rule.value.Substring(2).Replace("||", "|")
                                orTestPositive = True
                            Else
                                orStringReplaced = rule.value.Replace("||", "|")
                            End If
                            ' Example: "!=a||b" becomes "a|b", which splits into {"a","b"}. An
                            ' empty part, such as the one left by a trailing "||", is skipped by
                            ' the length check below.
                            Dim orStringArray() As String = orStringReplaced.Split(CChar("|"))
                            Dim passTest As Boolean = False
                            For Each actString In headerData 'actString is the current line in the EML file
                                Try
                                    ' The release subject is the first Subject line met during
                                    ' evaluation, with the 8-character "Subject:" prefix cut off.
                                    ' It is stored lowercased, like all header data.
                                    If releaseSubject.Length = 0 AndAlso actString.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) Then
                                        releaseSubject = actString.Substring(8)
                                    End If
                                    For Each checkString In orStringArray  'checkString is each part of the rule (rule|part2|part3)
                                        If checkString.Trim.Length > 0 Then
                                            If orTestPositive = False Then 'positive test (rule|part2|part3)
                                                If actString.ToLower.Contains(checkString.ToLower.Trim) Then
                                                    ' The value must also sit on a line of the test's
                                                    ' field. "<any>" accepts any collected line.
                                                    If actString.StartsWith(rule.field.Trim, StringComparison.CurrentCultureIgnoreCase) OrElse rule.field.ToLower = "<any>" Then
                                                        matchItemCount += 1
                                                        statusList &= "FIELD: [ " & rule.field & " ]  " & "VALUE: [ " & rule.value & " ]" & ControlChars.CrLf & "PASS: [ " & actString & " ]" & ControlChars.CrLf
                                                        passTest = True
                                                        Exit For
                                                    End If
                                                End If
                                            Else 'Negative test (!=rule|part2|part3)
                                                ' A negative OR test passes when a line of the field
                                                ' lacks at least one part. Example: "!=x||y" against
                                                ' "to: x@host" fails on "x" but passes on "y".
                                                If severalTests AndAlso Not actString.ToLower.Contains(checkString.ToLower.Trim) Then 'field did not include optional value
                                                    If actString.StartsWith(rule.field.Trim, StringComparison.CurrentCultureIgnoreCase) OrElse rule.field.ToLower = "<any>" Then
                                                        matchItemCount += 1
                                                        statusList &= "FIELD: [ " & rule.field & " ]  " & "VALUE: [ " & rule.value & " ]" & ControlChars.CrLf & "PASS: [ " & actString & " ]" & ControlChars.CrLf
                                                        passTest = True
                                                        Exit For
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                    If passTest Then 'this line in EML passed, dont check subsequent lines, go to next test (next headerData value)
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    postEvent("Whitelist.processEML():ORtest", "Error testing line: " & actString & ControlChars.CrLf & "Full error output:" & ControlChars.CrLf & ex.ToString, "error")
                                End Try
                            Next
                            ' Continue For skips the standard test, so each OR test is counted
                            ' only by the block above.
                            Continue For
                        End If
                        '------------------------ Standard Test ----------------------------------
                        Dim testPassed As Boolean = False 'a test counts once, however many lines pass it
                        ' A standard test passes on a substring match. A "!=" value instead passes
                        ' when some line of the field does not contain the text after "!=".
                        For Each actString In headerData
                            Try
                                If releaseSubject.Length = 0 AndAlso actString.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) Then
                                    releaseSubject = actString.Substring(8)
                                End If
                                If Not rule.value.StartsWith("!=") Then
                                    If actString.ToLower.Contains(rule.value.ToLower.Trim) Then
                                        If actString.StartsWith(rule.field.Trim, StringComparison.CurrentCultureIgnoreCase) OrElse rule.field.ToLower = "<any>" Then
                                            If Not testPassed Then matchItemCount += 1
                                            testPassed = True
                                            statusList &= "FIELD: [ " & rule.field & " ]  " & "VALUE: [ " & rule.value & " ]" & ControlChars.CrLf & "PASS: [ " & actString & " ]" & ControlChars.CrLf
                                        End If
                                    End If
                                Else
                                    ' Example: for "!=list", Substring(2) gives "list", and the
                                    ' test passes on the first field line without "list".
                                    If severalTests AndAlso Not actString.ToLower.Contains(rule.value.Substring(2).ToLower.Trim) Then 'field did not include optional value
                                        If actString.StartsWith(rule.field.Trim, StringComparison.CurrentCultureIgnoreCase) OrElse rule.field.ToLower = "<any>" Then
                                            If Not testPassed Then matchItemCount += 1
                                            testPassed = True
                                            statusList &= "FIELD: [ " & rule.field & " ]  " & "VALUE: [ " & rule.value & " ]" & ControlChars.CrLf & "PASS: [ " & actString & " ]" & ControlChars.CrLf
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                postEvent("Whitelist.processEML():STDtest", "Error testing line: " & actString & ControlChars.CrLf & "Full error output:" & ControlChars.CrLf & ex.ToString, "error")
                            End Try
                        Next
                    Next
                    ' The bypass flag is cleared per rule, so it only reports the rule where the
                    ' bypass took effect.
                    If msgBypass Then msgBypass = False
                    ' A lowercased subject containing "smartimf" forces a rule to count as
                    ' matched. Once the subject has been seen, this happens on the first rule that
                    ' would otherwise fail, and the message is released.
                    If releaseSubject.ToLower.Contains("smartimf") AndAlso matchItemCount < totalItemCount Then
                        matchItemCount = totalItemCount
                        msgBypass = True
                    End If
                    If matchItemCount >= totalItemCount Then
                        If Not msgBypass Then
                            statusReportBuilder &= "MATCH RULE: " & ruleNumber & ControlChars.CrLf & statusList
                            statusReport.matchList.Add("MATCH RULE: " & ruleNumber & ControlChars.CrLf & statusList)
                        Else
                            statusReportBuilder &= "MATCH RULE: SmartIMF Bypass" & ControlChars.CrLf
                            statusReport.matchList.Add("MATCH RULE: SmartIMF Bypass" & ControlChars.CrLf)
                        End If
                        releaseMsg = True
                        ' Exit For stops at the first matching rule, so ruleNumber in the report
                        ' is that rule's position.
                        Exit For
                    End If
                Next
                If releaseMsg Then
                    Try
                        releaseMsg = False
                        messagesReleased += 1
                        statusReportBuilder &= "RELEASE: " & releaseSubject & " (" & messageID & ")" & ControlChars.CrLf & ControlChars.CrLf

                        statusReport.matchList.Add("RELEASE: " & releaseSubject & " (" & messageID & ")" & ControlChars.CrLf & ControlChars.CrLf)

                        ' <<<<< This should be copy,  not move as there's time between exiting and outlook reading the IPC mail box >>>>>>>>>
                        File.Copy(archivePath & messageID, pickupPath & messageID, True)
                        ' The archive copy is deleted only after the pickup copy is confirmed. If
                        ' File.Copy throws, the message stays in the archive and is logged.
                        If File.Exists(pickupPath & messageID) Then
                            File.Delete(archivePath & messageID)
                        End If
                        'release file to pickupfolder
                    Catch ex As Exception
                        postEvent("Whitelist.processEML():Release Message", ex.ToString, "error")
                    End Try
                End If

                ' Each dequeued message is counted, including ones whose file could not be read.
                messagesChecked += 1
            End While

            Dim searchtime As TimeSpan = runTimer.Elapsed
            runTimer.Stop()
            ' Rounded to one decimal place. For example, 2.347 seconds is reported as 2.3.
            Dim totalTimeSeconds As Double = System.Math.Round(searchtime.TotalSeconds, 1)
            Try
                If oSettings.WriteWhitelistEvents Then

                    Dim pollReport As String = "Messages Checked: " & messagesChecked.ToString & ControlChars.CrLf & _
                                               "Messages Released: " & messagesReleased.ToString & ControlChars.CrLf & _
                                               "Processing Time: " & totalTimeSeconds.ToString & " Secs" & ControlChars.CrLf & _
                                               statusReportBuilder

                    postEvent("Whitelist Process Run", pollReport, "info")
                End If
            Catch ex As Exception
                postEvent("Whitelist.processEML():Generate Status Report", ex.ToString, "error")
            End Try
            ' These running totals are saved through statusReportXML after each run. totalArrived
            ' is skipped when the queue was rebuilt from the archive.
            If doWork.StatusReport Then
                Try
                    statusReport.totalReleased += messagesReleased
                    statusReport.totalScanned += messagesChecked
                    If Not forceEnqueue Then statusReport.totalArrived += messagesChecked 'If forced enqueueing this is double entry in arrived count
                    statusReport.totalTimeWL += totalTimeSeconds
                    statusReportXML("save")
                Catch ex As Exception
                    postEvent("Whitelist.processEML():Save Status Report", ex.ToString, "error")
                End Try
            End If
            RaiseEvent doneWork()
        Catch ex As Exception
            postEvent("Whitelist.processEML():Generic Error", ex.ToString, "error")
            RaiseEvent doneWork()
        End Try
    End Sub

#Region "Queue Functions"
    ''' <summary>
    ''' Replaces the queue with the names of all top-level .EML files in the archive folder.
    ''' processEML later prepends the archive path to each name. The lock is held while the queue is
    ''' cleared and refilled.
    ''' </summary>
    Private Sub loadQ()
        Try
            SyncLock emlQ
                emlQ.Clear()
                Dim archiveDir As New DirectoryInfo(localPaths.ArchiveFolderPath)
                If archiveDir.Exists Then
                    For Each emlFile As FileInfo In archiveDir.GetFiles("*.EML", SearchOption.TopDirectoryOnly)
                        emlQ.Enqueue(emlFile.Name)
                    Next
                Else
                    ' A missing archive folder leaves the queue empty, so processEML then has
                    ' nothing to check.
                    emlQ.Clear()
                End If
            End SyncLock
        Catch ex As Exception
            postEvent("Whitelist.loadQ() Error", ex.ToString, "error")
        End Try
    End Sub
#End Region

End Class

''' <summary>
''' Removes old files from the archive folder in one pass. The age and X-SCL ratings of the files
''' decide what is deleted, and results go to the event log and status report.
''' </summary>
Public NotInheritable Class clsMsgExpiry
    Public Event doneWork()

    Public Sub expireMsgs()
        Try
            Dim start As DateTime = DateTime.Now
            Dim totalItemsDel As Integer
            ' Math.Abs makes the setting count backwards either way. Example: 30 or -30 both give
            ' a cutoff 30 days before now.
            Dim deleteDate As DateTime = DateAdd(DateInterval.DayOfYear, -Math.Abs(oSettings.ExpiryAgeDAYS), Now)
            Dim deleteSCLDate As DateTime
            Dim totalItems As Integer
            Dim reportText As String

            totalItemsDel = 0
            totalItems = 0
            Dim archiveCount As Integer = 0
            Dim archiveFull As New DirectoryInfo(localPaths.ArchiveFolderPath)
            Dim minimumSCLRating As Integer = 0

            If oSettings.ExpirySCLEnabled Then
                ' deleteSCLDate is only assigned when SCL expiry is on. The SCL deletion test
                ' checks the same flag before it uses the date.
                deleteSCLDate = DateAdd(DateInterval.DayOfYear, -Math.Abs(oSettings.ExpirySCLAgeDAYS), Now)
                minimumSCLRating = oSettings.ExpirySCLRating
            End If

            If archiveFull.Exists Then
                ' Old .tmp files are removed by the same age cutoff whether or not ExpiryEnabled
                ' is set, and they are not counted in totalItemsDel.
                For Each f As FileInfo In archiveFull.GetFiles("*.tmp", SearchOption.TopDirectoryOnly)
                    If f.LastWriteTime < deleteDate Then
                        File.Delete(f.FullName)
                    End If
                Next
                Dim archiveFiles() As FileInfo = archiveFull.GetFiles("*.EML", SearchOption.TopDirectoryOnly)
                ' GetUpperBound(0) + 1 equals the array length. An empty folder gives -1 + 1 = 0.
                archiveCount = archiveFiles.GetUpperBound(0) + 1
                For Each fileItem As FileInfo In archiveFiles
                    If oSettings.ExpiryEnabled AndAlso fileItem.LastWriteTime < deleteDate Then
                        File.Delete(fileItem.FullName)
                        totalItemsDel += 1
                    Else
                        ' Every file not removed by age is opened to read its rating, even when
                        ' SCL expiry is disabled.
                        Dim fileSCL As Integer = getSCLRating(fileItem.FullName)
                        ' 666 means the Subject contained the lowercased ks text. The pass then
                        ' stops with no report and no doneWork event.
                        If fileSCL = 666 Then
                            SnapCount()
                            Return
                        Else
                            ' Only positive ratings qualify, so a file with no usable X-SCL
                            ' (rating 0) is never removed here. Example: with a minimum of 5, a
                            ' file rated 7 and older than the SCL age is deleted, while one rated
                            ' 4 is kept.
                            If oSettings.ExpirySCLEnabled AndAlso fileItem.LastWriteTime < deleteSCLDate AndAlso fileSCL > 0 AndAlso fileSCL >= minimumSCLRating Then
                                File.Delete(fileItem.FullName)
                                totalItemsDel += 1
                            End If
                        End If
                    End If

                Next
            End If

            ' Stays at 1 if the elapsed-time calculation fails.
            Dim stopTimeSeconds As Double = 1

            Try
                Dim ts As TimeSpan = DateTime.Now.Subtract(start)
                stopTimeSeconds = Math.Round(ts.TotalSeconds, 1)
            Catch ex As Exception
                postEvent("MsgExpiry.expireMsgs() Processing Time Calculation Error", ex.ToString, "error")
            End Try

            ' The arguments fill the format placeholders in this order: deleted count, .EML count
            ' before deletion, seconds.
            reportText = String.Format(getString("0280") & ControlChars.CrLf & getString("0281"), totalItemsDel.ToString, archiveCount.ToString, stopTimeSeconds.ToString)
            If oSettings.WritePollEvents Then postEvent("Message Expiry", reportText, "info")

            If doWork.StatusReport Then
                statusReport.totalExpired += totalItemsDel
                statusReport.totalTimeEX += stopTimeSeconds
                statusReportXML("save")
            End If
            RaiseEvent doneWork()
        Catch ex As Exception
            postEvent("MsgExpiry.expireMsgs() Error", ex.ToString, "error")
            RaiseEvent doneWork()
        End Try

    End Sub

    ''' <summary>
    ''' Reads the header block and returns the first digit of the X-SCL value, 0 when no usable
    ''' value exists, or 666 when the Subject contains the lowercased ks text. Any error also
    ''' returns 0, so that file is kept by the SCL rule.
    ''' </summary>
    Private Function getSCLRating(ByVal filepath As String) As Integer
        Dim maxReadLines As Integer = oSettings.MaxReadLines
        ' The count starts at 1 and the loop stops when it equals maxReadLines, so at most
        ' maxReadLines - 1 lines are read. Example: 50 allows 49 lines. A limit of 1 or less is
        ' never equalled, so only the other exits stop the loop.
        Dim fileLineCount As Integer = 1
        Dim sclRating As String = String.Empty
        Dim retSCL As Integer = 0
        Dim isSpam As Boolean = False
        Dim rateSCL As Boolean = False
        Dim exitForSubjectCheck As Boolean = False
        Dim fileLine As String
        Try
            Using sr As New StreamReader(filepath)
                If sr.BaseStream.CanRead Then
                    Do
                        fileLine = sr.ReadLine
                        If fileLine IsNot Nothing Then
                            If fileLine = String.Empty Then
                                Exit Do
                            ElseIf fileLine.StartsWith("X-SCL:", StringComparison.CurrentCultureIgnoreCase) AndAlso fileLine.Length > 7 Then
                                'Check for presence of X-SCL

                                sclRating = Trim(fileLine.Substring(7))
                                ' Only the first character is kept. "X-SCL: 9" gives "9", while
                                ' "X-SCL: -1" gives "-", which is not numeric and so yields 0. A
                                ' value of only whitespace makes Substring throw, and the catch
                                ' returns 0.
                                sclRating = sclRating.Trim.Substring(0, 1)
                                rateSCL = True
                            ElseIf fileLine.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) AndAlso fileLine.Length > 9 Then
                                If fileLine.ToLower.Contains(ks.ToLower) Then
                                    isSpam = True
                                    exitForSubjectCheck = True
                                ElseIf rateSCL Then
                                    exitForSubjectCheck = True
                                End If
                            End If
                            fileLineCount += 1
                        End If
                    Loop While Not exitForSubjectCheck AndAlso fileLine IsNot Nothing AndAlso fileLineCount <> maxReadLines
                End If
            End Using

            If isSpam Then
                retSCL = 666
            ElseIf IsNumeric(sclRating) Then
                ' The single kept character limits the result to 0-9.
                retSCL = CInt(sclRating)
            Else
                retSCL = 0
            End If
            Return retSCL

        Catch ex As Exception
            postEvent("getSCLRating Error", ex.ToString, "error")
            Return 0
        End Try
    End Function

End Class
