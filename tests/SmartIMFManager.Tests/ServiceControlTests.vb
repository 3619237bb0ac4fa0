Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports SmartIMFManager
Imports Xunit

''' <summary>
''' The Manager's side of the service control files in the install folder (status, signal, reply),
''' through frmMain's default instance as the program creates it.
''' </summary>
Public Class ServiceControlTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-svcctl-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly frm As frmMain

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The service worker reports back through the window's message queue.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        appPath = dir & "\"
        resPath = dir & "\lang"
        resCultures.Clear()
        XMLsettings("load")
        initCulture()
        frm = SmartIMFManager.My.MyProject.Forms.frmMain
        setUIChanges(frm)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SmartIMFManager.My.MyProject.Forms.frmMain = Nothing
        Directory.Delete(dir, True)
    End Sub

    Private Function CallPrivate(ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    ' The exchange as bgwServiceManager runs it for manageService.
    Private Function Signal(ByVal action As String) As String
        Dim t As Type = GetType(frmMain).GetNestedType("bgwServiceManagerStructure", BindingFlags.NonPublic)
        ' Typed ValueType, so that VB hands the fields the box itself rather than a copy.
        Dim arg As ValueType = CType(Activator.CreateInstance(t), ValueType)
        t.GetField("action").SetValue(arg, action)
        t.GetField("signalPath").SetValue(arg, appPath)
        Return CStr(CallPrivate("signalServiceBGW", arg, New BackgroundWorker, New DoWorkEventArgs(arg)))
    End Function

    <Fact>
    Public Sub ServiceButtonSignalsStartAndShowsTheReply()
        File.WriteAllText(Path.Combine(dir, "status"), "stopped|Automatic" & vbCrLf)
        CallPrivate("manageService", "show")
        Assert.True(frm.cmdService.Available)
        Assert.Equal(getString("0178"), frm.cmdService.Text)

        ' The helper's answer is there when the Manager looks for it.
        File.WriteAllText(Path.Combine(dir, "reply"), "running" & vbCrLf)
        frm.cmdService.PerformClick()
        Dim waited As Integer = 0
        Do While frm.cmdService.Text <> getString("0176") AndAlso waited < 5000
            Application.DoEvents()
            Thread.Sleep(20)
            waited += 20
        Loop
        Assert.Equal("start", File.ReadAllText(Path.Combine(dir, "signal")).Trim)
        Assert.False(File.Exists(Path.Combine(dir, "reply")))
        Assert.Equal(getString("0176"), frm.cmdService.Text)
    End Sub

    <Fact>
    Public Sub StatusLineGivesStateAndStartTypeAndALineWithoutBarKeepsTheStartType()
        Dim status As String = Path.Combine(dir, "status")
        File.WriteAllText(status, "running|Manual" & vbCrLf)
        Assert.Equal("running", CallPrivate("getSignal", "status", status))
        Assert.Equal("Manual", serviceStartType)
        File.WriteAllText(status, "stopped" & vbCrLf)
        Assert.Equal("stopped", CallPrivate("getSignal", "status", status))
        Assert.Equal("Manual", serviceStartType)
    End Sub

    <Fact>
    Public Sub WithoutStatusNoSignalIsSentAndWithoutReplyTheAnswerIsNoreply()
        Assert.Equal("nohelper", Signal("stop"))
        Assert.False(File.Exists(Path.Combine(dir, "signal")))
        File.WriteAllText(Path.Combine(dir, "status"), "running|Automatic" & vbCrLf)
        Assert.Equal("noreply", Signal("stop"))
        Assert.Equal("stop", File.ReadAllText(Path.Combine(dir, "signal")).Trim)
    End Sub

End Class
