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

End Class
