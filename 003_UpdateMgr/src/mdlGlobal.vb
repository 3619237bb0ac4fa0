Imports System.IO
Imports System.Xml.Serialization

Module mdlGlobal

    'Application Path used by all modules and functions
    Public appPath As String = String.Empty
    Public editMode As Boolean = False
    Public oSettings As New clsSettings

    Private Const settingsFileName As String = "UpdateSettings.xml"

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

End Module
