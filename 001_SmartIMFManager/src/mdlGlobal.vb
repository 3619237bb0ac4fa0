Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Members that both the Manager and the Service use. No form is named here, so the Service links
''' this file; the Manager's own members are in mdlGlobal.Manager.vb.
''' </summary>
Partial Module mdlGlobal

    'Install folder, always ending in "\"
    Public appPath As String = String.Empty
    Public oSettings As New clsSettings
    'Archive and pickup folders as resolved from the settings (UNC and mapped drives made local)
    Public localPaths As New pathStruc
    Public encList As New List(Of String)

    'One settings file in the install folder, shared by the Manager and the Service
    Public Const settingsXML As String = "SmartIMFSettings.xml"

    Public Structure pathStruc
        Public ArchiveFolderPath As String
        Public PickupFolderPath As String
    End Structure

    '=============================================================================
    'Loads or saves oSettings; a missing or unreadable file gives the first-run values
    '=============================================================================
    Public Sub XMLsettings(ByVal sAction As String)
        Dim sFile As String = appPath & settingsXML
        Dim xs As New XmlSerializer(GetType(clsSettings))
        Select Case sAction
            Case "load"
                If Not File.Exists(sFile) Then
                    oSettings = defaultSettings()
                    XMLsettings("save")
                    Exit Sub
                End If
                Try
                    Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read)
                        oSettings = CType(xs.Deserialize(fs), clsSettings)
                    End Using
                Catch ex As Exception
                    oSettings = defaultSettings()
                End Try
            Case "save"
                Using fs As New FileStream(sFile, FileMode.Create, FileAccess.Write)
                    xs.Serialize(fs, oSettings)
                End Using
        End Select
    End Sub

    ''' <summary>
    ''' First-run values, each inside the range its description gives; folder paths stay empty
    ''' until set in Options, fonts are the main window's.
    ''' </summary>
    Public Function defaultSettings() As clsSettings
        Dim s As New clsSettings
        s.ArchiveFolderPath = ""
        s.PickupFolderPath = ""
        s.UseFastMode = "Auto"
        s.FastModeThreshold = 500
        s.ADFilterEnabled = False
        s.UseCodepage = False
        s.XMLListFont = New clsSettings.XmlFont(New Drawing.Font("Microsoft Sans Serif", 8.25!))
        s.XMLMsgFont = New clsSettings.XmlFont(New Drawing.Font("Courier New", 8.25!))
        s.ExpiryProcessIntervalHOURS = 24
        s.ExpiryAgeDAYS = 30
        s.ExpiryEnabled = False
        s.ExpirySCLAgeDAYS = 7
        s.ExpirySCLEnabled = False
        s.ExpirySCLRating = 7
        s.WhitelistProcessIntervalMINS = 60
        s.WhitelistAcceptUserRules = "None"
        s.MaxReadLines = 50
        s.MaxReadLinesAny = 100
        s.SendEmailStatusReport = False
        s.StatusReportRecipient = ""
        s.SenderOverrideAddress = ""
        s.LinkOverrideHost = ""
        s.CreateDigestAtStartup = False
        s.PollingIntervalMS = 5000
        s.WritePollEvents = True
        s.WriteWhitelistEvents = False
        s.LastViewFilter = ""
        s.DisplayCulture = "en-US"
        Return s
    End Function

    Public Function EscapeApostrophe(ByVal sEmail As String) As String
        EscapeApostrophe = sEmail
        If sEmail.Contains("'") Then EscapeApostrophe = sEmail.Replace("'", "''")
    End Function

    Public Function checkPath(ByVal path As String) As Boolean
        ' An empty or Nothing path returns False. Invalid path characters land in the catch and
        ' also return False.
        If path = "" Then Return False
        Dim pathValid As Boolean = True
        Try
            Dim folderCheck As New IO.DirectoryInfo(path)
            If Not (folderCheck.Exists) Then pathValid = False
            Return pathValid
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsDriveMapped(ByVal sPath As String) As Boolean
        Try
            Dim sRoot As String = System.IO.Path.GetPathRoot(sPath)
            Dim oDrive As System.IO.DriveInfo = New System.IO.DriveInfo(sRoot)
            If oDrive.DriveType = System.IO.DriveType.Network Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any failure counts as a network drive. DriveInfo rejects UNC roots such as
            ' "\\server\share" with an exception, so UNC paths also return True.
            Return True
        End Try
    End Function

    Public Function getLocalPathFromUNC(ByVal sPath As String) As String
        Try
            Dim sRoot As String = System.IO.Path.GetPathRoot(sPath)
            ' For "\\srv\mail\Archive" the root is "\\srv\mail", the remainder "\Archive" and the
            ' share name "mail".
            Dim sRemainder As String = sPath.Substring(sRoot.Length)
            Dim shareName As String = ""
            If sRoot.StartsWith("\\") Then
                shareName = sRoot.Substring(2)
                shareName = shareName.Substring(shareName.IndexOf("\") + 1)
            Else
                shareName = """" & shareName.Substring(shareName.IndexOf("\") + 1) & """"
            End If
            Dim shareQuery As String = ""
            'Single Mapping
            Using Proc As New Process()
                With Proc
                    .StartInfo.FileName = "NET.EXE"
                    .StartInfo.UseShellExecute = False
                    .StartInfo.RedirectStandardOutput = True
                    .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                    .StartInfo.CreateNoWindow = True
                    .StartInfo.Arguments = "SHARE """ & shareName & """"
                    .Start()
                    shareQuery = .StandardOutput.ReadToEnd()
                    ' Output is read to the end before waiting, so NET.EXE cannot stall on a full
                    ' redirected pipe.
                    .WaitForExit(1000)
                    .Close()
                End With
            End Using

            Dim lineItems As New IO.StringReader(shareQuery)
            Dim lineData As String = ""
            Dim localpath As String = ""
            Using lineItems
                Do
                    lineData = lineItems.ReadLine
                    ' ReadLine gives Nothing at the end of the output, and lines shorter than four
                    ' characters cannot take Substring(0, 4). Either case throws, and the function
                    ' returns "".
                    If lineData.Substring(0, 4).ToUpper = "PATH" Then
                        localpath = lineData.Substring(4).Trim
                        Exit Do
                    End If
                Loop
            End Using
            ' This avoids a doubled backslash. A share path "D:\" with remainder "\Archive" gives
            ' "D:\Archive", while "D:\Mail" gives "D:\Mail\Archive".
            If localpath.EndsWith("\") And sRemainder.StartsWith("\") Then sRemainder = sRemainder.Substring(1)
            getLocalPathFromUNC = localpath & sRemainder
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
