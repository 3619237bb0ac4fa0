' Runs a Windows service's background scheduler. StartUp prepares the working folder, language
' resources, settings and local folder paths, and stops the service if any check fails;
' startThread then runs workLoop, which calls routeJobs once per polling interval until ShutDown
' sets the stop flag. routeJobs decides which jobs are due and sets each one's flag in the shared
' mdlGlobal.inWork. It then queues the job and starts it on its own background thread; each job's
' doneWork handler clears that flag, so no job kind is started again while a run of it is marked
' in work. Rules loading and whitelist processing exclude each other, and a finished rules load
' decides whether whitelist scanning is on. Option Compare Text makes the = and Select Case string
' comparisons here case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.ServiceProcess
Imports System.Threading
Imports System.DirectoryServices

Public NotInheritable Class clsJobRouter

    ''' <summary>
    ''' The thread running workLoop; ShutDown waits briefly for it and aborts it if it has not
    ''' ended.
    ''' </summary>
    Private thisThread As Threading.Thread
    ''' <summary>
    ''' Set only by ShutDown; workLoop tests it once per pass, after each sleep.
    ''' </summary>
    Private STOPflag As Boolean = False
    ''' <summary>
    ''' Set by rulesEventHandler when a load finds rules, so the next routeJobs pass starts a full
    ''' whitelist scan without waiting for nextScan.
    ''' </summary>
    Private forceScan As Boolean = False

    ''' <summary>
    ''' One instance per job kind is reused for every run, so values set on it before a thread
    ''' starts (forceEnqueue, newWhitelist, isNotify, prevNotifyTime) are what that run reads;
    ''' WithEvents wires the doneWork handlers below.
    ''' </summary>
    Private WithEvents oWhitelist As New clsWhitelist
    Private WithEvents oMsgExpiry As New clsMsgExpiry
    Private WithEvents oRulesLoad As New clsRulesLoad
    Private WithEvents oStatusReport As New clsStatusReport
    Private WithEvents oDigest As New clsDigest
    Private WithEvents oRulesAdd As New clsImportRules

    ''' <summary>
    ''' Job names due in this pass; routeJobs fills it and drains it before returning.
    ''' </summary>
    Private jobQ As New Queue(Of String)

    Public Function StartUp() As Boolean


        Dim errFlag As Boolean = False

        mdlGlobal.appPath = GetMyDir()
        ' Relative file access later on resolves against the application folder because the
        ' current directory is set here.
        Directory.SetCurrentDirectory(mdlGlobal.appPath)
        mdlGlobalization.resPath = mdlGlobal.appPath & "\lang"

        'Put resource files into lang directory
        'or copy them if files already exist in directory
        Dim oFile As FileInfo
        Dim ofileCopy As FileInfo
        ' On first run the .resources files are moved into lang; later runs overwrite the lang
        ' copies and delete the originals, and a file that fails to copy or delete is left where
        ' it is without stopping startup.
        If Not Directory.Exists(mdlGlobalization.resPath) Then
            Directory.CreateDirectory(mdlGlobalization.resPath)
            Dim ofileDir As New DirectoryInfo(mdlGlobal.appPath)
            For Each oFile In ofileDir.GetFiles("*.resources", SearchOption.TopDirectoryOnly)
                oFile.MoveTo(mdlGlobalization.resPath & "\" & oFile.Name)
            Next
        Else
            Dim ofileDir As New DirectoryInfo(mdlGlobal.appPath)
            For Each ofileCopy In ofileDir.GetFiles("*.resources", SearchOption.TopDirectoryOnly)
                Try
                    ofileCopy.CopyTo(mdlGlobalization.resPath & "\" & ofileCopy.Name, True)
                    ofileCopy.Delete()
                Catch ex As Exception
                    'do not move
                End Try
            Next
        End If

        ' Settings must load before they can be verified; either failure posts an error event and
        ' sets errFlag, which skips every later step up to the stop.
        If Not mdlGlobal.loadXMLsettings() Then
            mdlGlobal.postEvent("Missing settings file", "SmartIMF Service unable to start. Please run SmartIMF Manager to configure service settings" & vbCrLf & "Service stopping", "error")
            errFlag = True
        Else
            If Not mdlGlobal.verifyXMLsettings() Then
                mdlGlobal.postEvent("Missing or bad setting", "SmartIMF Service unable to start. Please run SmartIMF Manager to configure service settings" & vbCrLf & "Service stopping", "error")
                errFlag = True
            End If
        End If
        If Not errFlag Then
            ' initCulture's result is used as the error flag, so True from it counts as a failure
            ' here.
            errFlag = mdlGlobalization.initCulture()
        End If

        If Not errFlag Then
            mdlGlobalization.setLangSupport()

            Dim dirLocal As String

            ' Trailing backslash removed first, e.g. "\\host\share\" becomes "\\host\share". A UNC
            ' path that checkPath accepts, or a mapped drive converted by
            ' CallAPI_WNetGetConnection, is passed through getLocalPathFromUNC; any other value is
            ' kept as configured.
            mdlGlobal.localPaths.ArchiveFolderPath = mdlGlobal.oSettings.ArchiveFolderPath
            dirLocal = mdlGlobal.localPaths.ArchiveFolderPath
            If dirLocal.EndsWith("\") Then dirLocal = dirLocal.Substring(0, dirLocal.Length - 1)

            If dirLocal.Length > 0 Then
                ' The Length > 0 test keeps an empty setting out of the conversion; it then fails
                ' the checkPath test further down.
                If dirLocal.Substring(0, 2) = "\\" Then
                    If mdlGlobal.checkPath(dirLocal) Then
                        mdlGlobal.localPaths.ArchiveFolderPath = mdlGlobal.getLocalPathFromUNC(dirLocal)
                    End If
                ElseIf mdlGlobal.IsDriveMapped(dirLocal) Then
                    dirLocal = CallAPI_WNetGetConnection(dirLocal)
                    mdlGlobal.localPaths.ArchiveFolderPath = mdlGlobal.getLocalPathFromUNC(dirLocal)
                End If
            End If

            mdlGlobal.localPaths.PickupFolderPath = mdlGlobal.oSettings.PickupFolderPath
            dirLocal = mdlGlobal.localPaths.PickupFolderPath
            If dirLocal.EndsWith("\") Then dirLocal = dirLocal.Substring(0, dirLocal.Length - 1)

            If dirLocal.Length > 0 Then
                If dirLocal.Substring(0, 2) = "\\" Then
                    If mdlGlobal.checkPath(dirLocal) Then
                        mdlGlobal.localPaths.PickupFolderPath = mdlGlobal.getLocalPathFromUNC(dirLocal)
                    End If
                ElseIf mdlGlobal.IsDriveMapped(dirLocal) Then
                    ' Unlike the archive path, a mapped-drive pickup path is converted only after
                    ' checkPath accepts it.
                    If mdlGlobal.checkPath(dirLocal) Then
                        dirLocal = CallAPI_WNetGetConnection(dirLocal)
                        mdlGlobal.localPaths.PickupFolderPath = mdlGlobal.getLocalPathFromUNC(dirLocal)
                    End If
                End If
            End If

            ' Both folders are tested after conversion, so both failures can be reported before
            ' the service stops.
            If Not mdlGlobal.checkPath(mdlGlobal.localPaths.ArchiveFolderPath) Then
                mdlGlobal.postEvent(mdlGlobalization.getString("0021"), mdlGlobalization.getString("0188") & vbCrLf & mdlGlobalization.getString("0179"), "error")
                errFlag = True
            End If

            If Not mdlGlobal.checkPath(mdlGlobal.localPaths.PickupFolderPath) Then
                mdlGlobal.postEvent(mdlGlobalization.getString("0150"), mdlGlobalization.getString("0188") & vbCrLf & mdlGlobalization.getString("0179"), "error")
                errFlag = True
            End If
        End If

        If errFlag Then
            ' On any failure the service is asked to stop and False is returned, so startThread is
            ' not meant to be called.
            Dim oServiceCtlr As New ServiceController("SmartIMFSvc")
            oServiceCtlr.Stop()
            Return False
        End If

        ' Computed once, after the settings have been loaded and verified.
        mdlGlobal.senderEmailAddress = mdlGlobal.getValidSender

        If mdlGlobal.oSettings.UseCodepage Then
            ' encList is filled only when UseCodepage is set.
            mdlGlobal.encList = RFC2047Decoder.getEncodingList()
        End If

        Return True

    End Function ' StartUp

    Public Sub ShutDown()

        Try
            ' The flag is set first so workLoop leaves its loop after its current sleep; the
            ' watchers started in workLoop are stopped as well.
            STOPflag = True
            mdlGlobal.StopFSWwhitelist()
            mdlGlobal.StopFSWRules()
            If Not thisThread Is Nothing Then
                ' If the polling interval is longer than 500 ms the thread is usually still
                ' sleeping and is aborted; workLoop catches that abort without logging it. Job
                ' threads started by routeJobs are not waited for here.
                If Not thisThread.Join(500) Then
                    thisThread.Abort()
                End If
            End If
            If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Service Process", "JobRouter Thread stopping", "info")

        Catch ex As Exception
            mdlGlobal.postEvent("JobRouter Thread Error", ex.ToString(), "error")
        End Try

    End Sub ' ShutDown

#Region "Work Loop"

    ''' <summary>
    ''' False makes the first routeJobs pass queue a rules load; the next* fields start at
    ''' DateTime.MinValue so each timed job is due on that first pass.
    ''' </summary>
    Private rulesLoaded As Boolean = False
    Private nextScan As DateTime = DateTime.MinValue
    Private nextImport As DateTime = DateTime.MinValue
    Private nextExpiry As DateTime = DateTime.MinValue
    Private nextStatus As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Left at Date.MinValue, the daily digest is queued on the first pass; workLoop sets it to
    ''' Today when CreateDigestAtStartup is off, so the first daily digest waits for the date to
    ''' change.
    ''' </summary>
    Private digestDay As Date = Date.MinValue
    ''' <summary>
    ''' Start of the hour last examined for notify digests.
    ''' </summary>
    Private notifyHour As DateTime = DateTime.MinValue
    ''' <summary>
    ''' The first notify digest covers arrivals since this object was created.
    ''' </summary>
    Private lastNotify As DateTime = Now

    ''' <summary>
    ''' Starts the router's thread; called once StartUp has returned True.
    ''' </summary>
    Public Sub startThread()
        thisThread = New Threading.Thread(AddressOf workLoop)
        thisThread.IsBackground = True
        thisThread.Start()
    End Sub

    ''' <summary>
    ''' Sets which jobs are wanted, starts the watchers, then every PollingIntervalMS starts the
    ''' jobs whose time has come until STOPflag is set.
    ''' </summary>
    Private Sub workLoop()
        Try
            ' These three flags are read from settings once per thread start; doWork.Whitelist is
            ' set later by rulesEventHandler.
            mdlGlobal.doWork.StatusReport = mdlGlobal.oSettings.SendEmailStatusReport
            mdlGlobal.doWork.MsgExpire = mdlGlobal.oSettings.ExpiryEnabled OrElse mdlGlobal.oSettings.ExpirySCLEnabled
            mdlGlobal.doWork.ImportRule = mdlGlobal.oSettings.WhitelistAcceptUserRules = "single" OrElse mdlGlobal.oSettings.WhitelistAcceptUserRules = "domain"
            If mdlGlobal.doWork.StatusReport Then
                mdlGlobal.statusReport.reset()
                mdlGlobal.statusReportXML("load")
                ' Due 24 hours after the stored statDate, so a report whose time passed while the
                ' service was down is sent on the first pass.
                nextStatus = mdlGlobal.statusReport.statDate.AddHours(24)
            End If
            If Not mdlGlobal.oSettings.CreateDigestAtStartup Then digestDay = Today
            ' Set to the current hour so the first notify check waits for the next hour change
            ' instead of running at startup.
            notifyHour = Today.AddHours(Now.Hour)

            mdlGlobal.StartFSWwhitelist()
            mdlGlobal.StartFSWRules()
            If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Service Process", "JobRouter Thread started", "info")

            ' Each pass is followed by a full sleep, so a due job starts up to PollingIntervalMS
            ' late.
            Do Until STOPflag
                routeJobs()
                Thread.Sleep(mdlGlobal.oSettings.PollingIntervalMS)
            Loop
        Catch ex As ThreadAbortException
        Catch ex As Exception
            ' Reached for any failure other than the abort from ShutDown; the loop is not
            ' restarted, so no further jobs are scheduled.
            mdlGlobal.postEvent("JobRouter Thread Error", ex.ToString, "error")
        End Try
    End Sub

    ''' <summary>
    ''' Queues each wanted job whose time has come and that is not in work, then starts each queued
    ''' job on its own thread.
    ''' </summary>
    Friend Sub routeJobs()
        ' rulesLoaded is set when the load is queued, not when it ends. newWhitelist records
        ' whether this load was triggered by newWhitelistFlag; rulesEventHandler clears the global
        ' flag only in that case.
        If (Not rulesLoaded OrElse mdlGlobal.newWhitelistFlag) AndAlso Not mdlGlobal.inWork.RulesLoad AndAlso Not mdlGlobal.inWork.Whitelist Then
            rulesLoaded = True
            oRulesLoad.newWhitelist = mdlGlobal.newWhitelistFlag
            mdlGlobal.inWork.RulesLoad = True
            jobQ.Enqueue("RulesLoad")
        End If

        ' Rules load sets inWork.RulesLoad above, so a rules load and a whitelist run are never
        ' queued in the same pass.
        If mdlGlobal.doWork.Whitelist AndAlso Not mdlGlobal.inWork.Whitelist AndAlso Not mdlGlobal.inWork.RulesLoad Then
            ' A timed or forced pass is a full scan with forceEnqueue True. Between those, a pass
            ' runs only when emlQ has items, with forceEnqueue False. Example: with a 10-minute
            ' interval, a scan at 09:00 sets nextScan to 09:10; items queued at 09:03 get a pass
            ' with forceEnqueue False.
            If forceScan OrElse Now >= nextScan Then
                forceScan = False
                nextScan = Now.AddMinutes(mdlGlobal.oSettings.WhitelistProcessIntervalMINS)
                oWhitelist.forceEnqueue = True
                mdlGlobal.inWork.Whitelist = True
                jobQ.Enqueue("Whitelist")
            ElseIf mdlGlobal.emlQ.Count > 0 Then
                oWhitelist.forceEnqueue = False
                mdlGlobal.inWork.Whitelist = True
                jobQ.Enqueue("Whitelist")
            End If
        End If

        ' Import shares WhitelistProcessIntervalMINS with the whitelist scan, timed from when the
        ' job is queued.
        If mdlGlobal.doWork.ImportRule AndAlso Not mdlGlobal.inWork.ImportRule AndAlso Now >= nextImport Then
            nextImport = Now.AddMinutes(mdlGlobal.oSettings.WhitelistProcessIntervalMINS)
            mdlGlobal.inWork.ImportRule = True
            jobQ.Enqueue("ImportRule")
        End If

        If mdlGlobal.doWork.MsgExpire AndAlso Not mdlGlobal.inWork.MsgExpire AndAlso Now >= nextExpiry Then
            ' The next expiry is timed from when this run is queued, not from when it finishes.
            nextExpiry = Now.AddHours(mdlGlobal.oSettings.ExpiryProcessIntervalHOURS)
            mdlGlobal.inWork.MsgExpire = True
            jobQ.Enqueue("MsgExpire")
        End If

        If mdlGlobal.doWork.StatusReport AndAlso Not mdlGlobal.inWork.StatusReport AndAlso Now >= nextStatus Then
            nextStatus = Now.AddHours(24)
            mdlGlobal.inWork.StatusReport = True
            jobQ.Enqueue("StatusReport")
        End If

        ' The daily digest runs once a day; the notify digest at the notify hours, checked once an
        ' hour, covering the arrivals since the previous notify digest.
        If Not mdlGlobal.inWork.Digest Then
            ' Both digest kinds share inWork.Digest, so while one runs the other waits. After a
            ' date change, notifyHour still holds the previous day's hour, so the notify check
            ' follows on a later pass once the daily digest is done.
            If Today <> digestDay Then
                digestDay = Today
                oDigest.isNotify = False
                mdlGlobal.inWork.Digest = True
                jobQ.Enqueue("Digest")
            ElseIf Today.AddHours(Now.Hour) <> notifyHour Then
                notifyHour = Today.AddHours(Now.Hour)
                If checkForNotify() Then
                    oDigest.isNotify = True
                    ' The digest covers the window from the previous notify digest to now;
                    ' lastNotify moves forward when the job is queued.
                    oDigest.prevNotifyTime = lastNotify
                    lastNotify = Now
                    mdlGlobal.inWork.Digest = True
                    jobQ.Enqueue("Digest")
                End If
            End If
        End If

        ' Every queued name gets a fresh background thread, so a job left running does not keep
        ' the process alive; only the six names enqueued above can appear.
        While jobQ.Count > 0
            Dim jobThread As Threading.Thread = Nothing
            Select Case jobQ.Dequeue()
                Case "RulesLoad"
                    jobThread = New Threading.Thread(AddressOf oRulesLoad.loadWhitelist)
                Case "Whitelist"
                    jobThread = New Threading.Thread(AddressOf oWhitelist.processEML)
                Case "ImportRule"
                    jobThread = New Threading.Thread(AddressOf oRulesAdd.ruleImport)
                Case "MsgExpire"
                    jobThread = New Threading.Thread(AddressOf oMsgExpiry.expireMsgs)
                Case "StatusReport"
                    jobThread = New Threading.Thread(AddressOf oStatusReport.sendStatus)
                Case "Digest"
                    jobThread = New Threading.Thread(AddressOf oDigest.sendDigest)
            End Select
            jobThread.IsBackground = True
            jobThread.Start()
        End While
    End Sub

#End Region

#Region "Event Handlers"

    Sub whitelistEventHandler() Handles oWhitelist.doneWork
        ' Clearing the flag lets routeJobs queue another whitelist pass on a later poll.
        mdlGlobal.inWork.Whitelist = False

    End Sub 'whitelistEventHandler

    ''' <summary>
    ''' A load with rules turns whitelist work on and forces an immediate full scan; a load with
    ''' zero rules turns it off until a later load finds rules. inWork.RulesLoad is cleared last,
    ''' after doWork and forceScan are set.
    ''' </summary>
    Sub rulesEventHandler(ByVal ruleCount As Integer, ByVal newWhitelist As Boolean) Handles oRulesLoad.doneWork
        If newWhitelist Then newWhitelistFlag = False
        If ruleCount > 0 Then
            mdlGlobal.doWork.Whitelist = True
            forceScan = True
            If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Service Process", mdlGlobalization.getString("0117") & vbCrLf & "Rules found: " & ruleCount.ToString, "info")
        Else
            mdlGlobal.doWork.Whitelist = False
            forceScan = False
            If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Service Process", mdlGlobalization.getString("0135"), "info")
        End If
        mdlGlobal.inWork.RulesLoad = False
    End Sub 'rulesEventHandler

    Sub expireEventHandler() Handles oMsgExpiry.doneWork
        mdlGlobal.inWork.MsgExpire = False
    End Sub

    Sub statusEventHandler() Handles oStatusReport.doneWork
        mdlGlobal.inWork.StatusReport = False
    End Sub 'statusEventHandler

    Sub digestEventHandler() Handles oDigest.doneWork
        ' Clears the flag for both daily and notify digests, since they share it.
        mdlGlobal.inWork.Digest = False
    End Sub 'digestEventHandler

    Sub importRulesEventHandler() Handles oRulesAdd.doneWork
        mdlGlobal.inWork.ImportRule = False
        If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Service Process", mdlGlobalization.getString("0105"), "info")
    End Sub
