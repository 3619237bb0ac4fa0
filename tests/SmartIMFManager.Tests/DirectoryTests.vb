Imports System.IO
Imports System.Reflection
Imports SmartIMFManager
Imports Xunit

''' <summary>
''' The Manager's directory lookups against the Active Directory stand-in that the test run starts.
''' </summary>
Public Class DirectoryTests
    Implements IClassFixture(Of DirectoryStandIn), IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-dir-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' As frmMain_Load: install folder, settings (first run), language.
        Directory.CreateDirectory(dir)
        appPath = dir & "\"
        resPath = dir & "\lang"
        resCultures.Clear()
        XMLsettings("load")
        initCulture()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub FilterToListHoldsTheSmtpAddressesOfMailboxUsersGroupsAndFolders()
        Using f As New frmFilter
            GetType(frmFilter).GetMethod("frmFilter_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
            ' Primary and secondary SMTP addresses; no X400 address, and no user without a mailbox.
            Assert.Equal({"alice.archer@example.org", "alice@example.com", "bob@example.com", "carol@example.com", "sales@example.com", "support@example.com"},
                         f.cboUsers.Items.Cast(Of String).ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub SpamDigestKeepsItsRecipientsOnReopenWithFolderDigestsOn()
        Using ds As New dsSpamDigest
            ds.tblGlobal.AddtblGlobalRow("", False, False, "false", "None", False, True, True, False)
            For Each n As String In {"Alice Archer", "Support Folder", "Gone User"}
                ds.tblDigestRecipients.AddtblDigestRecipientsRow(n, "")
            Next
            ds.WriteXml(Path.Combine(dir, "SpamDigest.xml"), XmlWriteMode.WriteSchema)
        End Using
        Using f As New frmDigest
            GetType(frmDigest).GetMethod("frmDigest_Load", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
            Assert.Equal(3, f.DsSpamDigest.tblDigestRecipients.Count)
            ' Folder digests off: the folder goes, and so does a name the directory no longer has.
            f.chkEnableNonUser.Checked = False
            Assert.Equal({"Alice Archer"}, f.DsSpamDigest.tblDigestRecipients.Cast(Of dsSpamDigest.tblDigestRecipientsRow).Select(Function(r) r.a_Name).ToArray)
        End Using
    End Sub

End Class
