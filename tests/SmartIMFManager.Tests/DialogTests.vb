Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports SmartIMFManager
Imports Xunit

''' <summary>
''' The dialogs that frmMain's menus open, run from its menu items as a user does: a timer answers
''' each dialog once it shows (as the user would) and every message box, noting its text.
''' </summary>
Public Class DialogTests
    Implements IDisposable

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "smartimf-dlg-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly archive As String = Path.Combine(dir, "archive")
    Private ReadOnly pickup As String = Path.Combine(dir, "pickup")
    Private ReadOnly frm As frmMain
    Private ReadOnly steps As New Dictionary(Of String, Action(Of Object))
    Private ReadOnly answers As New Queue(Of DialogResult)
    Private ReadOnly msgs As New List(Of String)
    Private ReadOnly failures As New List(Of Exception)
    Private WithEvents pump As New System.Windows.Forms.Timer With {.Interval = 50}

    Public Sub New()
        Directory.CreateDirectory(archive)
        Directory.CreateDirectory(pickup)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' As frmMain_Load: install folder (also the current folder), settings, language, licence.
        appPath = dir & "\"
        Directory.SetCurrentDirectory(dir)
        resPath = dir & "\lang"
        resCultures.Clear()
        XMLsettings("load")
        oSettings.ArchiveFolderPath = archive
        oSettings.PickupFolderPath = pickup
        XMLsettings("save")
        initCulture()
        listXML("load")
        digestShowLink = False
        rFlag = False
        encList = RFC2047Decoder.getEncodingList()
        frm = SmartIMFManager.My.MyProject.Forms.frmMain
        setUIChanges(frm)
        Dim gridHandle As IntPtr = frm.dgvSpam.Handle
        File.WriteAllText(Path.Combine(archive, "old.EML"), "From: ""Alice"" <alice@example.org>" & vbCrLf & "To: <bob@corp.local>" & vbCrLf & "Subject: Cheap watches" & vbCrLf & vbCrLf & "Buy now." & vbCrLf)
        File.WriteAllText(Path.Combine(archive, "new.EML"), "From: carol@spam.test" & vbCrLf & "To: dave@corp.local" & vbCrLf & "Subject: Hello" & vbCrLf & vbCrLf & "Hi." & vbCrLf)
        File.SetLastWriteTime(Path.Combine(archive, "old.EML"), Now.AddDays(-2))
        Click(frm.mnuRefreshList)
        pump.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        pump.Dispose()
        SmartIMFManager.My.MyProject.Forms.frmMain = Nothing
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(dir, True)
        Assert.Empty(failures)
    End Sub

    ' Plays the user's part in whichever dialog is showing.
    Private Sub pump_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles pump.Tick
        Dim shown As Form = Nothing
        For Each f As Form In Application.OpenForms
            ' Mono's own mark that the form's Load has ended and it is on screen.
            Dim onScreen As Boolean = CBool(GetType(Form).GetField("shown_raised", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
            If onScreen AndAlso (f.GetType.Name = "MessageBoxForm" OrElse steps.ContainsKey(f.GetType.Name)) Then shown = f
        Next
        If shown Is Nothing Then Return
        If shown.GetType.Name = "MessageBoxForm" Then
            msgs.Add(CStr(shown.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(shown)))
            shown.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
        Else
            ' Run from the message loop, so that the timer goes on answering the message boxes
            ' and dialogs that the step opens; a failed step closes its dialog.
            Dim act As Action(Of Object) = steps(shown.GetType.Name)
            steps.Remove(shown.GetType.Name)
            shown.BeginInvoke(Sub()
                                  Try
                                      act(shown)
                                  Catch ex As Exception
                                      failures.Add(ex)
                                      shown.Close()
                                  End Try
                              End Sub)
        End If
    End Sub

    Private Sub OnShown(Of T As Form)(ByVal act As Action(Of T))
        steps(GetType(T).Name) = Sub(f) act(DirectCast(f, T))
    End Sub

    ' Clicks a command; a command that reloads the list is waited for.
    Private Sub Click(ByVal item As ToolStripItem)
        item.PerformClick()
        Dim waited As Integer = 0
        Do Until frm.loadMsg OrElse waited > 10000
            Application.DoEvents()
            Thread.Sleep(20)
            waited += 20
        Loop
    End Sub

    ' The rules file's rules, or its lines as "field|value".
    Private Function Rules(Optional ByVal table As String = "tblRules") As String()
        Using ds As New dsWhitelistRules
            ds.ReadXml(Path.Combine(dir, "WhitelistRules.xml"), XmlReadMode.IgnoreSchema)
            Return (From r As DataRow In ds.Tables(table).Rows Select CStr(If(table = "tblRules", r("r_Name"), r("l_Field") & "|" & r("l_SearchValue")))).ToArray
        End Using
    End Function

    Private Sub WriteRules(ByVal file As String, ParamArray names() As String)
        Using ds As New dsWhitelistRules
            For Each name As String In names
                ds.tblRules.Rows.Add(Nothing, name, True)
            Next
            ds.WriteXml(Path.Combine(dir, file), XmlWriteMode.WriteSchema)
        End Using
    End Sub

    ' Types into a grid's cell as the user does: the click ends the open edit and moves to the cell (row -1:
    ' the new row), and the keys begin an edit and replace what the cell's editor has selected.
    Private Shared Sub TypeInto(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As DataGridViewColumn, ByVal text As String)
        grid.EndEdit()
        grid.CurrentCell = grid.Rows(If(row < 0, grid.NewRowIndex, row)).Cells(column.Index)
        grid.BeginEdit(True)
        CObj(grid.EditingControl).SelectedText = text
    End Sub

    Private Function Settings() As String
        Return File.ReadAllText(Path.Combine(dir, settingsXML))
    End Function

    <Fact>
    Public Sub OptionsOkSavesTheSettingsAndRefreshesTheList()
        Dim cultures As New List(Of String)
        OnShown(Of frmOptions)(Sub(f)
                                   cultures.AddRange(f.cboCulture.Items.Cast(Of String))
                                   oSettings.UseFastMode = "True"
                                   f.OK_Button.PerformClick()
                               End Sub)
        Click(frm.mnuOptions)
        Assert.Equal({"English (en-US)"}, cultures)
        Assert.Contains("<UseFastMode>True</UseFastMode>", Settings())
        ' The refresh reloads the list in fast mode: file names stand in for the subjects.
        Assert.Equal("new.EML", frm.dgvSpam.Rows(0).Cells("colHeaderSUBJECT").Value.ToString)
    End Sub

    <Fact>
    Public Sub OptionsCancelRestoresTheSettings()
        OnShown(Of frmOptions)(Sub(f)
                                   oSettings.ArchiveFolderPath = Path.Combine(dir, "elsewhere")
                                   f.Cancel_Button.PerformClick()
                               End Sub)
        frm.mnuOptions.PerformClick()
        Assert.Equal(archive, oSettings.ArchiveFolderPath)
        Assert.Contains(archive, Settings())
    End Sub

    <Fact>
    Public Sub TestPickupWritesTheTestMail()
        OnShown(Of frmOptions)(Sub(f)
                                   answers.Enqueue(DialogResult.Yes)
                                   f.cmdTestPickup.PerformClick()
                                   f.Cancel_Button.PerformClick()
                               End Sub)
        frm.mnuOptions.PerformClick()
        Dim mail As String = Directory.GetFiles(pickup, "smartIMF*.eml").Single()
        Assert.Contains("Pickup Folder Test: Success", File.ReadAllText(mail))
    End Sub

    <Fact>
    Public Sub FilterShowAllAndApplyLastFilterAfterARestart()
        OnShown(Of frmFilter)(Sub(f)
                                  f.rbFilterFROM.Checked = True
                                  f.txtFilter.Text = "Carol"
                                  f.OK_Button.PerformClick()
                              End Sub)
        frm.mnuFilter.PerformClick()
        Assert.Equal(1, frm.dgvSpam.Rows.Count)
        Assert.Contains("<LastViewFilter>HeaderFROM like '*carol*'</LastViewFilter>", Settings())

        frm.mnuShowAll.PerformClick()
        Assert.Equal(2, frm.dgvSpam.Rows.Count)

        XMLsettings("load")
        Click(frm.mnuRefreshList)
        Assert.True(frm.mnuApplyLastFilter.Enabled)
        frm.mnuApplyLastFilter.PerformClick()
        Assert.Equal("carol@spam.test", frm.dgvSpam.Rows(0).Cells("colHeaderFROM").Value.ToString)
        Assert.Equal(1, frm.dgvSpam.Rows.Count)
    End Sub

    <Fact>
    Public Sub FilterRefusesAnEmptyFromValue()
        OnShown(Of frmFilter)(Sub(f)
                                  f.rbFilterFROM.Checked = True
                                  f.OK_Button.PerformClick()
                                  Assert.True(f.Visible)
                                  f.Cancel_Button.PerformClick()
                              End Sub)
        frm.mnuFilter.PerformClick()
        Assert.Contains(getString("0247"), msgs)
        Assert.Equal(2, frm.dgvSpam.Rows.Count)
        Assert.Contains("<LastViewFilter />", Settings())
    End Sub

    <Fact>
    Public Sub FilterShowAllReplacesADirectoryOnlyFilterWhileThatOptionIsOff()
        oSettings.LastViewFilter = "ADAddress=1"
        Click(frm.mnuRefreshList)
        frm.mnuApplyLastFilter.PerformClick()
        OnShown(Of frmFilter)(Sub(f) f.OK_Button.PerformClick())
        frm.mnuFilter.PerformClick()
        Assert.Equal(2, frm.dgvSpam.Rows.Count)
        Assert.Contains("<LastViewFilter />", Settings())
    End Sub

    <Fact>
    Public Sub WhitelistEditorAddsEditsAndDeletesRulesAndLines()
        Using ds As New dsWhitelistRules
            ds.tblRuleLines.Rows.Add(Nothing, ds.tblRules.Rows.Add(Nothing, "Alice", True)("r_ID"), "From:", "alice@", True)
            ds.tblRules.Rows.Add(Nothing, "Bob", True)
            ds.WriteXml(Path.Combine(dir, "WhitelistRules.xml"), XmlWriteMode.WriteSchema)
        End Using
        Dim fields As Integer
        Dim lineShown As Object = Nothing
        OnShown(Of frmWhiteList)(Sub(f)
                                     ' Typed into the grids' new rows; Enter on the last row ends the edit.
                                     TypeInto(f.dgvRules, -1, f.colName, "Friends")
                                     f.dgvRules.EndEdit()
                                     TypeInto(f.dgvRuleLines, -1, f.colSearchValue, "carol@spam\.test")
                                     TypeInto(f.dgvRuleLines, 0, f.colField, "From:")
                                     TypeInto(f.dgvRuleLines, -1, f.colField, "Subject:")
                                     TypeInto(f.dgvRuleLines, 1, f.colSearchValue, "invoice")
                                     f.dgvRuleLines.EndEdit()
                                     f.OK_Button.PerformClick()
                                 End Sub)
        frm.mnuWhitelistRules.PerformClick()
        Assert.Equal({"Alice", "Bob", "Friends"}, Rules())
        Assert.Equal({"From:|alice@", "From:|carol@spam\.test", "Subject:|invoice"}, Rules("tblRuleLines"))
        Assert.True(File.Exists(Path.Combine(dir, "BACKUP-WhitelistRules.xml")))

        OnShown(Of frmWhiteList)(Sub(f)
                                     fields = f.DsWhitelistRules.tblHeaderFields.Count
                                     f.TblRulesBS.Position = 2
                                     lineShown = f.dgvRuleLines.Rows(0).Cells(f.colSearchValue.Index).Value
                                     f.DsWhitelistRules.tblRules.Rows(2)("r_Name") = "Friends 2"
                                     f.DsWhitelistRules.tblRuleLines.Rows(2).Delete()
                                     f.OK_Button.PerformClick()
                                 End Sub)
        frm.tsbWhitelistRules.PerformClick()
        ' The header field list is seeded once, not again on each opening.
        Assert.Equal(13, fields)
        ' The lines grid shows the selected rule's lines, as read from the file.
        Assert.Equal("carol@spam\.test", lineShown)
        Assert.Equal({"Alice", "Bob", "Friends 2"}, Rules())
        Assert.Equal({"From:|alice@", "From:|carol@spam\.test"}, Rules("tblRuleLines"))
    End Sub

    <Fact>
    Public Sub WhitelistEditorRefusesADuplicateRuleNameUntilItIsMended()
        WriteRules("WhitelistRules.xml", "Alice")
        Dim shown As String = Nothing
        Dim rowLeft As Boolean = True
        OnShown(Of frmWhiteList)(Sub(f)
                                     TypeInto(f.dgvRules, -1, f.colName, "Alice")
                                     f.dgvRules.EndEdit()
                                     shown = f.dgvRules.CurrentRow.ErrorText
                                     ' The refused row is not left; its name is mended there.
                                     f.dgvRules.CurrentCell = f.dgvRules.Rows(0).Cells(f.colName.Index)
                                     rowLeft = f.dgvRules.CurrentRow.Index = 0
                                     TypeInto(f.dgvRules, 1, f.colName, "Bob")
                                     f.dgvRules.EndEdit()
                                     f.OK_Button.PerformClick()
                                 End Sub)
        frm.mnuWhitelistRules.PerformClick()
        Assert.Equal(getString("0165"), shown)
        Assert.False(rowLeft)
        Assert.Equal({"Alice", "Bob"}, Rules())
    End Sub

    <Fact>
    Public Sub AddToWhitelistRefusesARuleWithoutAName()
        frm.dgvSpam.CurrentCell = frm.dgvSpam.Rows(1).Cells(1)
        OnShown(Of frmWhitelistAdd)(Sub(f)
                                        f.txtRuleName.Text = " "
                                        f.OK_Button.PerformClick()
                                        Assert.True(f.Visible)
                                        f.Cancel_Button.PerformClick()
                                    End Sub)
        frm.mnxWhitelist.PerformClick()
        Assert.Equal({getString("0252")}, msgs)
        Assert.Empty(Rules())
    End Sub

    <Fact>
    Public Sub AnUnreadableRulesFileIsRestoredFromItsBackup()
        WriteRules("BACKUP-WhitelistRules.xml", "Saved")
        File.WriteAllText(Path.Combine(dir, "WhitelistRules.xml"), "not xml")
        Dim shown As String = ""
        answers.Enqueue(DialogResult.Yes)
        OnShown(Of frmWhiteList)(Sub(f)
                                     shown = CStr(f.DsWhitelistRules.tblRules.Rows(0)("r_Name"))
                                     f.Cancel_Button.PerformClick()
                                 End Sub)
        frm.mnuWhitelistRules.PerformClick()
        Assert.Equal(getString("0243"), msgs(0))
        Assert.Equal("Saved", shown)
        Assert.Equal({"Saved"}, Rules())
        Assert.Equal("not xml", File.ReadAllText(Path.Combine(dir, "BAD-WhitelistRules.xml")))
    End Sub

    <Fact>
    Public Sub ARulesFileBrokenPartwayIsRestoredFromItsBackupAlone()
        WriteRules("BACKUP-WhitelistRules.xml", "Saved", "Other")
        ' The file breaks off in its second rule, after the first is read.
        Dim saved As String = File.ReadAllText(Path.Combine(dir, "BACKUP-WhitelistRules.xml"))
        File.WriteAllText(Path.Combine(dir, "WhitelistRules.xml"), saved.Remove(saved.IndexOf("<r_Name>Other")))
        Dim shown As String() = Nothing
        answers.Enqueue(DialogResult.Yes)
        OnShown(Of frmWhiteList)(Sub(f)
                                     shown = (From r As DataRow In f.DsWhitelistRules.tblRules.Rows Select CStr(r("r_Name"))).ToArray
                                     f.Cancel_Button.PerformClick()
                                 End Sub)
        frm.mnuWhitelistRules.PerformClick()
        Assert.Equal({"Saved", "Other"}, shown)
        Assert.Equal({"Saved", "Other"}, Rules())
    End Sub

    <Fact>
    Public Sub AddToWhitelistSavesTheCheckedLinesAndOpensTheEditor()
        Dim values As New List(Of String)
        Dim editorRules As New List(Of String)
        frm.dgvSpam.CurrentCell = frm.dgvSpam.Rows(1).Cells(1)
        OnShown(Of frmWhitelistAdd)(Sub(f)
                                        values.AddRange(From r As DataGridViewRow In f.dgvFields.Rows Select CStr(r.Cells("Value").Value))
                                        f.dgvFields.Rows(3).Cells("Use").Value = True
                                        f.txtRuleName.Text = "Alice"
                                        f.cbxOpenWhitelist.Checked = True
                                        f.OK_Button.PerformClick()
                                    End Sub)
        OnShown(Of frmWhiteList)(Sub(f)
                                     editorRules.AddRange(From r As DataRow In f.DsWhitelistRules.tblRules.Rows Select CStr(r("r_Name")))
                                     f.OK_Button.PerformClick()
                                 End Sub)
        frm.mnxWhitelist.PerformClick()
        Assert.Equal({"Alice <alice@example.org>", "bob@corp.local", "", "Cheap watches"}, values.Take(4))
        Assert.Equal({"Alice"}, editorRules)
        Assert.Equal({"From:|Alice <alice@example.org>", "Subject:|Cheap watches"}, Rules("tblRuleLines"))
        Assert.True(File.Exists(Path.Combine(dir, "BACKUP-WhitelistRules.xml")))
    End Sub

    <Fact>
    Public Sub AddToWhitelistRestoresAndBacksUpInTheInstallFolder()
        WriteRules("BACKUP-WhitelistRules.xml", "Saved")
        File.WriteAllText(Path.Combine(dir, "WhitelistRules.xml"), "not xml")
        ' The current folder is not the install folder.
        Directory.SetCurrentDirectory(pickup)
        frm.dgvSpam.CurrentCell = frm.dgvSpam.Rows(1).Cells(1)
        answers.Enqueue(DialogResult.Yes)
        OnShown(Of frmWhitelistAdd)(Sub(f)
                                        f.txtRuleName.Text = "Alice"
                                        f.OK_Button.PerformClick()
                                        ' A save that failed leaves the dialog open.
                                        If f.Visible Then f.Cancel_Button.PerformClick()
                                    End Sub)
        frm.mnxWhitelist.PerformClick()
        Assert.Equal({"Saved", "Alice"}, Rules())
        Assert.Empty(Directory.GetFiles(pickup))
    End Sub

    <Fact>
    Public Sub AddToWhitelistRefusesADuplicateRuleName()
        WriteRules("WhitelistRules.xml", "Alice")
        frm.dgvSpam.CurrentCell = frm.dgvSpam.Rows(1).Cells(1)
        OnShown(Of frmWhitelistAdd)(Sub(f)
                                        f.txtRuleName.Text = "Alice"
                                        f.OK_Button.PerformClick()
                                        Assert.True(f.Visible)
                                        f.Cancel_Button.PerformClick()
                                    End Sub)
        frm.mnxWhitelist.PerformClick()
        Assert.Equal({getString("0165")}, msgs)
        Assert.Equal({"Alice"}, Rules())
        Assert.Empty(Rules("tblRuleLines"))
    End Sub

    <Fact>
    Public Sub ImportWhitelistFromACsvFileCountsTheSenders()
        Dim csv As String = Path.Combine(dir, "senders.csv")
        File.WriteAllText(csv, "a@x.test" & vbCrLf & vbCrLf & "b@y.test" & vbCrLf)
        ' The dialog opens on the desktop (here the test folder, through Mono's XDG variable); the
        ' file name is typed into its name box and Open pressed.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", dir)
        steps("DialogForm") = Sub(f)
                                  Dim ctl As Control() = Controls(DirectCast(f, Control)).ToArray
                                  ctl.Where(Function(c) c.GetType Is GetType(ComboBox))(1).Text = "senders.csv"
                                  ctl.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                              End Sub
        frm.mnuWhitelistRulesImportCSV.PerformClick()
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        Assert.StartsWith("2/2 ", msgs.Single())
        Assert.Equal({"FROM: a@x.test", "FROM: b@y.test"}, Rules())
    End Sub

    Private Shared Iterator Function Controls(ByVal c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each grand As Control In Controls(child)
                Yield grand
            Next
        Next
    End Function

    <Fact>
    Public Sub ImportWhitelistFromTheIMFCompanionKeyOnlyWhenItHoldsValues()
        Const keyName As String = "Software\VB and VBA Program Settings\IMFcompanion\Tolerate"
        Assert.False(frm.mnuWhitelistRulesImportIMFCompanion.Enabled)
        Try
            ' Closed at once: Mono's registry writes a key still open when the test domain ends.
            Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(keyName)
                key.SetValue("c@z.test", "1")
            End Using
            Click(frm.mnuRefreshList)
            Assert.True(frm.mnuWhitelistRulesImportIMFCompanion.Enabled)
            frm.mnuWhitelistRulesImportIMFCompanion.PerformClick()
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\IMFcompanion")
        End Try
        Assert.StartsWith("1/1 ", msgs(1))
        Assert.Equal({"FROM: c@z.test"}, Rules())
    End Sub

    <Fact>
    Public Sub SpamDigestSavesTheSettingsWithABackup()
        Dim adRows As Integer = -1
        OnShown(Of frmDigest)(Sub(f)
                                  adRows = f.dgvADList.Rows.Count
                                  f.chkDigestEnabled.Checked = True
                                  f.txtGlobalEmail.Text = "Digest@corp.local"
                                  f.chkEnableNotify.Checked = True
                                  f.chkMON.Checked = True
                                  f.clbMON.SetItemChecked(f.clbMON.Items.IndexOf("0800"), True)
                                  f.OK_Button.PerformClick()
                              End Sub)
        frm.mnuSpamDigest.PerformClick()
        ' No directory here: its list stays empty and the form still saves.
        Assert.Equal(0, adRows)
        Dim saved As String = File.ReadAllText(Path.Combine(dir, "SpamDigest.xml"))
        Assert.Contains("<g_GlobalEmail>digest@corp.local</g_GlobalEmail>", saved)
        Assert.Contains("<n_MONhours>0800|</n_MONhours>", saved)
        Assert.True(File.Exists(Path.Combine(dir, "BACKUP-SpamDigest.xml")))
    End Sub

    ' A SpamDigest.xml that cannot be read, beside a good backup of it.
    Private Sub WriteUnreadableDigestWithBackup()
        Using ds As New dsSpamDigest
            ds.tblGlobal.Rows.Add("saved@corp.local", False, False, "false", "None", False, True, False, False)
            ds.WriteXml(Path.Combine(dir, "BACKUP-SpamDigest.xml"), XmlWriteMode.WriteSchema)
        End Using
        File.WriteAllText(Path.Combine(dir, "SpamDigest.xml"), "not xml")
    End Sub

    <Fact>
    Public Sub AnUnreadableSpamDigestIsRestoredFromItsBackup()
        WriteUnreadableDigestWithBackup()
        Dim shown As String = ""
        answers.Enqueue(DialogResult.Yes)
        OnShown(Of frmDigest)(Sub(f)
                                  shown = f.txtGlobalEmail.Text
                                  f.Cancel_Button.PerformClick()
                              End Sub)
        frm.mnuSpamDigest.PerformClick()
        Assert.Equal("saved@corp.local", shown)
        Assert.Contains("saved@corp.local", File.ReadAllText(Path.Combine(dir, "SpamDigest.xml")))
        Assert.Equal("not xml", File.ReadAllText(Path.Combine(dir, "BAD-SpamDigest.xml")))
    End Sub

    <Fact>
    Public Sub AnUnreadableSpamDigestIsStartedAnewWhenItsBackupIsDeclined()
        WriteUnreadableDigestWithBackup()
        answers.Enqueue(DialogResult.No)
        OnShown(Of frmDigest)(Sub(f) f.Cancel_Button.PerformClick())
        frm.mnuSpamDigest.PerformClick()
        Using ds As New dsSpamDigest
            ds.ReadXml(Path.Combine(dir, "SpamDigest.xml"), XmlReadMode.IgnoreSchema)
            Assert.Equal(0, ds.tblGlobal.Count)
        End Using
        Assert.Equal("not xml", File.ReadAllText(Path.Combine(dir, "BAD-SpamDigest.xml")))
        Assert.Contains("saved@corp.local", File.ReadAllText(Path.Combine(dir, "BAD-BACKUP-SpamDigest.xml")))
    End Sub

    <Fact>
    Public Sub StatusCheckShowsTheDayStatistics()
        Dim stats As New clsStats
        stats.reset()
        stats.totalReleased = 4
        stats.matchList.Add("Released new.EML")
        Using fs As New FileStream(Path.Combine(dir, stats.fileName), FileMode.Create)
            Dim xs As New Xml.Serialization.XmlSerializer(GetType(clsStats))
            xs.Serialize(fs, stats)
        End Using
        Dim text As String = ""
        OnShown(Of frmStatus)(Sub(f)
                                  text = f.txtStats.Text
                                  f.OK_Button.PerformClick()
                              End Sub)
        frm.mnuStatusCheck.PerformClick()
        Assert.Contains("Messages released: 4", text)
        Assert.Contains("Released new.EML", text)
        ' Month and day are zero-padded, so no two dates of a year share a file.
        Assert.Equal("SmartIMF Report " & stats.statDate.ToString("yyyyMMdd") & ".xml", stats.fileName)
    End Sub

    <Fact>
    Public Sub AboutShowsTheTrialDaysOpensCreditsAndRefusesAWrongKey()
        Dim days As String = "", credits As String = ""
        OnShown(Of frmCredits)(Sub(f)
                                   credits = f.rtbCredits.Text
                                   f.cmdClose.PerformClick()
                               End Sub)
        OnShown(Of frmAbout)(Sub(f)
                                 days = f.lblCount.Text
                                 f.cmdTrans.PerformClick()
                                 f.txtName.Text = "Tester"
                                 f.txtKey.Text = "AAAA-BBBB-CCCC-DDDD"
                                 f.cmdRegister.PerformClick()
                                 Assert.True(f.txtKey.Visible)
                                 f.cmdOK.PerformClick()
                             End Sub)
        frm.mnuAbout.PerformClick()
        Assert.Equal("29", days)
        Assert.Contains("Russian", credits)
        Assert.False(digestShowLink)
        listXML("load")
        Assert.Equal("Unregistered 30 Day Trial", getList(oReset.regName))
    End Sub

    <Fact>
    Public Sub AfterTheTrialTheAboutCountdownUnlocksOK()
        oReset.installDate = putList(Today.AddDays(-31).ToString("yyyy-MM-dd"))
        rFlag = True
        Dim lockedAtFirst As Boolean
        OnShown(Of frmAbout)(Sub(f)
                                 lockedAtFirst = Not f.cmdOK.Enabled
                                 Dim waited As Integer = 0
                                 Do Until f.cmdOK.Enabled OrElse waited > 10000
                                     Application.DoEvents()
                                     Thread.Sleep(20)
                                     waited += 20
                                 Loop
                                 f.cmdOK.PerformClick()
                             End Sub)
        Assert.Equal(DialogResult.OK, SmartIMFManager.My.MyProject.Forms.frmAbout.ShowDialog(frm))
        Assert.True(lockedAtFirst)
        Assert.False(rFlag)
    End Sub

    <Fact>
    Public Sub CheckForUpdatesStaysOffForATrialAndANewUpdateMgrIsSwappedIn()
        File.WriteAllText(Path.Combine(dir, "UpdateMgr.exe"), "")
        Click(frm.mnuRefreshList)
        Assert.False(frm.mnuCheckForUpdates.Enabled)

        ' An UpdateMgr that an update left beside the running one takes its place at the next start
        File.WriteAllText(Path.Combine(dir, "UpdateMgr.exe.new"), "newer")
        replaceUpdateMgr()
        Assert.Equal("newer", File.ReadAllText(Path.Combine(dir, "UpdateMgr.exe")))
        Assert.False(File.Exists(Path.Combine(dir, "UpdateMgr.exe.new")))
    End Sub

End Class
