' Starts the main window and prepares the archive and pickup folders before any data is loaded.
' frmMain_Load finds the application folder, either from an optional command-line folder path or
' from the executable's own folder, then loads settings, language and the stored registration
' value, and ends by calling init. init turns the stored folder paths into working paths, checks
' them, and only then enables the service, menus and data load. isRemote decides whether network
' paths are kept as they are, and badPath and regBail let FormClosing skip saving when startup was
' abandoned. Option Compare Text makes every string = and <> comparison here ignore case.
Option Compare Text

Imports Microsoft.Win32
Imports System.IO
Imports System.DirectoryServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the full path of the first selected grid cell's value inside the resolved archive
    ''' folder, so an archive of D:\Arch and a cell of a.eml give D:\Arch\a.eml. It does this only
    ''' while loadMsg is True and returns an empty string otherwise; init resets loadMsg to False.
    ''' </summary>
    Public ReadOnly Property selectedFile() As String
        Get
            If loadMsg Then
                Return localPaths.ArchiveFolderPath & "\" & dgvSpam.SelectedCells(0).Value.ToString
            Else
                Return ""
            End If
        End Get
    End Property

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.AppStarting
            Dim cmdline As String = ""
            If My.Application.CommandLineArgs.Count > 0 Then
                cmdline = My.Application.CommandLineArgs(0).Trim
            End If
            ' A trailing backslash is stripped first so the check and the appended
            ' \SmartIMFManager.exe do not double it: \\srv\app\ becomes \\srv\app and is tested as
            ' \\srv\app\SmartIMFManager.exe.
            If cmdline.Length > 0 Then
                If cmdline.EndsWith("\") Then
                    cmdline = cmdline.Substring(0, cmdline.Length - 1)
                End If
                If checkPath(cmdline) Then
                    ' The folder is accepted only if the executable exists there; appPath then
                    ' gets its trailing backslash back, and isRemote marks the run as started
                    ' against another folder.
                    If File.Exists(cmdline & "\SmartIMFManager.exe") Then
                        appPath = cmdline
                        If Not appPath.EndsWith("\") Then
                            appPath = appPath & "\"
                        End If
                        isRemote = True
                    Else
                        ' badPath makes FormClosing, which Application.Exit raises, skip saving
                        ' settings; Exit Sub is still needed because Application.Exit does not
                        ' stop this method.
                        badPath = True
                        MsgBox("Command line path not valid", MsgBoxStyle.Critical)
                        Application.Exit()
                        Exit Sub
                    End If
                Else
                    badPath = True
                    MsgBox("Command line path not valid", MsgBoxStyle.Critical)
                    Application.Exit()
                    Exit Sub
                End If
            Else
                appPath = My.Application.Info.DirectoryPath & "\"
            End If
            ' The working directory is set to appPath before settings load, so relative names such
            ' as the help file SmartIMF.chm resolve there.
            IO.Directory.SetCurrentDirectory(appPath)
            ' Language resources come from the running executable's folder, not appPath, so a
            ' remote start still uses the local copy's lang folder.
            resPath = My.Application.Info.DirectoryPath & "\lang"
            XMLsettings("load")
            'case sensitive culture for non-translated strings
            initCulture()
            If disCulture.Length > 0 Then
                setUIChanges(Me)
            End If
            listXML("load")
            Dim chk As String = getList(oReset.regKey)
            ' The stored key is compared with a fixed value, ignoring case because of Option
            ' Compare Text. A remote start is refused with that value. When more than 30 days have
            ' passed since the stored install date, for example on day 31, rFlag is set and
            ' frmAbout is shown, and an Abort result ends the program.
            If chk = "LXXT-79WT-7XRW-2PAP" Then
                If isRemote Then
                    MsgBox(getString("0156"), MsgBoxStyle.Critical, "SmartIMF Error")
                    regBail = True
                    Application.Exit()
                End If
                ' Date.Parse throws on an unreadable stored date; the outer Catch then shows the
                ' exception text.
                Dim checkDate As Date = Date.Parse(getList(oReset.installDate))
                If Now.AddDays(0) > checkDate.AddDays(30) Then
                    rFlag = True
                    If frmAbout.ShowDialog(Me) = Windows.Forms.DialogResult.Abort Then
                        regBail = True
                        Application.Exit()
                        Exit Sub
                    End If
                End If
                digestShowLink = False
                setFullView(digestShowLink)
            ElseIf genList(getList(oReset.regName)) = chk Then
                digestShowLink = True
                setFullView(digestShowLink)
            Else
                MsgBox(getString("0036") & vbNewLine & getString("0254"), MsgBoxStyle.Critical, "SmartIMF Error")
                regBail = True
                digestShowLink = False
                setFullView(digestShowLink)
                Application.Exit()
            End If
            setFonts()
            ' Exceptions from destiny are swallowed so that they cannot stop the rest of startup.
            Try
                If destiny(chk) Then
                    regBail = True
                    Application.Exit()
                End If
            Catch ex As Exception
            End Try
            SmartIMFHelp.HelpNamespace = "SmartIMF.chm"
            displaySync("startUp")
            ' oePath becomes the first existing of the two mail program paths under Program Files,
            ' or an empty string if neither exists.
            Dim programFilesPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            oePath = Path.Combine(programFilesPath, "Outlook Express\msimn.exe")
            If Not File.Exists(oePath) Then
                oePath = Path.Combine(programFilesPath, "Windows Mail\WinMail.exe")
            End If
            If Not File.Exists(oePath) Then
                oePath = ""
            End If
            'first sync clears blank rows
            importOldDigest()
            replaceUpdateMgr()
            ' When the rules file is missing, an empty one is written from the typed dataset, with
            ' its schema included so it can be read back with the same structure.
            If Not File.Exists(appPath & "WhitelistRules.xml") Then
                Using ds As New dsWhitelistRules
                    ds.WriteXml(appPath & "WhitelistRules.xml", XmlWriteMode.WriteSchema)
                End Using
            End If
            setIMFkey()
            encList = RFC2047Decoder.getEncodingList()
            init()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resolves the archive and pickup folders from oSettings into localPaths, then either stops
    ''' with a status message or finishes setting up the window. It runs again from showOptions
    ''' after the options change.
    ''' </summary>
    Private Sub init()
        Me.Cursor = Cursors.AppStarting
        loadMsg = False
        statusMsg("clearall")
        localPaths.ArchiveFolderPath = oSettings.ArchiveFolderPath
        Dim archCheck As String = localPaths.ArchiveFolderPath
        ' For a non-empty archive path, the trailing backslash is removed and then one of two
        ' cases applies. A UNC path is converted to a local path only on a local run where the
        ' path is reachable. A mapped drive is converted to its network path, which is kept on a
        ' remote run and otherwise converted to a local path.
        If archCheck.Length > 0 Then
            If archCheck.EndsWith("\") Then
                archCheck = archCheck.Substring(0, archCheck.Length - 1)
            End If
            If archCheck.Substring(0, 2) = "\\" Then
                If Not isRemote Then
                    If checkPath(archCheck) Then
                        localPaths.ArchiveFolderPath = getLocalPathFromUNC(archCheck)
                    End If
                End If
            ElseIf IsDriveMapped(archCheck) Then
                If checkPath(archCheck) Then
                    archCheck = CallAPI_WNetGetConnection(archCheck)
                    If isRemote Then
                        localPaths.ArchiveFolderPath = archCheck
                    Else
                        localPaths.ArchiveFolderPath = getLocalPathFromUNC(archCheck)
                    End If
                End If
            End If
        End If
        ' The pickup path follows the same conversion rules as the archive path.
        localPaths.PickupFolderPath = oSettings.PickupFolderPath
        Dim pickCheck As String = localPaths.PickupFolderPath
        If pickCheck.Length > 0 Then
            If pickCheck.EndsWith("\") Then
                pickCheck = pickCheck.Substring(0, pickCheck.Length - 1)
            End If
            If pickCheck.Substring(0, 2) = "\\" Then
                If Not isRemote Then
                    If checkPath(pickCheck) Then
                        localPaths.PickupFolderPath = getLocalPathFromUNC(pickCheck)
                    End If
                End If
            ElseIf IsDriveMapped(pickCheck) Then
                If checkPath(pickCheck) Then
                    pickCheck = CallAPI_WNetGetConnection(pickCheck)
                    If isRemote Then
                        localPaths.PickupFolderPath = pickCheck
                    Else
                        localPaths.PickupFolderPath = getLocalPathFromUNC(pickCheck)
                    End If
                End If
            End If
        End If
        ' Both paths are checked after conversion. The archive is tested first, so if both fail
        ' only the archive message appears, and displaySync("badPaths") runs before returning
        ' without starting the service or loading data.
        Dim ARVALID As Boolean = checkPath(localPaths.ArchiveFolderPath)
        Dim PKUPVALID As Boolean = checkPath(localPaths.PickupFolderPath)
        If localPaths.ArchiveFolderPath = "" OrElse ARVALID = False Then
            If localPaths.ArchiveFolderPath = "" Then
                statusMsg("custom", , , , getString("0130"), "show")
            Else
                statusMsg("custom", , , , getString("0019") & " (" & localPaths.ArchiveFolderPath & ") " & getString("0136"), "show")
            End If
            displaySync("badPaths")
            Exit Sub
        End If
        If localPaths.PickupFolderPath = "" OrElse PKUPVALID = False Then
            If localPaths.PickupFolderPath = "" Then
                statusMsg("custom", , , , "No Pickup folder selected in Tools|Options", "show")
            Else
                statusMsg("custom", , , , getString("0148") & " (" & localPaths.PickupFolderPath & ") " & getString("0136"), "show")
            End If
            displaySync("badPaths")
            Exit Sub
        End If
        ' The paths file is written only on a local run.
        If Not isRemote Then
            writePathsASPfile()
        End If
        Try
            ' Pending sia.dat and ksia.dat files are copied into the pickup folder as .eml files,
            ' overwriting any existing ones, and then deleted. Errors are ignored, so a locked
            ' file does not block startup.
            If File.Exists(appPath & "sia.dat") Then
                File.Copy(appPath & "sia.dat", localPaths.PickupFolderPath & "\sia.eml", True)
                File.Delete(appPath & "sia.dat")
            End If
            If File.Exists(appPath & "ksia.dat") Then
                File.Copy(appPath & "ksia.dat", localPaths.PickupFolderPath & "\ksia.eml", True)
                File.Delete(appPath & "ksia.dat")
            End If
        Catch ex As Exception
        End Try
        If IMFCinstalled() Then
            displaySync("hasIMFC")
        Else
            displaySync("noIMFC")
        End If
        ' A missing or empty last view filter both select noLastFilter.
        If oSettings.LastViewFilter IsNot Nothing Then
            If oSettings.LastViewFilter.Length > 0 Then
                displaySync("hasLastFilter")
            Else
                displaySync("noLastFilter")
            End If
        Else
            displaySync("noLastFilter")
        End If
        If localPaths.ArchiveFolderPath <> "" Then
            Me.Text = "SmartIMF Manager - " & localPaths.ArchiveFolderPath
        Else
            Me.Text = "SmartIMF Manager"
        End If
        ' The update menu, the service display, the service timer and the data load come last,
        ' once both folders are known to be valid.
        setUpdateMenu()
        Call manageService("show")
        serviceTimer.Enabled = True
        loadDS()
    End Sub

    ''' <summary>
    ''' A close after an abandoned startup skips saving. While menuMain is disabled the close is
    ''' cancelled. The timer is stopped before the layout and settings are saved so it cannot fire
    ''' during the save.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If regBail Then
            Exit Sub
        End If
        If badPath Then
            Exit Sub
        End If
        If menuMain.Enabled Then
            Try
                serviceTimer.Enabled = False
                WindowLayout("save")
                XMLsettings("save")
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' OK and Yes reapply the language, delete DisplayCache.xml and rerun init so the paths are
    ''' resolved again. No and Ignore only reapply the language. Yes and Ignore also call
    ''' manageService("spin") when the service reports running.
    ''' </summary>
    Private Sub showOptions()
        Dim result As DialogResult = frmOptions.ShowDialog(Me)
        Select Case result
            Case Windows.Forms.DialogResult.Yes, Windows.Forms.DialogResult.OK
                If disCulture.Length > 0 Then
                    setUIChanges(Me)
                End If
                If File.Exists(appPath & "DisplayCache.xml") Then
                    File.Delete(appPath & "DisplayCache.xml")
                End If
                init()
                If result = Windows.Forms.DialogResult.Yes Then
                    If manageService("status") = "running" Then
                        manageService("spin")
                    End If
                End If
            Case Windows.Forms.DialogResult.Ignore, Windows.Forms.DialogResult.No
                If disCulture.Length > 0 Then
                    setUIChanges(Me)
                End If
                If result = Windows.Forms.DialogResult.Ignore Then
                    If manageService("status") = "running" Then
                        manageService("spin")
                    End If
                End If
        End Select
        setFonts()
        ' Setting the default form instance to Nothing makes the next showOptions create a fresh
        ' options form.
        frmOptions = Nothing
    End Sub

    Private Sub setUpdateMenu()
        ' The update menu is enabled only on a local run with digestShowLink set and UpdateMgr.exe
        ' present in appPath.
        If File.Exists(Path.Combine(appPath, "UpdateMgr.exe")) AndAlso Not isRemote AndAlso digestShowLink Then
            displaySync("enableUpdate")
        End If
    End Sub

    ''' <summary>
    ''' The action is lowercased before matching. For "custom", only non-empty arguments replace
    ''' label text, so statusMsg("custom", , , , "x", "show") changes just lblDisplayStatus and
    ''' shows it.
    ''' </summary>
    Private Sub statusMsg(ByVal action As String, Optional ByVal msgL As String = "", Optional ByVal msgM As String = "", Optional ByVal msgR As String = "", _
        Optional ByVal msgDisplayStatus As String = "", Optional ByVal vis As String = "")
        Select Case action.ToLower
            Case "clearall"
                txtMessage.Text = ""
                slabelLEFT.Text = ""
                sLabelMIDDLE.Text = ""
                slabelRIGHT.Text = ""
                lblDisplayStatus.Text = ""
                progBar.Value = 0
                progBar.Visible = False
            Case "clearstatus"
                slabelLEFT.Text = ""
                sLabelMIDDLE.Text = ""
                slabelRIGHT.Text = ""
                progBar.Value = 0
                progBar.Visible = False
            Case "clearmsg"
                txtMessage.Text = ""
            Case "custom"
                If msgDisplayStatus.Length > 0 Then
                    lblDisplayStatus.Text = msgDisplayStatus
                End If
                If msgL.Length > 0 Then
                    slabelLEFT.Text = msgL
                End If
                If msgM.Length > 0 Then
                    sLabelMIDDLE.Text = msgM
                End If
                If msgR.Length > 0 Then
                    slabelRIGHT.Text = msgR
                End If
        End Select
        ' An empty vis leaves visibility unchanged; "show" and "hide" match regardless of case
        ' because of Option Compare Text.
        If vis.Length > 0 Then
            Select Case vis
                Case "show"
                    lblDisplayStatus.Visible = True
                Case "hide"
                    lblDisplayStatus.Visible = False
            End Select
        End If
    End Sub

End Class
