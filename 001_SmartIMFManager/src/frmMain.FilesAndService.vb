' Manages the mail archive and a background service from the main form. Grid commands either move
' archived .EML files into the pickup folder or delete them, and then update the bound Spam table.
' One background worker loads the grid data. A second one signals the service by writing "signal"
' and polling "reply" text files under appPath, while a timer reads the "status" file whenever no
' request is in flight. Other routines write an ASP include holding the folder paths, convert an
' old digest XML file, and import registry value names as whitelist rules. Option Compare Text
' makes every string Select Case and "=" test here case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.Threading
Imports System.Timers
Imports System.IO
Imports System.ComponentModel


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 0 of each grid row holds the file name inside the archive folder. The action string
    ''' picks the operation. For the per-row actions, files are handled first and grid rows are
    ''' dropped afterwards. loadMsg stays False while rows change and is set back to True only on
    ''' the success path.
    ''' </summary>
    Private Sub handleRows(ByVal action As String)
        Me.Cursor = Cursors.AppStarting
        Try
            loadMsg = False
            Me.txtMessage.SuspendLayout()
            Me.dgvSpam.SuspendLayout()
            ' A trailing separator is added here because file names are appended directly to these
            ' paths below.
            Dim archivePath As String = localPaths.ArchiveFolderPath & "\"
            Dim pickupPath As String = localPaths.PickupFolderPath & "\"
            Select Case action
                Case "release"

                    'Release Email to Exchange

                    If dgvSpam.AreAllCellsSelected(True) = True AndAlso dgvSpam.SelectedRows.Count > 1 Then
                        For Each spamRow As DataGridViewRow In dgvSpam.SelectedRows
                            If File.Exists(archivePath & spamRow.Cells(0).Value.ToString) Then
                                ' Overwrite is True, so a pickup file with the same name is
                                ' replaced. The archive copy is deleted only after the copy
                                ' returns, so a failed copy jumps to the Catch and leaves the
                                ' archive file in place.
                                System.IO.File.Copy(archivePath & spamRow.Cells(0).Value.ToString, pickupPath & spamRow.Cells(0).Value.ToString, True)
                                System.IO.File.Delete(archivePath & spamRow.Cells(0).Value.ToString)
                            End If
                        Next
                        dsDGV.Spam.Clear()
                    Else
                        For Each spamRow As DataGridViewRow In dgvSpam.SelectedRows
                            If File.Exists(archivePath & spamRow.Cells(0).Value.ToString) Then
                                System.IO.File.Copy(archivePath & spamRow.Cells(0).Value.ToString, pickupPath & spamRow.Cells(0).Value.ToString, True)
                                System.IO.File.Delete(archivePath & spamRow.Cells(0).Value.ToString)
                            End If
                        Next
                        For Each spamRow As DataGridViewRow In dgvSpam.SelectedRows
                            SpamBS.RemoveAt(spamRow.Index)
                        Next
                    End If

                Case "delete"

                    'Delete Email

                    If dgvSpam.AreAllCellsSelected(True) = True AndAlso dgvSpam.SelectedRows.Count > 1 Then
                        For Each spamRow As DataGridViewRow In dgvSpam.SelectedRows
                            If File.Exists(archivePath & spamRow.Cells(0).Value.ToString) Then
                                System.IO.File.Delete(archivePath & spamRow.Cells(0).Value.ToString)
                            End If
                            ' DoEvents lets the form repaint during long delete loops.
                            Application.DoEvents()
                        Next
                        dsDGV.Spam.Clear()
                    Else
                        For Each spamRow As DataGridViewRow In dgvSpam.SelectedRows
                            If File.Exists(archivePath & spamRow.Cells(0).Value.ToString) Then
                                System.IO.File.Delete(archivePath & spamRow.Cells(0).Value.ToString)
                            End If
                            Application.DoEvents()
                        Next
                        For Each spamRow As DataGridViewRow In dgvSpam.SelectedRows
                            SpamBS.RemoveAt(spamRow.Index)
                        Next
                    End If

                ' The menu and toolbar item names share one case, so either control can pass its
                ' own name as the action.
                Case "mnuBulkDeleteAll", "tsbBulkDeleteAll"

                    'All Archived E-Mail

                    For Each spamRow As DataGridViewRow In dgvSpam.Rows
                        If File.Exists(archivePath & spamRow.Cells(0).Value.ToString) Then
                            System.IO.File.Delete(archivePath & spamRow.Cells(0).Value.ToString)
                        End If
                        Application.DoEvents()
                    Next
                    dsDGV.Spam.Clear()

                ' Works on the archive directory rather than the grid, so files not loaded into
                ' the grid are also removed. Today is midnight, so a file last written at 23:59
                ' yesterday is deleted and one written at 00:01 today is kept.
                Case "mnuBulkDeleteAllKeepToday", "tsbBulkDeleteAllKeepToday"

                    'Delete NOT Received Today
                    Dim aDir As New DirectoryInfo(localPaths.ArchiveFolderPath)
                    Dim allFilesInfo As FileInfo() = aDir.GetFiles("*.EML", SearchOption.TopDirectoryOnly)
                    Dim aFile As FileInfo
                    For Each aFile In allFilesInfo
                        ' Each file has its own Try, so a locked or vanished file does not stop
                        ' the others.
                        Try
                            If aFile.LastWriteTime < Today Then
                                aFile.Delete()
                            End If
                            Application.DoEvents()
                        Catch
                        End Try
                    Next
                    ' The grid is unbound instead of the table being cleared, because the kept
                    ' files are not shown again until the data is reloaded.
                    dgvSpam.DataSource = Nothing

                Case "mnuBulkDeleteAllKeepWeek", "tsbBulkDeleteAllKeepWeek"

                    'Delete NOT Received Last 7 Days
                    Dim aDir As New DirectoryInfo(localPaths.ArchiveFolderPath)
                    Dim allFilesInfo As FileInfo() = aDir.GetFiles("*.EML", SearchOption.TopDirectoryOnly)
                    Dim aFile As FileInfo
                    ' The cutoff is seven days before midnight today. If today is day 10 of a
                    ' month, the cutoff is day 3 at 00:00, so a file written on day 2 goes and one
                    ' written on day 3 stays.
                    Dim daysAgo As Date = DateAdd(DateInterval.Day, -7, Today)
                    For Each aFile In allFilesInfo
                        Try
                            If aFile.LastWriteTime < daysAgo Then
                                aFile.Delete()
                            End If
                            Application.DoEvents()
                        Catch
                        End Try
                    Next
                    dgvSpam.DataSource = Nothing

            End Select
            loadMsg = True
            Me.dgvSpam.ResumeLayout()
            Me.txtMessage.ResumeLayout()
            ' An empty grid after any action switches the display to its no-data state.
            If dgvSpam.Rows.Count < 1 Then
                displaySync("noData")
            End If
            statusMsg("custom", "", "", msgCount(), "", "")
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Me.dgvSpam.ResumeLayout()
            Me.txtMessage.ResumeLayout()
            Me.Cursor = Cursors.Arrow
            MsgBox(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when a SmartIMF subfolder exists under appPath. It rebuilds paths.asp there with
    ''' ARCpath and PUpath, then copies the file into the fixed web root if that folder exists. Any
    ''' error is swallowed.
    ''' </summary>
    Private Sub writePathsASPfile()
        Try
            If Not Directory.Exists(appPath & "SmartIMF") Then Exit Sub
            Dim filePath As String = appPath & "SmartIMF\paths.asp"
            Dim archivePath As String = localPaths.ArchiveFolderPath
            Dim pickupPath As String = localPaths.PickupFolderPath
            ' Both paths are forced to end in a backslash, matching the rule written into the
            ' file's first comment line.
            If Not archivePath.EndsWith("\") Then archivePath = archivePath & "\"
            If Not pickupPath.EndsWith("\") Then pickupPath = pickupPath & "\"
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
            Using sw As StreamWriter = New StreamWriter(filePath)
                sw.WriteLine("<%")
                sw.WriteLine("'must have trailing \")
                sw.WriteLine("'created by SmartIMF Manager: " & Now.ToString)
                ' Doubled quotes write literal quotes, so an archive path of D:\Arc becomes the
                ' line: Dim ARCpath: ARCpath = "D:\Arc\".
                sw.WriteLine("Dim ARCpath: ARCpath = """ & archivePath & """")
                sw.WriteLine("Dim PUpath: PUpath = """ & pickupPath & """")
                sw.WriteLine("%>")
                sw.Close()
            End Using
            Dim rootPath As String = "C:\Inetpub\wwwroot\SmartIMF"
            If Directory.Exists(rootPath) Then
                File.Copy(filePath, rootPath & "\paths.asp", True)
            End If
        Catch
        End Try
    End Sub

#Region "bgwDataLoad"

    ''' <summary>
    ''' Runs on the worker thread. loadDSbgw builds the dataset, which RunWorkerCompleted later
    ''' merges on the UI thread. Cancellation is only flagged after loadDSbgw returns.
    ''' </summary>
    Private Sub bgwDataLoad_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwDataLoad.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim args As bgwDataLoadStructure = CType(e.Argument, bgwDataLoadStructure)
        e.Result = loadDSbgw(args, worker, e)
        If (worker.CancellationPending = True) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Each progress report advances the bar by one Step; the reported percentage is not used.
    ''' </summary>
    Private Sub bgwDataLoad_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwDataLoad.ProgressChanged
        progBar.PerformStep()
    End Sub

    ''' <summary>
    ''' On success, the worker's dataset is merged into the form's Spam table, sorted newest first
    ''' and bound to the grid. The cleanup after End If runs on both the error and the success path.
    ''' </summary>
    Private Sub bgwDataLoad_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwDataLoad.RunWorkerCompleted
        If (e.Error IsNot Nothing) Then
            Me.Cursor = Cursors.Arrow
            MsgBox(e.Error.Message)
        Else
            ' BeginLoadData suspends notifications and constraint checks while the table is
            ' cleared and refilled.
            Me.dsDGV.Spam.BeginLoadData()
            ' Merge copies the rows into the form's table, so the worker's dataset can be disposed
            ' when this block ends.
            Using localSpam As SmartIMFManager.dsDGV = CType(e.Result, SmartIMFManager.dsDGV)
                dsDGV.Spam.Clear()
                dsDGV.Spam.Merge(localSpam.Spam)
            End Using
            Me.dsDGV.Spam.EndLoadData()

            ' Sorting on FileDate DESC puts the newest files first, and clearing Filter shows
            ' every loaded row.
            SpamBS.Sort = "FileDate DESC"
            SpamBS.Filter = ""
            SpamBS.ResumeBinding()
            dgvSpam.DataSource = SpamBS

            displaySync("dataLoaded")
            displaySync("hasData")
            displaySync("noSelection")
            statusMsg("custom", "", "", msgCount(), "", "")
        End If
        loadMsg = True
        progBar.Visible = False
        progBar.Value = 0
        ' Forces a collection after the worker's dataset has been released.
        GC.Collect()
        Me.Cursor = Cursors.Arrow

    End Sub

#End Region

#Region "bgwServiceManager"

    ''' <summary>
    ''' Same pattern as bgwDataLoad: the string from signalServiceBGW becomes e.Result for
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub bgwServiceManager_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwServiceManager.DoWork
        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim args As bgwServiceManagerStructure = CType(e.Argument, bgwServiceManagerStructure)
        e.Result = signalServiceBGW(args, worker, e)
        If (worker.CancellationPending = True) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' serviceStatusUpdating is cleared on both paths, so serviceTimer can resume polling the
    ''' status file.
    ''' </summary>
    Private Sub bgwServiceManager_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwServiceManager.RunWorkerCompleted
        If (e.Error IsNot Nothing) Then
            MsgBox(e.Error.Message)
        Else
            displayService(CType(e.Result, String))
        End If
        serviceStatusUpdating = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Talks to a helper through files in arg.signalPath. A missing status file returns "nohelper".
    ''' Otherwise the action is written to "signal", and after one second "reply" is polled up to
    ''' ten times at one-second intervals. The result is the reply's first line, or "noreply" after
    ''' about eleven seconds.
    ''' </summary>
    Private Function signalServiceBGW(ByVal arg As bgwServiceManagerStructure, ByVal worker As BackgroundWorker, ByVal e As DoWorkEventArgs) As String
        Dim signalFile As String = arg.signalPath & "signal"
        Dim replyFile As String = arg.signalPath & "reply"
        Dim statusFile As String = arg.signalPath & "status"
        If Not File.Exists(statusFile) Then
            Return "nohelper"
        End If
        ' Append is False, so the signal file holds only the latest action.
        Using sw As StreamWriter = New StreamWriter(signalFile, False)
            sw.WriteLine(arg.action)
            sw.Flush()
            sw.Close()
        End Using
        Thread.Sleep(1000)
        Dim result As String = "noreply"
        For i As Integer = 1 To 10
            If File.Exists(replyFile) Then
                ' The reply is deleted after reading so the next request cannot pick up a stale
                ' answer.
                result = getSignal("reply", replyFile)
                ' Existence is rechecked because the other side may already have removed the reply
                ' file.
                If Not File.Exists(replyFile) Then Exit For
                File.Delete(replyFile)
                Exit For
            Else
                Thread.Sleep(1000)
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' The result starts as "nostatus" or "noreply" depending on action, and any exception returns
    ''' whatever result holds at that moment. A status line "X|Y" returns X and stores Y in
    ''' serviceStartType. A line without "|" throws on allData(1) after result is already the whole
    ''' line, so the whole line is returned. An empty file throws on Trim and the default is kept.
    ''' </summary>
    Private Function getSignal(ByVal action As String, ByVal filePath As String) As String
        Dim result As String = String.Empty
        Select Case action
            Case "status"
                result = "nostatus"
            Case "reply"
                result = "noreply"
        End Select
        Try
            If File.Exists(filePath) Then
                Using sr As New StreamReader(filePath)
                    If sr.BaseStream.CanRead Then
                        result = sr.ReadLine.Trim
                    End If
                    If action = "status" Then
                        Dim allData As String() = result.Split("|"c)
                        result = allData(0)
                        serviceStartType = allData(1)
                    End If
                End Using
                Return result
            End If
            Return result  ' noreply, nostatus
        Catch ex As Exception
            Return result ' noreply, nostatus
        End Try
    End Function

    ''' <summary>
    ''' spin, start and stop show a transitional state and hand the action to bgwServiceManager;
    ''' RunWorkerAsync throws if that worker is still busy. status reads the status file
    ''' synchronously and is the only case that returns it. show and hide update the display
    ''' directly. All other cases return "".
    ''' </summary>
    Private Function manageService(ByVal action As String) As String
        Dim bgwData As New bgwServiceManagerStructure
        ' This default is overwritten in each case that starts the worker.
        bgwData.action = "start"
        Select Case action
            Case "spin"
                displayService("restarting")
                bgwData.action = action
                bgwData.signalPath = appPath
                bgwServiceManager.RunWorkerAsync(bgwData)
            Case "start"
                displayService("starting")
                bgwData.action = action
                bgwData.signalPath = appPath
                bgwServiceManager.RunWorkerAsync(bgwData)
            Case "stop"
                displayService("stopping")
                bgwData.action = action
                bgwData.signalPath = appPath
                bgwServiceManager.RunWorkerAsync(bgwData)
            Case "status"
                Return getSignal("status", appPath & "status")
            Case "show"
                displayService(getSignal("status", appPath & "status"))
                serviceStatusUpdating = False
            Case "hide"
                displayService(action)
                serviceStatusUpdating = False
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Skips the tick while a service request is in flight, so the status display is not
    ''' overwritten mid-operation.
    ''' </summary>
    Private Sub serviceTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles serviceTimer.Tick
        If serviceStatusUpdating = True Then Exit Sub
        manageService("show")
    End Sub

    ''' <summary>
    ''' The sender's text is compared with localized strings from getString to choose between start
    ''' and stop.
    ''' </summary>
    Private Sub cmdService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdService.Click
        Select Case sender.ToString
            Case getString("0178")
                manageService("start")
            Case getString("0176")
                manageService("stop")
        End Select
    End Sub

#End Region

#Region "ImportData"

    ''' <summary>
    ''' Reads SpamDigest.xml, or creates it with its schema if it is missing. A ConstraintException
    ''' while reading triggers conversion: the file is renamed to OLD15-SpamDigest.xml and reloaded
    ''' with constraints off. tblUserList and tblADList are emptied, and the rest is written back
    ''' under the current name. Other read errors are ignored.
    ''' </summary>
    Private Sub importOldDigest()
        Dim currentDigest As String = appPath & "SpamDigest.xml"
        Dim oldDigest As String = appPath & "OLD15-SpamDigest.xml"
        Dim isXMLvalid As Boolean
        Dim needsConversion As Boolean = False
        ' isXMLvalid becomes True only when a new file was created. A normal successful read
        ' leaves it False but needsConversion also False, so nothing more happens.
        isXMLvalid = False
        Try
            Using digestXML As New dsSpamDigest
                If File.Exists(currentDigest) Then
                    digestXML.ReadXml(currentDigest, XmlReadMode.IgnoreSchema)
                Else
                    digestXML.WriteXml(currentDigest, XmlWriteMode.WriteSchema)
                    isXMLvalid = True
                End If
            End Using
        Catch ex As ConstraintException
            needsConversion = True
        Catch ex As Exception
        End Try
        If Not (isXMLvalid) Then
            If needsConversion Then
                Try
                    ' Any earlier OLD15 file is removed first, because the rename below needs a
                    ' free target name.
                    If File.Exists(oldDigest) Then
                        File.Delete(oldDigest)
                    End If

                    My.Computer.FileSystem.RenameFile(currentDigest, "OLD15-SpamDigest.xml")
                    Using convertedDigest As New dsSpamDigest
                        ' Constraints are turned off so the data that failed the constrained read
                        ' can load.
                        convertedDigest.EnforceConstraints = False
                        convertedDigest.ReadXml(oldDigest, XmlReadMode.IgnoreSchema)
                        convertedDigest.tblUserList.Clear()
                        convertedDigest.tblADList.Clear()
                        convertedDigest.WriteXml(currentDigest, XmlWriteMode.WriteSchema)
                    End Using
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, each value name under the registry key becomes one enabled whitelist
    ''' rule with a single "From:" line. The rules are added to the existing WhitelistRules.xml, the
    ''' file is rewritten, and the user sees a count of imported versus found names.
    ''' </summary>
    Private Sub importWLFromIMFC()
        If MsgBox(getString("0102"), MsgBoxStyle.OkCancel, "SmartIMF Manager") = MsgBoxResult.Cancel Then Exit Sub
        Dim wlFile As String = appPath & "WhitelistRules.xml"
        Dim itemCount As Integer

        Try
            ' The key is opened read-only. Only value names are used, never the value data.
            Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\IMFcompanion\Tolerate", False)
            If regKey Is Nothing OrElse regKey.ValueCount <= 0 Then
                displaySync("noIMFC")
                MsgBox(getString("0132"), MsgBoxStyle.OkOnly, "SmartIMF Manager")
                If regKey IsNot Nothing Then regKey.Close()
                Exit Sub
            End If
            Dim names As String() = regKey.GetValueNames()
            regKey.Close()

            itemCount = 0
            Using wlXML As New dsWhitelistRules
                Try
                    If File.Exists(wlFile) Then
                        wlXML.ReadXml(wlFile, XmlReadMode.IgnoreSchema)
                    End If
                Catch ex As Exception
                    ' If the existing whitelist cannot be read, the user may restore it. The
                    ' backup is loaded into the dataset, the unreadable file is renamed to
                    ' BAD-WhitelistRules.xml, and the backup is copied over the original name.
                    If MsgBox(getString("0243"), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, getString("0239")) = MsgBoxResult.Yes Then
                        Try
                            If File.Exists(appPath & "BACKUP-WhitelistRules.xml") Then
                                wlXML.Clear()
                                wlXML.EnforceConstraints = True
                                wlXML.ReadXml(appPath & "BACKUP-WhitelistRules.xml", XmlReadMode.IgnoreSchema)
                            End If
                            If File.Exists(appPath & "BAD-WhitelistRules.xml") Then
                                File.Delete(appPath & "BAD-WhitelistRules.xml")
                            End If
                            My.Computer.FileSystem.RenameFile(wlFile, "BAD-WhitelistRules.xml")
                            File.Copy(appPath & "BACKUP-WhitelistRules.xml", wlFile, True)
                            MsgBox("BACKUP-WhitelistRules.xml " + getString("0023") + " BAD-WhitelistRules.xml")
                        Catch bex As Exception
                            MsgBox(getString("0226"))
                        End Try
                    End If
                End Try

                For Each item As String In names
                    Try
                        Dim newRule As dsWhitelistRules.tblRulesRow = wlXML.tblRules.NewtblRulesRow
                        ' Limits keep both fields at 99 characters. A 120-character name gives
                        ' "FROM: " plus its first 93 characters as the rule name, and its first 99
                        ' characters as the search value.
                        If item.Length > 93 Then
                            newRule.r_Name = "FROM: " + item.Trim.Substring(0, 93)
                        Else
                            newRule.r_Name = "FROM: " + item.Trim()
                        End If
                        newRule.r_Enabled = True
                        wlXML.tblRules.Rows.Add(newRule)
                        Dim newRuleLine As dsWhitelistRules.tblRuleLinesRow = wlXML.tblRuleLines.NewtblRuleLinesRow
                        newRuleLine.l_Field = "From:"
                        If item.Length > 99 Then
                            newRuleLine.l_SearchValue = item.Trim.Substring(0, 99)
                        Else
                            newRuleLine.l_SearchValue = item.Trim()
                        End If
                        newRuleLine.l_Enabled = True
                        ' Links the line to its rule through the dataset relation before the line
                        ' is added.
                        newRuleLine.SetParentRow(newRule)
                        wlXML.tblRuleLines.Rows.Add(newRuleLine)
                        ' Incremented only after both rows are added. A name that fails anywhere
                        ' in the Try is skipped silently and left out of the count.
                        itemCount += 1
                    Catch
                    End Try
                Next
                ' AcceptChanges clears the row states, so the written XML holds plain current
                ' rows.
                wlXML.AcceptChanges()
                wlXML.WriteXml(wlFile, XmlWriteMode.WriteSchema)
            End Using

            Dim resultMsg As String = ""
            ' A mismatch between imported and found names selects a different second message line.
            If itemCount <> names.Length Then
                resultMsg = itemCount.ToString + "/" + names.Length.ToString + " " + getString("0101") + vbNewLine + getString("0209")
            Else
                resultMsg = itemCount.ToString + "/" + names.Length.ToString + " " + getString("0101") + vbNewLine + getString("0141")
            End If
            MsgBox(resultMsg, MsgBoxStyle.OkOnly, "SmartIMF Manager")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region


End Class
