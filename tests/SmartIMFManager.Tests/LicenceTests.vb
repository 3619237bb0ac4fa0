Imports System.IO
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
        Directory.Delete(dir, True)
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
