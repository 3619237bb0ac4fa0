Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports SmartIMFManager
Imports Xunit

''' <summary>
''' The licence check's rules. Nothing here registers: registration is only tried with a wrong pair.
''' </summary>
Public Class LicenceTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-lic-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly listFile As String = Path.Combine(dir, "SmartIMFList.xml")

    Public Sub New()
        Directory.CreateDirectory(dir)
        appPath = dir & "\"
        resPath = dir & "\lang"
        resCultures.Clear()
        oSettings = defaultSettings()
        initCulture()
        rFlag = False
        digestShowLink = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        isRemote = False
        SmartIMFManager.My.MyProject.Forms.frmMain = Nothing
        Directory.Delete(dir, True)
    End Sub

    ' Runs the Manager as its Main does, with this command line; notes its message boxes, answering each,
    ' and a window still open after ten seconds.
    Private Function runManager(ByVal cmdline As String) As List(Of String)
        Dim msgs As New List(Of String)
        Dim ticks As Integer = 0
        Using pump As New Timer With {.Interval = 50}
            AddHandler pump.Tick, Sub()
                                      For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
                                          If f.GetType.Name = "MessageBoxForm" Then
                                              msgs.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                              f.DialogResult = DialogResult.OK
                                          End If
                                      Next
                                      ticks += 1
                                      If ticks = 200 Then msgs.Add("still open") : Application.Exit()
                                  End Sub
            pump.Start()
            SmartIMFManager.My.MyProject.Application.Run({cmdline})
        End Using
        ' A start that exits from its Load leaves Application.Exit's quit message queued; taken here, it
        ' cannot end the next run on this thread at once.
        Application.DoEvents()
        Return msgs
    End Function

    <Fact>
    Public Sub RemoteModeOnATrialIsRefusedAndAPathWithoutAnInstallIsNamed()
        ' A fresh start: no install folder yet. A folder without SmartIMFManager.exe is no install.
        appPath = String.Empty
        Assert.Equal({"Command line path not valid"}, runManager(dir))
        File.WriteAllText(Path.Combine(dir, "SmartIMFManager.exe"), "")
        Assert.Equal({"The trial version cannot manage a remote install."}, runManager(dir))
    End Sub

    <Fact>
    Public Sub ANewInstallStartsTheTrialAndAboutCountsItsDays()
        listXML("load")
        Assert.True(File.Exists(listFile))
        Assert.Equal("LXXT-79WT-7XRW-2PAP", getList(oReset.regKey))

        Using about As New frmAbout
            about.Show()
            Assert.Equal("SmartIMF Manager - Unregistered 30 Day Trial", about.Text)
            Assert.Contains(about.lblCount.Text, {"29", "30"})
            Assert.True(about.cmdRegister.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AWrongNameAndKeyAreRefused()
        listXML("load")
        Dim before As String = File.ReadAllText(listFile)
        Using about As New frmAbout
            about.Show()
            about.txtName.Text = "Some Name"
            about.txtKey.Text = "AAAA-BBBB-CCCC-DDDD"
            about.cmdRegister.PerformClick()
            Assert.Equal("SmartIMF Manager - Unregistered 30 Day Trial", about.Text)
        End Using
        Assert.Equal(before, File.ReadAllText(listFile))
        Assert.False(digestShowLink)
        Assert.False(File.Exists(Path.Combine(dir, "ksia.dat")))
    End Sub

    <Fact>
    Public Sub EmptyLicenceDataIsRefused()
        Using fs As New FileStream(listFile, FileMode.Create)
            Dim empty As New clsReset
            Call New XmlSerializer(GetType(clsReset)).Serialize(fs, empty)
        End Using
        listXML("load")
        Dim chk As String = getList(oReset.regKey)
        ' frmMain's start: neither the trial key nor the key of the recorded name
        Assert.NotEqual("LXXT-79WT-7XRW-2PAP", chk)
        Assert.False(genList(getList(oReset.regName)) = chk)
    End Sub

    <Fact>
    Public Sub AnInstallDateAfterTodayMeansTheClockWasTurnedBack()
        oReset.installDate = putList(Today.AddDays(2).ToString("yyyy-MM-dd"))
        Assert.True(destiny(getList(oReset.regKey)))
        oReset.installDate = putList(Today.ToString("yyyy-MM-dd"))
        Assert.False(destiny(getList(oReset.regKey)))
    End Sub

End Class
