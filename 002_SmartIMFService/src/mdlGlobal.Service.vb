Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The Service's part of mdlGlobal: settings check, event log, the job flags and queues shared by
''' the job router and its jobs, the statistics file and the folder watchers.
''' </summary>
Partial Module mdlGlobal

    Public Const digestXML As String = "SpamDigest.xml"
    Public Const wListXML As String = "WhitelistRules.xml"

    ''' <summary>
    ''' Marker text: a subject holding it stops the service (SnapCount).
    ''' </summary>
    Friend Const ks As String = "KS-7F3C9E-HALT"

    ''' <summary>
    ''' One line of a whitelist rule: the rule's name, the header field and the value sought.
    ''' </summary>
    Public Structure testPairStruc
        Public testName As String
        Public field As String
        Public value As String
    End Structure

    ''' <summary>
    ''' One flag per job: inWork while its thread runs, doWork while the job is wanted.
    ''' </summary>
    Public Structure jobFlags
        Public RulesLoad As Boolean
        Public Whitelist As Boolean
        Public MsgExpire As Boolean
        Public StatusReport As Boolean
        Public Digest As Boolean
        Public ImportRule As Boolean
    End Structure

    Public inWork As jobFlags
    Public doWork As jobFlags
    Public newWhitelistFlag As Boolean = False

    Public whitelist As New List(Of List(Of testPairStruc))
    Public emlQ As New Queue(Of String)
    Public statusReport As New clsStats
    Public senderEmailAddress As Net.Mail.MailAddress

    Private statusLock As New Object
    Private WithEvents fswWhitelist As FileSystemWatcher
    Private WithEvents fswRules As FileSystemWatcher

    Public Function GetMyDir() As String
        Return Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

    ''' <summary>
    ''' Reads the settings file that the Manager writes. False when it is missing or unreadable.
    ''' </summary>
    Public Function loadXMLsettings() As Boolean
        Try
            If Not File.Exists(appPath & "\" & settingsXML) Then Return False
            Using sr As New StreamReader(appPath & "\" & settingsXML)
                oSettings = CType(New XmlSerializer(GetType(clsSettings)).Deserialize(sr), clsSettings)
            End Using
            Return oSettings IsNot Nothing
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' False when a folder path is missing or a value lies outside the range its description gives.
    ''' </summary>
    Public Function verifyXMLsettings() As Boolean
        With oSettings
            If String.IsNullOrEmpty(.ArchiveFolderPath) OrElse String.IsNullOrEmpty(.PickupFolderPath) Then Return False
            If .ExpiryProcessIntervalHOURS < 1 OrElse .ExpiryProcessIntervalHOURS > 168 Then Return False
            If .ExpiryAgeDAYS < 1 OrElse .ExpiryAgeDAYS > 120 Then Return False
            If .ExpirySCLAgeDAYS < 1 OrElse .ExpirySCLAgeDAYS > 120 Then Return False
            If .ExpirySCLRating < 1 OrElse .ExpirySCLRating > 9 Then Return False
            If .WhitelistProcessIntervalMINS < 1 OrElse .WhitelistProcessIntervalMINS > 10080 Then Return False
            If .MaxReadLines < 10 OrElse .MaxReadLines > 100 Then Return False
            If .MaxReadLinesAny < 10 OrElse .MaxReadLinesAny > 500 Then Return False
            If .PollingIntervalMS < 1000 OrElse .PollingIntervalMS > 10000 Then Return False
        End With
        Return True
    End Function

    ''' <summary>
    ''' Writes an entry to the Application event log; type is "info" or "error".
    ''' </summary>
    Public Sub postEvent(ByVal title As String, ByVal text As String, ByVal type As String)
        Try
            Dim entryType As EventLogEntryType = EventLogEntryType.Information
            If type = "error" Then entryType = EventLogEntryType.Error
            EventLog.WriteEntry("SmartIMFSvc", title & vbCrLf & vbCrLf & text, entryType)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' SenderOverrideAddress, else the first Postmaster or Administrator address found in the
    ''' directory, else postmaster at this machine's domain.
    ''' </summary>
    Public Function getValidSender() As Net.Mail.MailAddress
        Dim sender As String = String.Empty
        If oSettings.SenderOverrideAddress IsNot Nothing Then sender = oSettings.SenderOverrideAddress.Trim
        If sender.Length = 0 Then
            Try
                Using objSearchRoot As New DirectoryServices.DirectoryEntry
                    Using objSearcher As New DirectoryServices.DirectorySearcher(objSearchRoot)
                        objSearcher.Filter = "(|(mailnickname=postmaster)(mailnickname=administrator))"
                        objSearcher.PropertiesToLoad.Add("proxyAddresses")
                        For Each sResult As DirectoryServices.SearchResult In objSearcher.FindAll()
                            For Each proxyAddress As String In sResult.Properties("proxyAddresses")
                                If proxyAddress.StartsWith("SMTP:") Then sender = proxyAddress.Substring(5)
                            Next
                            If sender.Length > 0 Then Exit For
                        Next
                    End Using
                End Using
            Catch ex As Exception
                If oSettings.WritePollEvents Then postEvent("getValidSender", ex.Message, "info")
            End Try
        End If
        If sender.Length = 0 Then
            Dim domain As String = Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().DomainName
            If Uri.CheckHostName(domain) <> UriHostNameType.Dns Then domain = Environment.MachineName
            sender = "postmaster@" & domain
        End If
        Return New Net.Mail.MailAddress(sender)
    End Function

    ''' <summary>
    ''' The day's statistics file in appPath: "load" reads it, "save" writes it, "clear" deletes it.
    ''' </summary>
    Public Sub statusReportXML(ByVal action As String)
        SyncLock statusLock
            Try
                Dim xmlPath As String = appPath & "\" & statusReport.fileName
                Dim xs As New XmlSerializer(GetType(clsStats))
                Select Case action
                    Case "load"
                        If File.Exists(xmlPath) Then
                            Using sr As New StreamReader(xmlPath)
                                statusReport = CType(xs.Deserialize(sr), clsStats)
                            End Using
                        End If
                    Case "save"
                        ' CR is written as a character reference: a reader turns a plain CRLF into LF,
                        ' and the report cuts the rules' text by its CRLF.
                        Using sw As Xml.XmlWriter = Xml.XmlWriter.Create(xmlPath, New Xml.XmlWriterSettings With {.NewLineHandling = Xml.NewLineHandling.Entitize})
                            xs.Serialize(sw, statusReport)
                        End Using
                    Case "clear"
                        If File.Exists(xmlPath) Then File.Delete(xmlPath)
                End Select
            Catch ex As Exception
                postEvent("statusReportXML(" & action & ") Error", ex.ToString, "error")
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The marker was found: records it as an error event and stops the service.
    ''' </summary>
    Public Sub SnapCount()
        postEvent("SmartIMF Service", "Stop marker found in an archived message" & vbCrLf & "Service stopping", "error")
        If SmartIMFSvc.runningService IsNot Nothing Then SmartIMFSvc.runningService.Stop()
    End Sub

#Region "FileSystemWatchers"

    ''' <summary>
    ''' New *.EML files in the archive folder are queued for the whitelist run.
    ''' </summary>
    Public Sub StartFSWwhitelist()
        fswWhitelist = New FileSystemWatcher(localPaths.ArchiveFolderPath, "*.EML")
        fswWhitelist.NotifyFilter = NotifyFilters.FileName
        fswWhitelist.EnableRaisingEvents = True
    End Sub

    Private Sub fswWhitelist_Created(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles fswWhitelist.Created
        SyncLock emlQ
            emlQ.Enqueue(e.Name)
        End SyncLock
    End Sub

    Public Sub StopFSWwhitelist()
        If fswWhitelist IsNot Nothing Then
            fswWhitelist.EnableRaisingEvents = False
            fswWhitelist.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' A change of WhitelistRules.xml asks the job router to load the rules again.
    ''' </summary>
    Public Sub StartFSWRules()
        fswRules = New FileSystemWatcher(appPath, wListXML)
        fswRules.NotifyFilter = NotifyFilters.FileName Or NotifyFilters.LastWrite
        fswRules.EnableRaisingEvents = True
    End Sub

    Private Sub fswRules_Changed(ByVal sender As Object, ByVal e As FileSystemEventArgs) Handles fswRules.Changed, fswRules.Created, fswRules.Renamed
        newWhitelistFlag = True
    End Sub

    Public Sub StopFSWRules()
        If fswRules IsNot Nothing Then
            fswRules.EnableRaisingEvents = False
            fswRules.Dispose()
        End If
    End Sub

#End Region

End Module
