Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports Ionic.Zip
Imports UpdateMgr
Imports Xunit

Public Class UpdateTests
    Implements IDisposable

    'frmMain_Load takes any command-line argument as edit mode; the runner's own arguments are swapped for these
    <DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    Private ReadOnly runnerArgs As String() = Environment.GetCommandLineArgs()
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "updtest_" & Guid.NewGuid.ToString("N"))
    Private ReadOnly settingsFile As String = Path.Combine(mgrDir, "UpdateSettings.xml")
    Private Shared ReadOnly mgrDir As String = Path.GetDirectoryName(GetType(frmMain).Assembly.Location)

    Public Sub New()
        Directory.CreateDirectory(dir)
        File.Delete(settingsFile)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mono_runtime_set_main_args(runnerArgs.Length, runnerArgs)
        File.Delete(settingsFile)
        Directory.Delete(dir, True)
    End Sub

    Private Shared Function startMain(ByVal ParamArray args As String()) As frmMain
        mono_runtime_set_main_args(args.Length + 1, {"UpdateMgr.exe"}.Concat(args).ToArray())
        editMode = False
        Dim f As New frmMain
        f.Show()
        Return f
    End Function

    Private Shared Sub waitFor(ByVal f As frmMain, ByVal sText As String)
        Dim until As Date = Now.AddSeconds(20)
        Do While Not f.txtOutput.Text.Contains(sText) AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    <Fact>
    Public Sub MissingSettingsStartShowsError()
        Dim f As frmMain = startMain()
        Assert.Equal("Update Manager - ERROR", f.Text)
        Assert.Contains("Unable to check for updates", f.txtOutput.Text)
        Assert.False(f.cmdUpdate.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub EditModeSettingsSaveAndReload()
        Dim f As frmMain = startMain("edit")
        Assert.Equal("Update Manager - EDIT MODE", f.Text)
        oSettings.targetAppName = "SmartIMF Manager"
        oSettings.dlTargetBase = "file:///srv/updates"
        Dim s As New frmSettings
        s.Show()
        s.cmdSave.PerformClick()
        f.Close()
        oSettings = New clsSettings

        f = startMain("edit")
        Assert.Equal("SmartIMF Manager Updates - EDIT MODE", f.Text)
        Assert.Equal("file:///srv/updates", oSettings.dlTargetBase)
        f.Close()
    End Sub

    <Fact>
    Public Sub VersionRules()
        Dim v100 As versionStruc = convertVersionInfo("1.0.0.0")
        Assert.True(versionGreater(v100, convertVersionInfo("1.0.0.1"), False))
        Assert.True(versionGreater(convertVersionInfo("1.9.9.9"), convertVersionInfo("2.0"), False))
        Assert.False(versionGreater(convertVersionInfo("1.0.1.0"), v100, False))
        Assert.False(versionGreater(v100, convertVersionInfo("1.0"), False))
        Assert.True(versionGreater(v100, convertVersionInfo("1.0"), True))
    End Sub

    <Fact>
    Public Sub ManifestRead()
        Assert.StartsWith("FAIL:", loadManifest(dir))
        File.WriteAllLines(Path.Combine(dir, "manifest.txt"), {"# comment", "kill=SmartIMFManager", "stop=SmartIMFService",
                                                              "file=a.txt", "file=lang/b.xml", "note=none", "no key here"})
        Assert.StartsWith("Success", loadManifest(dir))
        Assert.Equal({"SmartIMFManager"}, man_killProcess)
        Assert.Equal({"SmartIMFService"}, man_stopServices)
        Assert.Equal({"none"}, man_releaseNote)
        Assert.Empty(man_startServices)
    End Sub

    <Fact>
    Public Sub CheckThenUpdateInstallFolder()
        Dim install As String = Directory.CreateDirectory(Path.Combine(dir, "install")).FullName
        Dim server As String = Directory.CreateDirectory(Path.Combine(dir, "server")).FullName
        File.WriteAllText(Path.Combine(install, "notes.txt"), "old")
        File.WriteAllText(Path.Combine(install, "UpdateMgr.exe"), "running")
        'installed program 1.0.0.0 (a name no real program has, as the update closes it): a managed exe that writes started.txt and exits
        Dim started As String = Path.Combine(install, "started.txt")
        Dim ab As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("UpdTestTarget") With {.Version = New Version(1, 0, 0, 0)}, AssemblyBuilderAccess.Save, install)
        Dim tb As TypeBuilder = ab.DefineDynamicModule("UpdTestTarget", "UpdTestTarget.exe").DefineType("P")
        Dim mb As MethodBuilder = tb.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static, Nothing, Type.EmptyTypes)
        Dim il As ILGenerator = mb.GetILGenerator()
        il.Emit(OpCodes.Ldstr, started)
        il.Emit(OpCodes.Ldstr, "started")
        il.Emit(OpCodes.Call, GetType(File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
        il.Emit(OpCodes.Ret)
        tb.CreateType()
        ab.SetEntryPoint(mb)
        ab.Save("UpdTestTarget.exe")

        File.WriteAllText(Path.Combine(server, "signal.txt"), "1.0.1.0|1.0.0.0")
        Using zf As New ZipFile
            zf.AddEntry("manifest.txt", "kill=UpdTestTarget" & vbCrLf & "file=notes.txt" & vbCrLf & "file=UpdateMgr.exe" & vbCrLf &
                                        "web=page.htm" & vbCrLf & "note=Faster list")
            zf.AddEntry("notes.txt", "new")
            zf.AddEntry("UpdateMgr.exe", "newer")
            zf.AddEntry("web/page.htm", "<p>web</p>")
            zf.Save(Path.Combine(server, "update.zip"))
        End Using
        oSettings = New clsSettings With {.targetAppName = "SmartIMF Manager", .targetAppFile = Path.Combine(install, "UpdTestTarget.exe"),
                                          .dlTargetBase = New Uri(server & "/").AbsoluteUri, .signalFileName = "signal.txt", .updateFileName = "update.zip"}
        appPath = mgrDir
        XMLSettings("save")

        Dim f As frmMain = startMain()
        waitFor(f, "UPDATE AVAILABLE")
        Assert.Contains("1.0.0.0 installed", f.txtOutput.Text)
        Assert.True(f.cmdUpdate.Enabled)

        appPath = install
        f.cmdUpdate.PerformClick()
        waitFor(f, "Cleanup temp files: ")
        Dim sOut As String = f.txtOutput.Text
        f.Close()
        Assert.DoesNotContain("FAIL", sOut)
        Assert.Contains("NOTE: Faster list", sOut)
        Assert.Equal("new", File.ReadAllText(Path.Combine(install, "notes.txt")))
        Assert.Equal("running", File.ReadAllText(Path.Combine(install, "UpdateMgr.exe")))
        Assert.Equal("newer", File.ReadAllText(Path.Combine(install, "UpdateMgr.exe.new")))
        Assert.Equal("<p>web</p>", File.ReadAllText(Path.Combine(install, "SmartIMF", "page.htm")))
        Using zf As ZipFile = ZipFile.Read(Path.Combine(install, "UpdateBackup_1-0-0-0.zip"))
            Dim ms As New MemoryStream
            zf("notes.txt").Extract(ms)
            Assert.Equal("old", Text.Encoding.UTF8.GetString(ms.ToArray()))
        End Using

        'an update whose files cannot be copied still starts the program it closed
        waitForFile(started)
        File.Delete(started)
        Using zf As New ZipFile
            zf.AddEntry("manifest.txt", "kill=UpdTestTarget" & vbCrLf & "file=missing.txt")
            zf.Save(Path.Combine(server, "update.zip"))
        End Using
        appPath = mgrDir
        f = startMain()
        waitFor(f, "UPDATE AVAILABLE")
        appPath = install
        f.cmdUpdate.PerformClick()
        waitFor(f, "Restarting SmartIMF Manager")
        sOut = f.txtOutput.Text
        f.Close()
        Assert.Contains("FAIL: Copy files", sOut)
        Assert.DoesNotContain("Update Completed", sOut)
        waitForFile(started)
        Assert.True(File.Exists(started))
    End Sub

    Private Shared Sub waitForFile(ByVal sFile As String)
        Dim until As Date = Now.AddSeconds(20)
        Do While Not File.Exists(sFile) AndAlso Now < until
            Thread.Sleep(20)
        Loop
    End Sub

End Class
