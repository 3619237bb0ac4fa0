Imports System.Data
Imports System.IO
Imports System.Xml.Serialization
Imports SmartIMFService
Imports Xunit

''' <summary>
''' Each test starts the service's job router the way OnStart does (settings file in the install
''' folder, archive and pickup folders), then runs one job through the class the router creates.
''' </summary>
Public Class ServiceJobTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-svc-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly archive As String = Path.Combine(dir, "archive")
    Private ReadOnly pickup As String = Path.Combine(dir, "pickup")
    Private ReadOnly rulesFile As String = Path.Combine(GetMyDir(), wListXML)
    Private ReadOnly router As New clsJobRouter

    Public Sub New()
        Directory.CreateDirectory(archive)
        Directory.CreateDirectory(pickup)
        Dim s As clsSettings = defaultSettings()
        s.ArchiveFolderPath = archive
        s.PickupFolderPath = pickup
        s.ExpiryEnabled = True
        s.ExpirySCLEnabled = True
        s.SenderOverrideAddress = "reports@example.com"
        s.PollingIntervalMS = 1000
        s.WritePollEvents = False
        writeSettings(s)
        If File.Exists(rulesFile) Then File.Delete(rulesFile)
        doWork = New jobFlags
        inWork = New jobFlags
        Assert.True(router.StartUp())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(GetMyDir(), settingsXML))
        If File.Exists(rulesFile) Then File.Delete(rulesFile)
        Directory.Delete(dir, True)
    End Sub

    Private Sub writeSettings(ByVal s As clsSettings)
        Using sw As New StreamWriter(Path.Combine(GetMyDir(), settingsXML))
            Dim xs As New XmlSerializer(GetType(clsSettings))
            xs.Serialize(sw, s)
        End Using
    End Sub

    Private Sub eml(ByVal name As String, ByVal from As String, ByVal subject As String, ByVal scl As Integer, ByVal ageDays As Integer)
        Dim f As String = Path.Combine(archive, name & ".EML")
        File.WriteAllText(f, "From: " & from & vbCrLf & "To: alice@example.com" & vbCrLf & "Subject: " & subject & vbCrLf & "X-SCL: " & scl & vbCrLf & vbCrLf & "body" & vbCrLf)
        File.SetLastWriteTime(f, Now.AddDays(-ageDays))
    End Sub

    ' Each rule: name, then "Field:=value" lines; a name starting with "-" is a disabled rule.
    Private Sub writeRules(ParamArray rules()() As String)
        Using ds As New dsWhitelistRules
            For Each r As String() In rules
                Dim rule As dsWhitelistRules.tblRulesRow = ds.tblRules.NewtblRulesRow
                rule.r_Name = r(0)
                rule.r_Enabled = Not r(0).StartsWith("-")
                ds.tblRules.Rows.Add(rule)
                For Each l As String In r.Skip(1)
                    Dim line As dsWhitelistRules.tblRuleLinesRow = ds.tblRuleLines.NewtblRuleLinesRow
                    line.l_Field = l.Split("="c)(0)
                    line.l_SearchValue = l.Substring(l.IndexOf("="c) + 1)
                    line.l_Enabled = True
                    line.SetParentRow(rule)
                    ds.tblRuleLines.Rows.Add(line)
                Next
            Next
            ds.AcceptChanges()
            ds.WriteXml(rulesFile, XmlWriteMode.WriteSchema)
        End Using
    End Sub

    Private Function archived() As String()
        Return Directory.GetFiles(archive).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray
    End Function

    <Fact>
    Public Sub StartUpResolvesFoldersAndSender()
        Assert.Equal(archive, localPaths.ArchiveFolderPath)
        Assert.Equal(pickup, localPaths.PickupFolderPath)
        Assert.Equal("reports@example.com", senderEmailAddress.Address)
        Assert.False(String.IsNullOrEmpty(getString("0282")))
    End Sub

    <Fact>
    Public Sub VerifySettingsRejectsMissingPathsAndValuesOutOfRange()
        Assert.True(verifyXMLsettings())
        oSettings.PollingIntervalMS = 500
        Assert.False(verifyXMLsettings())
        oSettings.PollingIntervalMS = 1000
        oSettings.ExpirySCLRating = 10
        Assert.False(verifyXMLsettings())
        oSettings.ExpirySCLRating = 7
        oSettings.PickupFolderPath = ""
        Assert.False(verifyXMLsettings())
        File.Delete(Path.Combine(GetMyDir(), settingsXML))
        Assert.False(loadXMLsettings())
    End Sub

    <Fact>
    Public Sub RulesLoadTakesEnabledRulesInLowerCase()
        writeRules({"Friends", "From:=Friend@Example.org", "Subject:=Hello"}, {"-Off", "From:=off@example.org"})
        Dim result As Integer = -1
        Dim loader As New clsRulesLoad
        AddHandler loader.doneWork, Sub(count As Integer, isNew As Boolean) result = count
        loader.loadWhitelist()
        Assert.Equal(1, result)
        Assert.Equal({"from:", "subject:"}, whitelist(0).Select(Function(p) p.field).ToArray)
        Assert.Equal("friend@example.org", whitelist(0)(0).value)
    End Sub

    <Fact>
    Public Sub WhitelistReleasesMatchesOfOrAndNotEqualRules()
        writeRules({"Or", "From:=a@x.org||b@x.org"}, {"Not offers", "From:=@x.org", "Subject:=!=offer"})
        Dim loader As New clsRulesLoad
        loader.loadWhitelist()
        eml("1", "b@x.org", "Hi", 5, 0)
        eml("2", "c@x.org", "Hello", 5, 0)
        eml("3", "c@x.org", "Special offer", 5, 0)
        eml("4", "z@y.org", "Hello", 5, 0)
        Dim wl As New clsWhitelist
        wl.forceEnqueue = True
        wl.processEML()
        Assert.Equal({"3.EML", "4.EML"}, archived())
        Assert.Equal({"1.EML", "2.EML"}, Directory.GetFiles(pickup).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
    End Sub

    <Fact>
    Public Sub WhitelistCountsATestOnceHoweverManyLinesPassIt()
        writeRules({"Partner invoices", "<any>=@x.org", "Subject:=invoice"})
        Call New clsRulesLoad().loadWhitelist()
        File.WriteAllText(Path.Combine(archive, "hello.EML"), "From: a@x.org" & vbCrLf & "Reply-To: a@x.org" & vbCrLf & "Subject: Hello" & vbCrLf & vbCrLf & "body" & vbCrLf)
        eml("invoice", "a@x.org", "Your invoice", 5, 0)
        Dim wl As New clsWhitelist
        wl.forceEnqueue = True
        wl.processEML()
        Assert.Equal({"hello.EML"}, archived())
    End Sub

    <Fact>
    Public Sub ExpiryDeletesByAgeAndBySCL()
        eml("old", "a@y.org", "Old", 2, 40)
        eml("scl8", "b@y.org", "High", 8, 10)
        eml("scl3", "c@y.org", "Low", 3, 10)
        eml("new8", "d@y.org", "New high", 8, 1)
        Dim ex As New clsMsgExpiry
        ex.expireMsgs()
        Assert.Equal({"new8.EML", "scl3.EML"}, archived())
    End Sub

    <Fact>
    Public Sub ExpiryDeletesOnlyWhatEachOptionEnables()
        eml("old1", "a@y.org", "Old", 1, 40)
        eml("old8", "b@y.org", "Old high", 8, 40)
        oSettings.ExpiryEnabled = False
        Dim ex As New clsMsgExpiry
        ex.expireMsgs()
        Assert.Equal({"old1.EML"}, archived())
        eml("scl8", "c@y.org", "High", 8, 10)
        oSettings.ExpiryEnabled = True
        oSettings.ExpirySCLEnabled = False
        ex.expireMsgs()
        Assert.Equal({"scl8.EML"}, archived())
    End Sub

    <Fact>
    Public Sub StatusReportAfterARestartShowsTheRulesInBothParts()
        doWork.StatusReport = True
        statusReport.reset()
        writeRules({"Friends", "From:=friend@example.org"})
        Dim loader As New clsRulesLoad
        loader.loadWhitelist()
        statusReportXML("load")
        Dim sr As New clsStatusReport
        sr.sendStatus()
        Dim text As String = File.ReadAllText(Directory.GetFiles(pickup, "*.eml")(0))
        Assert.Contains("RULE [ Friends ]" & vbCrLf & vbTab & "FIELD=[ from: ]", text)
        Assert.Contains("<p><b>RULE</b> &nbsp; [ Friends ]", text)
    End Sub

    <Fact>
    Public Sub StatusReportMailGoesToPickupAndCountsReset()
        statusReport.reset()
        statusReport.totalReleased = 3
        Dim sr As New clsStatusReport
        sr.sendStatus()
        Dim mails() As String = Directory.GetFiles(pickup, "*.eml")
        Assert.Single(mails)
        Dim text As String = File.ReadAllText(mails(0))
        Assert.Contains("Subject: " & getString("0282"), text)
        Assert.Contains("From: reports@example.com", text)
        Assert.Equal(0, statusReport.totalReleased)
    End Sub

    <Fact>
    Public Sub StatusReportGoesToARecipientListEndingInASeparator()
        oSettings.StatusReportRecipient = "admin@example.com;"
        Dim sr As New clsStatusReport
        sr.sendStatus()
        Dim mails() As String = Directory.GetFiles(pickup, "*.eml")
        Assert.Single(mails)
        Assert.Contains("To: admin@example.com" & vbCrLf, File.ReadAllText(mails(0)))
    End Sub

    <Fact>
    Public Sub UserRuleImportAddsRulesButNoFreeMailDomain()
        File.WriteAllText(Path.Combine(archive, "u1.tmp"), "@newfriend.example|From")
        File.WriteAllText(Path.Combine(archive, "u2.tmp"), "@gmail.com|From")
        ' An entry without the separator (an empty queue file) is skipped and its file deleted too.
        File.WriteAllText(Path.Combine(archive, "u3.tmp"), "")
        Dim import As New clsImportRules
        import.ruleImport()
        Assert.Empty(archived())
        Using ds As New dsWhitelistRules
            ds.ReadXml(rulesFile, XmlReadMode.IgnoreSchema)
            Dim lines = ds.tblRuleLines.Rows.Cast(Of dsWhitelistRules.tblRuleLinesRow).ToArray
            Assert.Equal({"@newfriend.example"}, lines.Select(Function(l) l.l_SearchValue).ToArray)
            Assert.Equal("From:", lines(0).l_Field)
        End Using
    End Sub

    <Fact>
    Public Sub UserRuleImportKeepsAnApostropheAsGiven()
        File.WriteAllText(Path.Combine(archive, "u1.tmp"), "o'brien@example.org|From")
        Call New clsImportRules().ruleImport()
        Using ds As New dsWhitelistRules
            ds.ReadXml(rulesFile, XmlReadMode.IgnoreSchema)
            Assert.Equal("o'brien@example.org", ds.tblRuleLines.Rows.Cast(Of dsWhitelistRules.tblRuleLinesRow).Single().l_SearchValue)
        End Using
    End Sub

    <Fact>
    Public Sub SchedulerStartsADueJobButNotOneInWork()
        eml("old", "a@y.org", "Old", 2, 40)
        doWork.MsgExpire = True
        inWork.MsgExpire = True
        router.routeJobs()
        Threading.Thread.Sleep(500)
        Assert.Equal({"old.EML"}, archived())
        inWork.MsgExpire = False
        router.routeJobs()
        For i As Integer = 1 To 50
            If Not inWork.MsgExpire Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Empty(archived())
    End Sub

    <Fact>
    Public Sub EventsAreWrittenWhenEnabledAndErrorsAlways()
        ' Mono's local event log, read each time an EventLog is made
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & Path.Combine(dir, "events"))
        writeRules({"All", "From:=@x.org"})
        Call New clsRulesLoad().loadWhitelist()
        eml("1", "a@x.org", "Hi", 5, 0)
        ' A missing pickup folder fails the release: an error event.
        Directory.Delete(pickup)
        Dim wl As New clsWhitelist
        wl.forceEnqueue = True
        oSettings.WriteWhitelistEvents = True
        wl.processEML()
        oSettings.WriteWhitelistEvents = False
        wl.processEML()
        Dim entries() As String
        Using log As New EventLog("Application")
            entries = log.Entries.Cast(Of EventLogEntry).Select(Function(e) e.EntryType.ToString & " " & e.Message.Split(ControlChars.Cr)(0)).ToArray
        End Using
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", Nothing)
        Assert.Equal({"Error Whitelist.processEML():Release Message", "Information Whitelist Process Run", "Error Whitelist.processEML():Release Message"}, entries)
    End Sub

End Class
