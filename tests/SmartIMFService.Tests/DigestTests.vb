Imports System.Data
Imports System.IO
Imports System.Xml.Serialization
Imports SmartIMFService
Imports Xunit

''' <summary>
''' The spam digest job (clsDigest, as the job router creates it) against the Active Directory
''' stand-in that the test run starts.
''' </summary>
Public Class DigestTests
    Implements IClassFixture(Of DirectoryStandIn), IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-digest-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly archive As String = Path.Combine(dir, "archive")
    Private ReadOnly pickup As String = Path.Combine(dir, "pickup")

    Public Sub New()
        Directory.CreateDirectory(archive)
        Directory.CreateDirectory(pickup)
        Dim s As clsSettings = defaultSettings()
        s.ArchiveFolderPath = archive
        s.PickupFolderPath = pickup
        s.SenderOverrideAddress = "reports@example.com"
        s.WritePollEvents = False
        Using sw As New StreamWriter(Path.Combine(GetMyDir(), settingsXML))
            Dim xs As New XmlSerializer(GetType(clsSettings))
            xs.Serialize(sw, s)
        End Using
        doWork = New jobFlags
        inWork = New jobFlags
        Assert.True(New clsJobRouter().StartUp())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Path.Combine(GetMyDir(), settingsXML))
        File.Delete(Path.Combine(GetMyDir(), digestXML))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub DigestGoesToEachDirectoryUserAndTheCopyButNotToAnExcludedAddress()
        Using ds As New dsSpamDigest
            Dim g As dsSpamDigest.tblGlobalRow = ds.tblGlobal.NewtblGlobalRow
            g.g_DigestEnabled = True
            g.g_GlobalEmail = "admin@example.com"
            ds.tblGlobal.Rows.Add(g)
            Dim x As dsSpamDigest.tblAddressExclusionsRow = ds.tblAddressExclusions.NewtblAddressExclusionsRow
            x.e_Email = "carol@example.com"
            ds.tblAddressExclusions.Rows.Add(x)
            ds.WriteXml(Path.Combine(GetMyDir(), digestXML), XmlWriteMode.WriteSchema)
        End Using
        ' Yesterday's archive: Alice's secondary address, Bob, and the excluded Carol.
        For Each rcpt As String In {"alice.archer@example.org", "bob@example.com", "carol@example.com"}
            Dim f As String = Path.Combine(archive, rcpt.Split("@"c)(0) & ".EML")
            File.WriteAllText(f, "X-Receiver: " & rcpt & vbCrLf & "From: offers@spam.test" & vbCrLf & "To: " & rcpt & vbCrLf & "Subject: Offer" & vbCrLf & "X-SCL: 7" & vbCrLf & vbCrLf & "body" & vbCrLf)
            File.SetLastWriteTime(f, Today.AddDays(-1).AddHours(12))
        Next

        Dim digest As New clsDigest
        digest.sendDigest()

        ' One mail per user, to the primary address, and the combined copy.
        Dim sentTo = Directory.GetFiles(pickup, "*.eml").Select(Function(m) File.ReadAllLines(m).First(Function(l) l.StartsWith("To: ")).Substring(4)).OrderBy(Function(a) a)
        Assert.Equal({"admin@example.com", "alice@example.com", "bob@example.com"}, sentTo.ToArray)
    End Sub

    ' Digest settings with no copy address, and yesterday's spam for Alice without an X-SCL header
    ' and for Bob with SCL 3; the digest then sends one mail to each.
    Private Function digestToEachUser(ByVal filterSCL As String) As String()
        Using ds As New dsSpamDigest
            Dim g As dsSpamDigest.tblGlobalRow = ds.tblGlobal.NewtblGlobalRow
            g.g_DigestEnabled = True
            g.g_FilterSCL = filterSCL
            ds.tblGlobal.Rows.Add(g)
            ds.WriteXml(Path.Combine(GetMyDir(), digestXML), XmlWriteMode.WriteSchema)
        End Using
        Dim spam As String = "From: offers@spam.test" & vbCrLf & "Subject: Offer" & vbCrLf
        File.WriteAllText(Path.Combine(archive, "alice.EML"), "X-Receiver: alice@example.com" & vbCrLf & spam & vbCrLf & "body" & vbCrLf)
        File.WriteAllText(Path.Combine(archive, "bob.EML"), "X-Receiver: bob@example.com" & vbCrLf & spam & "X-SCL: 3" & vbCrLf & vbCrLf & "body" & vbCrLf)
        For Each f As String In Directory.GetFiles(archive)
            File.SetLastWriteTime(f, Today.AddDays(-1).AddHours(12))
        Next
        Call New clsDigest().sendDigest()
        Return Directory.GetFiles(pickup, "*.eml").Select(Function(m) File.ReadAllLines(m).First(Function(l) l.StartsWith("To: ")).Substring(4)).OrderBy(Function(a) a).ToArray
    End Function

    <Fact>
    Public Sub DigestGoesToEveryUserWhenAMessageHasNoSCL()
        Assert.Equal({"alice@example.com", "bob@example.com"}, digestToEachUser("None"))
    End Sub

    <Fact>
    Public Sub DigestSCLFilterPassesAMessageWithoutSCL()
        Assert.Equal({"alice@example.com", "bob@example.com"}, digestToEachUser("5"))
    End Sub

    <Fact>
    Public Sub DigestFindsTheRecipientAfterSeveralSCLLines()
        File.WriteAllText(Path.Combine(archive, "carol.EML"), String.Concat(Enumerable.Repeat("X-SCL: 3" & vbCrLf, 5)) & "X-Receiver: carol@example.com" & vbCrLf & vbCrLf & "body" & vbCrLf)
        Assert.Equal({"alice@example.com", "bob@example.com", "carol@example.com"}, digestToEachUser("None"))
    End Sub

End Class
