Option Compare Text

Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The Manager's own members of mdlGlobal: view state, the main window's layout and the licence.
''' </summary>
Partial Module mdlGlobal

    'True when started with the path of another install on the command line
    Public isRemote As Boolean = False
    Public fastMode As Boolean = False
    'True when registered: registered-only commands are shown
    Public digestShowLink As Boolean = False
    'True while an expired trial shows the About countdown
    Public rFlag As Boolean = False
    Public serviceStatus As String = String.Empty
    Public serviceStartType As String = String.Empty

    'Licence record, kept in listFile through listXML
    Public oReset As New clsReset
    Private Const listFile As String = "SmartIMFList.xml"
    Private Const trialKey As String = "LXXT-79WT-7XRW-2PAP"
    Private Const trialName As String = "Unregistered 30 Day Trial"

    'An UpdateMgr delivered by an update while UpdateMgr ran is left under this name
    Public Const newUpdateMgr As String = "UpdateMgr.exe.new"

    '=============================================================================
    'Restores or keeps frmMain's size, place, state and splitter
    '=============================================================================
    Public Sub WindowLayout(ByVal sAction As String)
        Select Case sAction
            Case "load"
                If oSettings.WindowSize.Width > 0 AndAlso oSettings.WindowSize.Height > 0 Then
                    frmMain.StartPosition = FormStartPosition.Manual
                    frmMain.Location = oSettings.WindowLocation
                    frmMain.Size = oSettings.WindowSize
                End If
                If oSettings.WindowState = FormWindowState.Maximized Then
                    frmMain.WindowState = FormWindowState.Maximized
                End If
                If oSettings.PanelSplitDistance > 0 Then
                    frmMain.splitMain.SplitterDistance = oSettings.PanelSplitDistance
                End If
            Case "save"
                If frmMain.WindowState = FormWindowState.Normal Then
                    oSettings.WindowSize = frmMain.Size
                    oSettings.WindowLocation = frmMain.Location
                End If
                If frmMain.WindowState = FormWindowState.Maximized Then
                    oSettings.WindowState = FormWindowState.Maximized
                Else
                    oSettings.WindowState = FormWindowState.Normal
                End If
                oSettings.PanelSplitDistance = frmMain.splitMain.SplitterDistance
        End Select
    End Sub

    'Shows or hides frmMain's registered-only command
    Public Sub setFullView(ByVal show As Boolean)
        frmMain.mnuCheckForUpdates.Visible = show
        frmMain.ToolStripSeparator18.Visible = show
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
    'A new UpdateMgr left by an update replaces the old one; a locked file waits for the next start
    '=============================================================================
    Public Sub replaceUpdateMgr()
        Try
            If File.Exists(appPath & newUpdateMgr) Then
                File.Copy(appPath & newUpdateMgr, appPath & "UpdateMgr.exe", True)
                File.Delete(appPath & newUpdateMgr)
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Licence"

    'Values are kept Base64-encoded (UTF-8)
    Public Function putList(ByVal sValue As String) As String
        Return Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(sValue))
    End Function

    'Empty or unreadable data reads as ""
    Public Function getList(ByVal sValue As String) As String
        Try
            Return System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(sValue))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    '=============================================================================
    'Loads, saves or deletes the licence file; with no file a new 30-day trial starts today
    '=============================================================================
    Public Sub listXML(ByVal sAction As String)
        Dim sFile As String = appPath & listFile
        Dim xs As New XmlSerializer(GetType(clsReset))
        Select Case sAction
            Case "load"
                If File.Exists(sFile) Then
                    Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read)
                        oReset = CType(xs.Deserialize(fs), clsReset)
                    End Using
                Else
                    oReset = New clsReset
                    oReset.regKey = putList(trialKey)
                    oReset.regName = putList(trialName)
                    oReset.installDate = putList(Today.ToString("yyyy-MM-dd"))
                    listXML("save")
                End If
            Case "save"
                Using fs As New FileStream(sFile, FileMode.Create, FileAccess.Write)
                    xs.Serialize(fs, oReset)
                End Using
            Case "kill"
                If File.Exists(sFile) Then File.Delete(sFile)
        End Select
    End Sub

    '=============================================================================
    'The registration key for a name: four groups of four letters and digits, like the trial key
    '=============================================================================
    Public Function genList(ByVal sName As String) As String
        Const chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes("SmartIMF|" & sName.Trim.ToUpperInvariant)
        Dim hash As Byte()
        Using sha As New System.Security.Cryptography.SHA256Managed
            hash = sha.ComputeHash(data)
        End Using
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 0 To 15
            If i > 0 AndAlso i Mod 4 = 0 Then sb.Append("-")
            sb.Append(chars(hash(i) Mod chars.Length))
        Next
        Return sb.ToString
    End Function

    'True when the recorded install date lies after today: the clock was turned back
    Public Function destiny(ByVal sKey As String) As Boolean
        Return Date.Parse(getList(oReset.installDate)).Date > Today
    End Function

    '=============================================================================
    'Leaves a notice mail in appPath; init moves it to the pickup folder
    '=============================================================================
    Public Sub etph(ByVal sAction As String, ByVal sKey As String, ByVal sName As String, ByVal agreed As Boolean, ByVal sMessage As String)
        Select Case sAction
            Case "reg"
                Dim sData As New System.Text.StringBuilder
                sData.AppendLine("From: " & Chr(34) & Environment.MachineName & " SmartIMF" & Chr(34) & " <postmaster>")
                sData.AppendLine("To: <postmaster>")
                sData.AppendLine("Subject: SmartIMF Registration for " & Environment.MachineName)
                sData.AppendLine(String.Empty)
                sData.AppendLine("Name: " & sName)
                sData.AppendLine("Key: " & sKey)
                If agreed Then
                    sData.AppendLine(String.Empty)
                    sData.AppendLine(sMessage)
                End If
                Using sw As New StreamWriter(appPath & "ksia.dat")
                    sw.Write(sData.ToString())
                End Using
        End Select
    End Sub

#End Region

End Module

''' <summary>
''' The licence record; each value is stored through putList.
''' </summary>
Public Class clsReset
    Public regKey As String = String.Empty
    Public regName As String = String.Empty
    Public installDate As String = String.Empty
End Class
