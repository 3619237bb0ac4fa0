Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports SmartIMFManager
Imports Xunit

''' <summary>
''' The main window's jobs, run through frmMain's default instance as the program creates it, with
''' the install, archive and pickup folders made by each test.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-mgr-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly archive As String = Path.Combine(dir, "archive")
    Private ReadOnly pickup As String = Path.Combine(dir, "pickup")
    Private frm As frmMain

    Public Sub New()
        Directory.CreateDirectory(archive)
        Directory.CreateDirectory(pickup)
        ' The background list load reports back through the window's message queue.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' As frmMain_Load: install folder, settings (first run), language, then the window.
        appPath = dir & "\"
        resPath = dir & "\lang"
        resCultures.Clear()
        XMLsettings("load")
        oSettings.ArchiveFolderPath = archive
        oSettings.PickupFolderPath = pickup
        oSettings.UseCodepage = True
        initCulture()
        encList = RFC2047Decoder.getEncodingList()
        frm = SmartIMFManager.My.MyProject.Forms.frmMain
        setUIChanges(frm)
        ' The grid binds its columns once it has a window; the form itself is never shown (its Load reads
        ' the command line, which here is the test runner's).
        Dim gridHandle As IntPtr = frm.dgvSpam.Handle
        ' Three archived mails: plain, folded headers, RFC 2047 subject; oldest two days back.
        File.WriteAllText(Path.Combine(archive, "old.EML"), "From: ""Alice"" <alice@example.org>" & vbCrLf & "To: <bob@corp.local>" & vbCrLf & "Subject: Cheap watches" & vbCrLf & "X-SCL: 7" & vbCrLf & vbCrLf & "Buy now." & vbCrLf)
        File.WriteAllText(Path.Combine(archive, "folded.EML"), "From: carol@spam.test" & vbCrLf & "To: dave@corp.local" & vbCrLf & "Subject: A folded" & vbCrLf & " subject line" & vbCrLf & "X-SCL: 5" & vbCrLf & vbCrLf & "Folded body." & vbCrLf)
        File.WriteAllText(Path.Combine(archive, "coded.EML"), "From: eve@mail.test" & vbCrLf & "To: frank@corp.local" & vbCrLf & "Subject: =?utf-8?B?R3LDvMOfZSBhdXMgS8O2bG4=?=" & vbCrLf & "X-SCL: 9" & vbCrLf & vbCrLf & "Coded body." & vbCrLf)
        File.SetLastWriteTime(Path.Combine(archive, "old.EML"), Now.AddDays(-2))
        File.SetLastWriteTime(Path.Combine(archive, "folded.EML"), Now.AddMinutes(-10))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SmartIMFManager.My.MyProject.Forms.frmMain = Nothing
        Directory.Delete(dir, True)
    End Sub

    ' Clicks a menu or toolbar command and waits until the list has loaded again.
    Private Sub Click(ByVal item As ToolStripItem)
        item.PerformClick()
        Dim waited As Integer = 0
        Do Until frm.loadMsg OrElse waited > 10000
            Application.DoEvents()
            Thread.Sleep(20)
            waited += 20
        Loop
    End Sub

    Private Function CallPrivate(ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function

    Private Function Cell(ByVal row As Integer, ByVal column As String) As String
        Return frm.dgvSpam.Rows(row).Cells(column).Value.ToString
    End Function

    Private Sub SelectRow(ByVal row As Integer)
        frm.dgvSpam.ClearSelection()
        frm.dgvSpam.CurrentCell = frm.dgvSpam.Rows(row).Cells(1)
        frm.dgvSpam.Rows(row).Selected = True
    End Sub

    <Fact>
    Public Sub RefreshLoadsTheArchiveNewestFirstWithDecodedHeaders()
        Click(frm.mnuRefreshList)

        Assert.Equal(3, frm.dgvSpam.Rows.Count)
        Assert.Equal({"coded.EML", "folded.EML", "old.EML"}, Enumerable.Range(0, 3).Select(Function(i) Cell(i, "colFileName")))
        Assert.Equal("Grüße aus Köln", Cell(0, "colHeaderSUBJECT"))
        Assert.Equal("A folded subject line", Cell(1, "colHeaderSUBJECT"))
        Assert.Equal("Alice <alice@example.org>", Cell(2, "colHeaderFROM"))
        Assert.Equal("bob@corp.local", Cell(2, "colHeaderTO"))
        Assert.Equal("7", Cell(2, "colSCL"))
        Assert.Equal("3 Messages (3 shown)", frm.slabelRIGHT.Text)
        Assert.True(File.Exists(Path.Combine(dir, "DisplayCache.xml")))
    End Sub

    <Fact>
    Public Sub HeadersAfterSeveralSclLinesAreRead()
        File.WriteAllText(Path.Combine(archive, "scl.EML"), String.Concat(Enumerable.Repeat("X-SCL: 8" & vbCrLf, 5)) & "From: gina@spam.test" & vbCrLf & "To: hal@corp.local" & vbCrLf & "Subject: Late headers" & vbCrLf & vbCrLf & "Body." & vbCrLf)
        File.SetLastWriteTime(Path.Combine(archive, "scl.EML"), Now.AddMinutes(1))
        Click(frm.mnuRefreshList)
        Assert.Equal({"hal@corp.local", "gina@spam.test", "Late headers", "8"}, {Cell(0, "colHeaderTO"), Cell(0, "colHeaderFROM"), Cell(0, "colHeaderSUBJECT"), Cell(0, "colSCL")})
    End Sub

    <Fact>
    Public Sub PathsAspIsWrittenOnlyWhenTheInstallHasASmartIMFFolder()
        Click(frm.mnuRefreshList)
        Assert.Empty(Directory.GetFiles(dir, "paths.asp", SearchOption.AllDirectories))
        Directory.CreateDirectory(Path.Combine(dir, "SmartIMF"))
        Click(frm.mnuRefreshList)
        Dim asp As String = File.ReadAllText(Path.Combine(dir, "SmartIMF", "paths.asp"))
        Assert.Contains("ARCpath = """ & archive & "\""", asp)
        Assert.Contains("PUpath = """ & pickup & "\""", asp)
    End Sub

    <Fact>
    Public Sub FastModeShowsFileNamesAndAClickFillsTheHeaders()
        oSettings.UseFastMode = "True"
        Click(frm.mnuRefreshList)
        Assert.Equal("coded.EML", Cell(0, "colHeaderSUBJECT"))
        Assert.Equal("", Cell(0, "colHeaderFROM"))

        SelectRow(0)
        CallPrivate("dgvSpam_CellMouseClick", frm.dgvSpam, New DataGridViewCellMouseEventArgs(1, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
        Assert.Equal("eve@mail.test", Cell(0, "colHeaderFROM"))
        Assert.Equal("Grüße aus Köln", Cell(0, "colHeaderSUBJECT"))
        Assert.Equal("9", Cell(0, "colSCL"))
    End Sub

    <Fact>
    Public Sub SelectingARowShowsItsMessage()
        Click(frm.mnuRefreshList)
        SelectRow(1)
        Assert.Contains("Folded body.", frm.txtMessage.Text)
        Assert.Equal("folded.EML", frm.slabelLEFT.Text)
    End Sub

    <Fact>
    Public Sub ReleaseMovesTheSelectedMessageToThePickupFolder()
        Click(frm.mnuRefreshList)
        SelectRow(1)
        ' Release asks first; this is what it runs on OK.
        CallPrivate("handleRows", "release")
        Assert.True(File.Exists(Path.Combine(pickup, "folded.EML")))
        Assert.False(File.Exists(Path.Combine(archive, "folded.EML")))
        Assert.Equal(2, frm.dgvSpam.Rows.Count)
    End Sub

    <Fact>
    Public Sub DeleteAndTheDeleteKeyRemoveTheSelectedMessage()
        Click(frm.mnuRefreshList)
        SelectRow(0)
        frm.tsbDeleteSelected.PerformClick()
        Assert.False(File.Exists(Path.Combine(archive, "coded.EML")))
        Assert.Equal(2, frm.dgvSpam.Rows.Count)
        Assert.Equal("2 Messages (2 shown)", frm.slabelRIGHT.Text)

        ' The Delete key, through the grid's own key handling
        SelectRow(0)
        GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.dgvSpam, {New KeyEventArgs(Keys.Delete)})
        Assert.False(File.Exists(Path.Combine(archive, "folded.EML")))
        Assert.True(File.Exists(Path.Combine(archive, "old.EML")))
        Assert.Equal(1, frm.dgvSpam.Rows.Count)
    End Sub

    <Fact>
    Public Sub BulkDeleteKeepTodayRemovesOnlyOlderMessages()
        Click(frm.mnuRefreshList)
        Click(frm.tsbBulkDeleteAllKeepToday)
        Assert.Equal({"coded.EML", "folded.EML"}, Directory.GetFiles(archive).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Assert.Equal(2, frm.dgvSpam.Rows.Count)
    End Sub

    <Fact>
    Public Sub SearchFromSelectsTheMatchingRows()
        Click(frm.mnuRefreshList)
        frm.tsbSearchTextBox.Text = "carol"
        frm.tsbSearchFrom.PerformClick()
        Assert.Equal("1 found", frm.tslFound.Text)
        Assert.True(frm.dgvSpam.Rows(1).Selected)
        Assert.False(frm.dgvSpam.Rows(0).Selected)
    End Sub

    <Fact>
    Public Sub AMissingArchiveFolderIsReportedAndTheListToolsAreOff()
        oSettings.ArchiveFolderPath = Path.Combine(dir, "gone")
        Click(frm.mnuRefreshList)
        Assert.Contains(Path.Combine(dir, "gone"), frm.lblDisplayStatus.Text)
        Assert.False(frm.tsbReleaseSelected.Enabled)
        Assert.False(frm.mnuEdit.Enabled)
        Assert.Equal(0, frm.dgvSpam.Rows.Count)
    End Sub

    <Fact>
    Public Sub ClosingKeepsTheWindowLayoutForTheNextStart()
        frm.Size = New Drawing.Size(640, 480)
        frm.Location = New Drawing.Point(30, 40)
        CallPrivate("frmMain_FormClosing", frm, New FormClosingEventArgs(CloseReason.UserClosing, False))

        frm.Size = New Drawing.Size(900, 700)
        XMLsettings("load")
        CallPrivate("displaySync", "startUp")
        Assert.Equal(New Drawing.Size(640, 480), frm.Size)
        Assert.Equal(New Drawing.Point(30, 40), frm.Location)
    End Sub

End Class
