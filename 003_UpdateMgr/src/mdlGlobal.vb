Imports System.IO
Imports System.Xml.Serialization
Imports System.Diagnostics
Imports System.ServiceProcess
Imports Ionic.Zip

Module mdlGlobal

    'Application Path used by all modules and functions
    Public appPath As String = String.Empty
    Public editMode As Boolean = False
    Public oSettings As New clsSettings

    Private Const settingsFileName As String = "UpdateSettings.xml"

    'Installed version as "major-minor-build-revision", names the safety zip
    Public sOldVersion As String = String.Empty

    'Update manifest contents, filled by loadManifest
    Public man_killProcess As New List(Of String)
    Public man_stopServices As New List(Of String)
    Public man_startServices As New List(Of String)
    Public man_releaseNote As New List(Of String)
    Private man_copyFiles As New List(Of String)
    Private man_webFiles As New List(Of String)
    Private updateFolder As String = String.Empty

    Private Const manifestFileName As String = "manifest.txt"
    'UpdateMgr cannot overwrite itself while running: a new copy is left beside it for the Manager to swap in
    Private Const selfFileName As String = "UpdateMgr.exe"
    Private Const selfNewSuffix As String = ".new"
    'Web files of the update sit in this folder of the zip and go into the install's web folder
    Private Const webZipFolder As String = "web"
    Private Const webInstallFolder As String = "SmartIMF"

    Public Structure versionStruc
        Public major As Integer
        Public minor As Integer
        Public build As Integer
        Public revision As Integer
    End Structure

    '=============================================================================
    'Loads or saves the update settings; a missing or damaged file leaves empty settings
    '=============================================================================
    Public Sub XMLSettings(ByVal sAction As String)
        Dim sFile As String = Path.Combine(appPath, settingsFileName)
        Dim xs As New XmlSerializer(GetType(clsSettings))

        Select Case sAction
            Case "load"
                Try
                    Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read)
                        oSettings = CType(xs.Deserialize(fs), clsSettings)
                    End Using
                Catch ex As Exception
                    oSettings = New clsSettings
                End Try
            Case "save"
                Using fs As New FileStream(sFile, FileMode.Create, FileAccess.Write)
                    xs.Serialize(fs, oSettings)
                End Using
        End Select
    End Sub

    Public Function IsFontInstalled(ByVal fontName As String) As Boolean
        Using fonts As New System.Drawing.Text.InstalledFontCollection
            For Each family As System.Drawing.FontFamily In fonts.Families
                If String.Compare(family.Name, fontName, True) = 0 Then Return True
            Next
        End Using
        Return False
    End Function

    '=============================================================================
    'Version of the installed program (its assembly version, as its About box shows it)
    '=============================================================================
    Public Function getAppVersion(ByVal sFile As String) As versionStruc
        Dim v As Version = System.Reflection.AssemblyName.GetAssemblyName(sFile).Version
        Return convertVersionInfo(v.ToString)
    End Function

    '=============================================================================
    'Converts "a.b.c.d" into a versionStruc, missing parts are 0
    '=============================================================================
    Public Function convertVersionInfo(ByVal sVersion As String) As versionStruc
        Dim parts() As String = sVersion.Trim().Split("."c)
        Dim vRet As New versionStruc
        vRet.major = Integer.Parse(parts(0))
        If parts.Length > 1 Then vRet.minor = Integer.Parse(parts(1))
        If parts.Length > 2 Then vRet.build = Integer.Parse(parts(2))
        If parts.Length > 3 Then vRet.revision = Integer.Parse(parts(3))
        Return vRet
    End Function

    '=============================================================================
    'True when vTest is greater than vBase, or equal to it when orEqual is set
    'versionGreater(fullVersion, installed, True): the installed program is at least the full setup the update needs
    'versionGreater(installed, updateVersion, False): the update is newer than the installed program
    '=============================================================================
    Public Function versionGreater(ByVal vBase As versionStruc, ByVal vTest As versionStruc, ByVal orEqual As Boolean) As Boolean
        Dim a() As Integer = {vBase.major, vBase.minor, vBase.build, vBase.revision}
        Dim b() As Integer = {vTest.major, vTest.minor, vTest.build, vTest.revision}
        For i As Integer = 0 To 3
            If b(i) > a(i) Then Return True
            If b(i) < a(i) Then Return False
        Next
        Return orEqual
    End Function

    '=============================================================================
    'Extracts the downloaded update into a new temp folder and returns the folder
    '=============================================================================
    Public Function unzipUpdate(ByVal sZipFile As String) As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "UpdateMgr_" & Guid.NewGuid.ToString("N"))
        Try
            Using zf As ZipFile = ZipFile.Read(sZipFile)
                zf.ExtractAll(sFolder, ExtractExistingFileAction.OverwriteSilently)
            End Using
            File.Delete(sZipFile)
        Catch ex As Exception
            Return "Error: " & ex.Message
        End Try
        Return sFolder
    End Function

    '=============================================================================
    'Shows the update's message for "before" or "after" (before.txt / after.txt in the update)
    'Returns "Cancel" when the user declines the "before" message, else the message text
    '=============================================================================
    Public Function showMessages(ByVal sFolder As String, ByVal sWhen As String) As String
        Dim sFile As String = Path.Combine(sFolder, sWhen & ".txt")
        If Not File.Exists(sFile) Then Return "No " & sWhen & " message"
        Dim sMsg As String = File.ReadAllText(sFile).Trim()
        If sWhen = "before" Then
            If MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, oSettings.targetAppName & " Update") = MsgBoxResult.Cancel Then
                Return "Cancel"
            End If
        Else
            MsgBox(sMsg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, oSettings.targetAppName & " Update")
        End If
        Return sMsg
    End Function

    '=============================================================================
    'Reads manifest.txt of the update: one "key=value" a line, keys kill, stop, file, web, note
    '=============================================================================
    Public Function loadManifest(ByVal sFolder As String) As String
        Dim sFile As String = Path.Combine(sFolder, manifestFileName)
        man_killProcess.Clear()
        man_stopServices.Clear()
        man_startServices.Clear()
        man_releaseNote.Clear()
        man_copyFiles.Clear()
        man_webFiles.Clear()
        updateFolder = sFolder

        If Not File.Exists(sFile) Then Return "FAIL: Update manifest missing"
        Try
            For Each sLine As String In File.ReadAllLines(sFile)
                Dim i As Integer = sLine.IndexOf("="c)
                If sLine.Trim().StartsWith("#") OrElse i < 1 Then Continue For
                Dim sValue As String = sLine.Substring(i + 1).Trim()
                Select Case sLine.Substring(0, i).Trim().ToLower()
                    Case "kill"
                        man_killProcess.Add(sValue)
                    Case "stop"
                        man_stopServices.Add(sValue)
                    Case "file"
                        man_copyFiles.Add(sValue)
                    Case "web"
                        man_webFiles.Add(sValue)
                    Case "note"
                        man_releaseNote.Add(sValue)
                End Select
            Next
        Catch ex As Exception
            Return "FAIL: Update manifest unreadable: " & ex.Message
        End Try
        Return "Success: Manifest loaded, " & man_copyFiles.Count.ToString & " files to copy"
    End Function

    '=============================================================================
    'Closes every running process of that name; True when none is left running
    '=============================================================================
    Public Function killOpenApp(ByVal sName As String) As Boolean
        Try
            For Each p As Process In appProcesses(sName)
                p.Kill()
                p.WaitForExit(10000)
            Next
            Return appProcesses(sName).Count = 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    'Running processes of a program: by name, or, for a program run by Mono (process name mono...), by its .exe among the modules
    Private Function appProcesses(ByVal sName As String) As List(Of Process)
        Dim lRet As New List(Of Process)
        For Each p As Process In Process.GetProcesses()
            Try
                If String.Compare(p.ProcessName, sName, True) = 0 Then
                    lRet.Add(p)
                ElseIf p.ProcessName.StartsWith("mono") AndAlso p.Id <> Process.GetCurrentProcess.Id Then
                    For Each m As ProcessModule In p.Modules
                        If String.Compare(m.ModuleName, sName & ".exe", True) = 0 Then lRet.Add(p) : Exit For
                    Next
                End If
            Catch ex As Exception
            End Try
        Next
        Return lRet
    End Function

    '=============================================================================
    'Service "status", "stop" or "start"; answers running, stopped (the service's status), not installed or error
    '=============================================================================
    Public Function manageService(ByVal sAction As String, ByVal sService As String) As String
        Try
            Using sc As New ServiceController(sService)
                Select Case sAction
                    Case "stop"
                        If sc.Status <> ServiceControllerStatus.Stopped Then
                            sc.Stop()
                            sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(30))
                        End If
                    Case "start"
                        If sc.Status <> ServiceControllerStatus.Running Then
                            sc.Start()
                            sc.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(30))
                        End If
                End Select
                sc.Refresh()
                Return sc.Status.ToString.ToLower()
            End Using
        Catch ex As InvalidOperationException
            Return "not installed"
        Catch ex As Exception
            Return "error"
        End Try
    End Function

    '=============================================================================
    'Zips the installed files the update replaces into the install folder, named after the old version
    '=============================================================================
    Public Sub safetyZip()
        Try
            Using zf As New ZipFile
                For Each sRel As String In man_copyFiles
                    If File.Exists(Path.Combine(appPath, sRel)) Then zf.AddFile(Path.Combine(appPath, sRel), Path.GetDirectoryName(sRel))
                Next
                For Each sRel As String In man_webFiles
                    Dim sWeb As String = Path.Combine(webInstallFolder, sRel)
                    If File.Exists(Path.Combine(appPath, sWeb)) Then zf.AddFile(Path.Combine(appPath, sWeb), Path.GetDirectoryName(sWeb))
                Next
                zf.Save(Path.Combine(appPath, "UpdateBackup_" & sOldVersion & ".zip"))
            End Using
        Catch ex As Exception
        End Try
    End Sub

    '=============================================================================
    'Copies the manifest's files from the update into the install folder
    '=============================================================================
    Public Function copyFiles(ByVal sFolder As String) As String
        Try
            For Each sRel As String In man_copyFiles
                Dim sDest As String = Path.Combine(appPath, sRel)
                If String.Compare(Path.GetFileName(sRel), selfFileName, True) = 0 Then sDest = sDest & selfNewSuffix
                Directory.CreateDirectory(Path.GetDirectoryName(sDest))
                File.Copy(Path.Combine(sFolder, sRel), sDest, True)
            Next
        Catch ex As Exception
            Return "FAIL: Copy files: " & ex.Message
        End Try
        Return "Success: " & man_copyFiles.Count.ToString & " files copied"
    End Function

    '=============================================================================
    'Copies the manifest's web files (web folder of the update) into the install's SmartIMF web folder
    '=============================================================================
    Public Function copyIISfiles() As String
        If man_webFiles.Count = 0 Then Return "No web files in this update"
        Try
            For Each sRel As String In man_webFiles
                Dim sDest As String = Path.Combine(appPath, webInstallFolder, sRel)
                Directory.CreateDirectory(Path.GetDirectoryName(sDest))
                File.Copy(Path.Combine(updateFolder, webZipFolder, sRel), sDest, True)
            Next
        Catch ex As Exception
            Return "FAIL: Copy web files: " & ex.Message
        End Try
        Return "Success: " & man_webFiles.Count.ToString & " web files copied"
    End Function

End Module
