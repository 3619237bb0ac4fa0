Imports System
Imports System.Net
Imports System.IO
Imports System.Array
Imports System.Diagnostics
Imports System.ServiceProcess
Imports System.Threading
Imports Ionic.Zip

Public Class frmMain

    ''' <summary>
    ''' Holds the temp file path for the current download; both the signal check and the update
    ''' package reuse it, and checkForUpdate deletes the file once it has read it.
    ''' </summary>
    Private workingFile As String = ""
    ''' <summary>
    ''' Either "signal" or "update"; the progress and completion handlers read it to decide whether
    ''' to show progress and what to do once the download finishes.
    ''' </summary>
    Private workingType As String = ""
    ''' <summary>
    ''' A single WebClient serves both downloads, and its events are wired to the handlers below
    ''' through Handles clauses.
    ''' </summary>
    Private WithEvents wc As New WebClient
    ''' <summary>
    ''' Makes the Update button act as a toggle: while true, a click cancels the running download
    ''' instead of starting a new one.
    ''' </summary>
    Private isBusy As Boolean = False
    ''' <summary>
    ''' Makes sure the download size is posted only once per update download; it is reset when a
    ''' download starts and when it completes.
    ''' </summary>
    Private shownSize As Boolean = False

    Private Sub frmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'Application Path used by all modules and functions
        appPath = My.Application.Info.DirectoryPath

        'set webclient to ignore cache and always get latest files
        wc.CachePolicy = New System.Net.Cache.RequestCachePolicy(System.Net.Cache.RequestCacheLevel.Reload)

        ' Falls back to a font that is always present when Consolas is missing, so the output box
        ' still renders.
        If IsFontInstalled("Consolas") = False Then
            txtOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25)
        End If

        'Check to see if we are in edit mode
        If Environment.GetCommandLineArgs().Length > 1 Then
            ' Any command-line argument at all switches on edit mode; the value of the argument is
            ' never examined.
            editMode = True
        End If

        ' Settings must be loaded before oSettings.targetAppName is tested below, since a Nothing
        ' name is treated as a missing or damaged settings file.
        XMLSettings("load")

        post("Loading Settings...", False)

        If editMode = True Then
            'Edit mode allows the user to change the update settings
            If oSettings.targetAppName Is Nothing Then
                Me.Text = "Update Manager - EDIT MODE"
                post("FAIL", True)
            Else
                Me.Text = oSettings.targetAppName & " Updates - EDIT MODE"
                post("Success", True)
            End If
            ' In edit mode the signal check is skipped and Update is enabled at once.
            cmdEdit.Visible = True
            cmdUpdate.Enabled = True
        Else
            If oSettings.targetAppName Is Nothing Then
                'Settings file is missing or corrupt, disable checking for updates
                Me.Text = "Update Manager - ERROR"
                post("FAIL", True)
                post("Unable to check for updates, missing or damaged update settings", True)
            Else
                Me.Text = oSettings.targetAppName & " Updates"

                'Update settings loaded - Check for Updates
                post("Success", True)
                post("Looking for Updates... ", True)
                ' GetTempFileName creates an empty file with a unique name, and the download then
                ' writes over it.
                workingFile = Path.GetTempFileName()
                workingType = "signal"
                ' The signal file's address is built by joining dlTargetBase and signalFileName;
                ' when it completes, wc_DownloadFileCompleted routes to checkForUpdate.
                startDownload(New Uri(Path.Combine(oSettings.dlTargetBase, oSettings.signalFileName)), workingFile)
            End If

        End If

    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click
        'Edit Current Settings
        frmSettings.ShowDialog(Me)
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Application.Exit()

    End Sub

    Private Sub cmdUpdate_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpdate.Click

        ' Cancelling still raises DownloadFileCompleted, and that handler resets the same UI state
        ' again.
        If isBusy Then
            cmdUpdate.Text = "Update"
            isBusy = False
            pBar.Value = 0
            wc.CancelAsync()

        Else
            cmdUpdate.Text = "Cancel"
            isBusy = True
            pBar.Value = 0
            workingFile = Path.GetTempFileName()
            workingType = "update"
            shownSize = False
            startDownload(New Uri(Path.Combine(oSettings.dlTargetBase, oSettings.updateFileName)), workingFile)
        End If

    End Sub

    Private Sub startDownload(ByVal remoteFile As Uri, ByVal localFile As String)

        wc.DownloadFileAsync(remoteFile, localFile)

    End Sub

    Private Sub webClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs) Handles wc.DownloadProgressChanged

        ' Signal downloads are small and show no progress, so only the update package drives the
        ' bar and label.
        If workingType = "update" Then
            pBar.Value = e.ProgressPercentage
            lblProg.Text = e.ProgressPercentage.ToString & "%"

            If shownSize = False Then
                post("Download File Size: " & e.TotalBytesToReceive.ToString & " bytes", True)
                shownSize = True
            End If
        End If

    End Sub

    Private Sub wc_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles wc.DownloadFileCompleted

        ' The UI is reset whatever the outcome, so a failed or cancelled download leaves the form
        ' ready for another try.
        isBusy = False
        cmdUpdate.Text = "Update"
        shownSize = False
        pBar.Value = 0
        lblProg.Text = "0%"

        If e.Error Is Nothing Then
            post("Success: Download complete", True)
            ' Update is disabled after every successful download; checkForUpdate turns it back on
            ' only when an update is allowed.
            cmdUpdate.Enabled = False

            'is this signal file check?
            Select Case workingType
                Case "signal"
                    checkForUpdate()
                Case "update"
                    updateActions()
                    pBar.Value = 0
                    lblProg.Text = "0%"
            End Select

        Else
            post("FAIL: Download error: " & e.Error.Message, True)
        End If

    End Sub

    Private Sub checkForUpdate()

        Dim bUpdate As Boolean
        Dim sNewFullVersion As String
        Dim appVersion As versionStruc
        Dim bFullSetupInstalled, bNewUpdateAvailable As Boolean
        Dim parts() As String
        Dim sNewUpdateVersion As String

        Try
            bNewUpdateAvailable = False
            bFullSetupInstalled = False
            bUpdate = False
            parts = My.Computer.FileSystem.ReadAllText(workingFile).Split("|"c)
            ' The temp file is removed right after its text is read, because its contents are no
            ' longer needed.
            If File.Exists(workingFile) Then File.Delete(workingFile)
            sNewUpdateVersion = parts(0).Trim()
            sNewFullVersion = parts(1).Trim()
            post("Success: version " & sNewUpdateVersion & " is available", True)

            appVersion = getAppVersion(Path.Combine(appPath, oSettings.targetAppFile))
            post("Checking local version: " & appVersion.major.ToString() _
                 & "." & appVersion.minor.ToString() _
                 & "." & appVersion.build.ToString() _
                 & "." & appVersion.revision.ToString() _
                 & " installed", True)
            sOldVersion = appVersion.major.ToString() & "-" & appVersion.minor.ToString() & "-" & appVersion.build.ToString() & "-" & appVersion.revision.ToString()

            bFullSetupInstalled = versionGreater(convertVersionInfo(sNewFullVersion), appVersion, True)
            bNewUpdateAvailable = versionGreater(appVersion, convertVersionInfo(sNewUpdateVersion), False)

            ' With ForceUpdate on, a true full-setup check alone is enough to mark the update as
            ' available.
            If oSettings.ForceUpdate = True Then
                If bFullSetupInstalled = True Then
                    bNewUpdateAvailable = True
                End If
            End If

            If bNewUpdateAvailable = True Then
                post("Status: Update applies to " & oSettings.targetAppName & " " & sNewFullVersion & " or later.", True)
                If oSettings.ForceUpdate Then
                    post("Result: Force Update", True)
                    bUpdate = True
                Else
                    If bFullSetupInstalled = False Then
                        post("Result: You must install latest full setup to update. UPDATE NOT AVAILABLE", True)
                    Else
                        post("Result: Update version newer than installed version. UPDATE AVAILABLE", True)
                        bUpdate = True
                    End If
                End If
                post("-----------------------------------------------------------------------", True)
                post("Click Update to download and install the latest version of", True)
                post(oSettings.targetAppName, True)
            Else
                post("Result: Update is the same or older than the current version", True)
                post("------------------------------------------------------------", True)
                post("UPDATE NOT REQUIRED", True)
            End If

            ' bUpdate is true only on the forced path or when both checks pass; otherwise Update
            ' stays disabled.
            If bUpdate = True Then cmdUpdate.Enabled = True

        Catch ex As Exception
            post("ERROR: checkForUpdate(): " & ex.Message, True)
            cmdUpdate.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Applies the downloaded package in this order: extract, show the "before" messages, load the
    ''' manifest, close apps, stop services, make a safety zip, copy files, then restart. Each stage
    ''' moves the bar up by 10%.
    ''' </summary>
    Private Sub updateActions()

        Dim sRet As String = ""
        Dim tempFolder As String = ""
        Dim updateFailed As Boolean = False

        tempFolder = unzipUpdate(workingFile)

        ' unzipUpdate reports failure through its return value, a string that starts with
        ' "Error:", rather than by throwing.
        If tempFolder.StartsWith("Error:") Then
            post("FAIL: " & tempFolder, True)
            Exit Sub
        Else
            post("Success: Update extracted", True)
            pBar.Value = 10
            lblProg.Text = "10%"
        End If

        ' Load any messages in the message file for processing
        Me.TopMost = False

        ' TopMost is cleared so that any dialog from showMessages can appear above this form; it
        ' is set again afterwards.
        sRet = showMessages(tempFolder, "before")
        Me.TopMost = True
        If sRet.StartsWith("Cancel") Then
            post("ABORT: User request", True)
            Exit Sub
        End If
        Me.Focus()
        Activate()

        ' loadManifest has to run before the loops below, since they walk the man_ lists it fills.
        sRet = loadManifest(tempFolder)
        post(sRet, True)
        If sRet.StartsWith("FAIL:") Then
            Exit Sub
        Else
            pBar.Value = 20
            lblProg.Text = "20%"
        End If

        ' Exit all applications related to the update
        For Each sApp In man_killProcess
            Dim appWasKilled As Boolean
            post("Closing " & sApp & " if running: ", False)
            appWasKilled = killOpenApp(sApp)
            If appWasKilled = True Then
                post("CLOSED", True)
            Else
                post("NOT CLOSED", True)
                post("FAIL: Unable to close " & sApp, True)
                Exit Sub
            End If
        Next
        pBar.Value = 30
        lblProg.Text = "30%"

        ' Stop any services so that we can replace the files
        Dim sSvcStatus As String
        Dim sNewSvcStatus As String
        ' Each service's status from before the update is recorded in man_startServices as
        ' "name|status". This lets restartAll start again only the services that were running.
        For Each sService In man_stopServices
            sSvcStatus = manageService("status", sService)

            ' The record is added even for error or not-installed statuses; the restart loop skips
            ' those because their status is not "running".
            man_startServices.Add(sService & "|" & sSvcStatus)

            Select Case sSvcStatus
                Case "not installed", "error"
                    post("FAIL: " & sService & " service error or not installed", True)
                    updateFailed = True
                    GoTo restartAll
                Case "running"
                    post("Stopping " & sService & " service: ", False)
                    sNewSvcStatus = manageService("stop", sService)
                    If sNewSvcStatus = "stopped" Then
                        post("STOPPED", True)
                    Else
                        post("STILL RUNNING", True)
                        post("FAIL: Unable to stop the service " & sService, True)
                        updateFailed = True
                        GoTo restartAll
                    End If
                Case "stopped"
                    post(sService & " service is stopped", True)
            End Select
        Next
        pBar.Value = 40
        lblProg.Text = "40%"

        ' Create a zip of previous program files
        safetyZip()

        pBar.Value = 50
        lblProg.Text = "50%"

        ' Copy files in the Manifest to the application folder
        sRet = copyFiles(tempFolder)
        post(sRet, True)
        If sRet.StartsWith("FAIL:") Then
            updateFailed = True
            ' A copy failure still goes through restartAll, so stopped services and the target app
            ' come back.
            GoTo restartAll
        Else
            pBar.Value = 60
            lblProg.Text = "60%"
        End If

        Me.TopMost = False
        ' TopMost is lowered again here so that dialogs raised by copyIISfiles can appear.
        sRet = copyIISfiles()
        Me.TopMost = True
        Me.Focus()
        Activate()
        post(sRet, True)

        ' restart any services that were stopped if they were originally running, and the
        ' program, also when the update failed after closing them
restartAll:
        ' Reached both when the update succeeds and through GoTo when a step fails after services
        ' were stopped.
        Dim svcArray() As String
        Dim sNewStatus As String

        pBar.Value = 70
        lblProg.Text = "70%"

        For Each sService In man_startServices
            svcArray = sService.Split("|"c)
            ' Example: "MySvc|running" starts MySvc again, while "MySvc|stopped" only posts a
            ' note.
            If svcArray(1) = "running" Then
                post("Starting " & svcArray(0) & " service: ", False)
                sNewStatus = manageService("start", svcArray(0))
                If sNewStatus = "running" Then
                    post("STARTED", True)
                Else
                    post("FAIL: Unable to start the service " & svcArray(0), True)
                End If
            Else
                post("Service " & svcArray(0) & " was not running before update, not started.", True)
            End If
        Next

        pBar.Value = 80
        lblProg.Text = "80%"

        post("Restarting " & oSettings.targetAppName, True)
        ' The target app is relaunched even after a failure. It then exits before the release
        ' notes and cleanup, which leaves the temp folder in place.
        Process.Start(Path.Combine(appPath, oSettings.targetAppFile))
        If updateFailed Then Exit Sub

        pBar.Value = 90
        lblProg.Text = "90%"

        ' append release note to post processing
        post(" ", True)
        post("Update Release Notes:", True)
        post("--------------------------------------------------------------------", True)
        For Each sStep In man_releaseNote
            ' Manifest entries of "none" act as placeholders and are not shown.
            If sStep <> "none" Then
                post("NOTE: " & sStep, True)
                post(" ", True)
            End If
        Next

        pBar.Value = 100
        lblProg.Text = "100%"
        ' This blocks the UI thread for one second, so 100% stays visible before the closing
        ' messages.
        System.Threading.Thread.Sleep(1000)

        ' Advertise Messages
        post(" ", True)
        post("Update Completed", True)
        Me.TopMost = False
        sRet = showMessages(tempFolder, "after")
        Me.TopMost = True
        Me.Focus()
        Activate()

        ' A result starting with "Cancel" is not echoed to the output.
        If sRet.StartsWith("Cancel") = False Then
            post(" ", True)
            post("--------------------------------------------------------------------", True)
            post(sRet, True)
            post(" ", True)
        End If

        post("--------------------------------------------------------------------", True)
        post("Thanks for using SmartIMF Manager - BraleBex Limited", True)

        post(" ", True)
        post("Cleanup temp files: ", False)
        ' If cleanup fails, "FAIL" is posted and the extracted folder stays on disk.
        Try
            My.Computer.FileSystem.DeleteDirectory(tempFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Catch ex As Exception
            post("FAIL", True)
            Exit Sub
        End Try
        post("DONE", True)

    End Sub

    ''' <summary>
    ''' Passing newLine False lets the next post finish the same line. For example, "Closing X if
    ''' running: " followed by "CLOSED" makes one line.
    ''' </summary>
    Private Sub post(ByVal sText As String, ByVal newLine As Boolean)

        If newLine Then
            txtOutput.Text = txtOutput.Text & sText & vbCrLf
        Else
            txtOutput.Text = txtOutput.Text & sText
        End If
        ' The caret is moved to the end so the newest output is always scrolled into view.
        txtOutput.SelectionStart = txtOutput.TextLength
        txtOutput.ScrollToCaret()
        ' DoEvents lets the form repaint, and handle clicks, during the long synchronous update
        ' steps that run on the UI thread.
        Application.DoEvents()

    End Sub

End Class