#End Region

#Region "Spam Digests"

    ''' <summary>
    ''' Returns True only when the digest file exists and reads, it has a global row with digest and
    ''' notify enabled, and today's entry is enabled with an hours list containing the current hour.
    ''' Each earlier exit posts an event and returns False.
    ''' </summary>
    Private Function checkForNotify() As Boolean
        Dim hrsList As New List(Of String)

        Try
            Using dsDigest As New dsSpamDigest
                Try
                    If File.Exists(mdlGlobal.appPath & "\" & mdlGlobal.digestXML) Then
                        dsDigest.ReadXml(mdlGlobal.appPath & "\" & mdlGlobal.digestXML, XmlReadMode.IgnoreSchema)
                    Else
                        If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Spam Digest Notify", mdlGlobal.appPath & "\" & mdlGlobal.digestXML & " " & mdlGlobalization.getString("0136") & ". " & mdlGlobalization.getString("0275"), "info")
                        Return False
                    End If

                Catch ex As Exception
                    mdlGlobal.postEvent("checkForNotify() Error", mdlGlobal.appPath & "\" & mdlGlobal.digestXML & " " & mdlGlobalization.getString("0276"), "error")
                    Return False
                End Try

                If dsDigest.tblGlobal.Rows.Count < 1 Then
                    If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Spam Digest Notify", mdlGlobalization.getString("0277"), "info")
                    Return False
                End If

                Dim drGlobal As dsSpamDigest.tblGlobalRow
                drGlobal = CType(dsDigest.tblGlobal.Rows(0), dsSpamDigest.tblGlobalRow)

                ' A null DigestEnabled counts as disabled.
                If drGlobal.Isg_DigestEnabledNull OrElse Not drGlobal.g_DigestEnabled Then
                    If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Spam Digest Notify", mdlGlobalization.getString("0278"), "info")
                    Return False
                End If

                If Not drGlobal.g_EnableNotify Then
                    If mdlGlobal.oSettings.WritePollEvents Then mdlGlobal.postEvent("Spam Digest Notify", mdlGlobalization.getString("0279"), "info")
                    Return False
                End If

                Dim drNotify As dsSpamDigest.tblNotifyRow
                drNotify = CType(dsDigest.tblNotify.Rows(0), dsSpamDigest.tblNotifyRow)

                ' Only today's entry is read; if that day is off or its hours are empty, hrsList
                ' stays empty and the result is False.
                Select Case Now.DayOfWeek
                    Case DayOfWeek.Monday
                        If Not drNotify.Isn_MONNull AndAlso drNotify.n_MON Then
                            If Not drNotify.Isn_MONhoursNull AndAlso drNotify.n_MONhours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_MONhours)
                            End If
                        End If
                    Case DayOfWeek.Tuesday
                        If Not drNotify.Isn_TUENull AndAlso drNotify.n_TUE Then
                            If Not drNotify.Isn_TUEhoursNull AndAlso drNotify.n_TUEhours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_TUEhours)
                            End If
                        End If
                    Case DayOfWeek.Wednesday
                        If Not drNotify.Isn_WEDNull AndAlso drNotify.n_WED Then
                            If Not drNotify.Isn_WEDhoursNull AndAlso drNotify.n_WEDhours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_WEDhours)
                            End If
                        End If
                    Case DayOfWeek.Thursday
                        If Not drNotify.Isn_THUNull AndAlso drNotify.n_THU Then
                            If Not drNotify.Isn_THUhoursNull AndAlso drNotify.n_THUhours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_THUhours)
                            End If
                        End If
                    Case DayOfWeek.Friday
                        If Not drNotify.Isn_FRINull AndAlso drNotify.n_FRI Then
                            If Not drNotify.Isn_FRIhoursNull AndAlso drNotify.n_FRIhours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_FRIhours)
                            End If
                        End If
                    Case DayOfWeek.Saturday
                        If Not drNotify.Isn_SATNull AndAlso drNotify.n_SAT Then
                            If Not drNotify.Isn_SAThoursNull AndAlso drNotify.n_SAThours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_SAThours)
                            End If
                        End If
                    Case DayOfWeek.Sunday
                        If Not drNotify.Isn_SUNNull AndAlso drNotify.n_SUN Then
                            If Not drNotify.Isn_SUNhoursNull AndAlso drNotify.n_SUNhours.Length > 0 Then
                                hrsList = loadNotifyHours(drNotify.n_SUNhours)
                            End If
                        End If
                End Select

            End Using

        Catch ex As Exception
            mdlGlobal.postEvent("checkForNotify() Error", ex.ToString, "error")
            Return False
        End Try

        If Not hrsList Is Nothing AndAlso hrsList.Count > 0 Then
            ' Example: at 15:20 the key is Format(15, "00") & "00", which gives "1500"; a stored
            ' list "0900|1500" matches, and at 7:10 the key is "0700".
            If hrsList.Contains(Format(Now.Hour, "00") & "00") Then
                Return True
            End If
        End If

        Return False

    End Function

    ''' <summary>
    ''' Splits on "|" and drops blank entries; kept entries are not trimmed, so each must equal the
    ''' "HH00" key exactly. Null or empty input gives Nothing, which checkForNotify treats as no
    ''' hours.
    ''' </summary>
    Private Function loadNotifyHours(ByVal sHours As String) As List(Of String)
        If sHours Is Nothing OrElse sHours.Length < 1 Then
            Return Nothing
        End If

        Dim hrsStrList As New List(Of String)

        Try
            For Each sH As String In sHours.Split(CChar("|"))
                If sH.Trim.Length > 0 Then
                    hrsStrList.Add(sH)
                End If
            Next
        Catch ex As Exception
            Return Nothing
        End Try

        Return hrsStrList

    End Function

#End Region

End Class ' clsJobRouter
