' Lets the user edit the shared oSettings object in a property grid, keeping a snapshot taken at
' construction so that OK can compare new values against old ones and Cancel can put the snapshot
' back. OK chooses a DialogResult that tells the caller whether to refresh its view, restart the
' service, both or neither, then saves through XMLsettings("save"). The language combo is filled
' from resCultures, and getCultString converts between culture codes and display names in both
' directions. A button writes a test message into the pickup folder. Option Compare Text makes
' every string <> check below case-insensitive.
Option Compare Text

Public Class frmOptions

    ''' <summary>
    ''' Holds what oSettings.ShallowCopy returned before the grid touched anything. It is the
    ''' baseline for mustRefresh and mustRestartService and the object Cancel restores.
    ''' </summary>
    Private oldSettings As clsSettings

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The combo shows names like "German (de-DE)", and getCultString turns that into "de-DE".
        ' The culture is stored before the checks so that a language change counts as both a
        ' refresh and a restart. An empty combo (no language files) leaves the stored culture.
        If Me.cboCulture.Text.Length > 0 AndAlso oSettings.DisplayCulture <> getCultString(Me.cboCulture.Text) Then
            oSettings.DisplayCulture = getCultString(Me.cboCulture.Text)
            disCulture = getCultString(Me.cboCulture.Text)
        End If

        ' Each of the four combinations gets its own result: both gives Yes, refresh only gives
        ' OK, restart only gives Ignore, neither gives No. For example, changing only
        ' PollingIntervalMS gives Ignore, changing only UseFastMode gives OK, and changing
        ' PickupFolderPath gives Yes because it is in both lists.
        If mustRefresh() And mustRestartService() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        ElseIf mustRefresh() And Not mustRestartService() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf Not mustRefresh() And mustRestartService() Then
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
        ElseIf Not mustRefresh() And Not mustRestartService() Then
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If

        ' Settings are saved whichever result was chosen, including No.
        XMLsettings("save")
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' The grid edited oSettings in place, so pointing oSettings back at the snapshot is what
        ' discards those edits. Nothing is saved on this path.
        oSettings = oldSettings
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Sub New()

        ' The snapshot must be taken before Load binds the grid to oSettings, so oSettings has to
        ' be set before this form is created.
        oldSettings = oSettings.ShallowCopy
        InitializeComponent()

    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        pgSettings.SelectedObject = oSettings
        pgSettings.Refresh()
        ' Visibility is kept in step afterwards by pgSettings_PropertyValueChanged.
        If oSettings.PickupFolderPath.Length > 0 Then cmdTestPickup.Visible = True
        fillCultureCombo()

        ' fillCultureCombo has already run, so when language files exist, a culture they do not
        ' list has become "en-US" by this point.
        If disCulture.Length > 0 Then
            setUIChanges(Me)
            Me.Text = "Smart IMF Manager - " & getString("0145").Replace("...", String.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Stops at the first field that differs. Because of Option Compare Text, a path that changes
    ''' only in letter case does not count as a change.
    ''' </summary>
    Private Function mustRestartService() As Boolean

        If oSettings.ArchiveFolderPath <> oldSettings.ArchiveFolderPath Then Return True
        If oSettings.PickupFolderPath <> oldSettings.PickupFolderPath Then Return True
        If oSettings.ExpiryAgeDAYS <> oldSettings.ExpiryAgeDAYS Then Return True
        If oSettings.ExpiryEnabled <> oldSettings.ExpiryEnabled Then Return True
        If oSettings.ExpirySCLAgeDAYS <> oldSettings.ExpirySCLAgeDAYS Then Return True
        If oSettings.ExpirySCLEnabled <> oldSettings.ExpirySCLEnabled Then Return True
        If oSettings.ExpirySCLRating <> oldSettings.ExpirySCLRating Then Return True
        If oSettings.ExpiryProcessIntervalHOURS <> oldSettings.ExpiryProcessIntervalHOURS Then Return True
        If oSettings.MaxReadLines <> oldSettings.MaxReadLines Then Return True
        If oSettings.MaxReadLinesAny <> oldSettings.MaxReadLinesAny Then Return True
        If oSettings.PollingIntervalMS <> oldSettings.PollingIntervalMS Then Return True
        If oSettings.SendEmailStatusReport <> oldSettings.SendEmailStatusReport Then Return True
        If oSettings.StatusReportRecipient <> oldSettings.StatusReportRecipient Then Return True
        If oSettings.SenderOverrideAddress <> oldSettings.SenderOverrideAddress Then Return True
        If oSettings.WhitelistProcessIntervalMINS <> oldSettings.WhitelistProcessIntervalMINS Then Return True
        If oSettings.WhitelistAcceptUserRules <> oldSettings.WhitelistAcceptUserRules Then Return True
        If oSettings.WritePollEvents <> oldSettings.WritePollEvents Then Return True
        If oSettings.WriteWhitelistEvents <> oldSettings.WriteWhitelistEvents Then Return True
        If oSettings.CreateDigestAtStartup <> oldSettings.CreateDigestAtStartup Then Return True
        If oSettings.DisplayCulture <> oldSettings.DisplayCulture Then Return True
        Return False

    End Function

    ''' <summary>
    ''' ArchiveFolderPath, PickupFolderPath and DisplayCulture appear here and in
    ''' mustRestartService, so changing any of them gives Yes on OK.
    ''' </summary>
    Private Function mustRefresh() As Boolean

        If oSettings.ArchiveFolderPath <> oldSettings.ArchiveFolderPath Then Return True
        If oSettings.PickupFolderPath <> oldSettings.PickupFolderPath Then Return True
        If oSettings.UseFastMode <> oldSettings.UseFastMode Then Return True
        If oSettings.FastModeThreshold <> oldSettings.FastModeThreshold Then Return True
        If oSettings.ADFilterEnabled <> oldSettings.ADFilterEnabled Then Return True
        If oSettings.UseCodepage <> oldSettings.UseCodepage Then Return True
        If oSettings.DisplayCulture <> oldSettings.DisplayCulture Then Return True
        Return False

    End Function

    Private Sub cmdTestPickup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestPickup.Click

        If oSettings.PickupFolderPath.Length > 0 Then

            Dim sRecipient As String = oSettings.StatusReportRecipient.Trim.ToLower

            If sRecipient.Length = 0 Then sRecipient = "<postmaster>"
            If InStr(sRecipient, " ", CompareMethod.Text) > 0 Then sRecipient = sRecipient.Replace(" ", String.Empty)
            If InStr(sRecipient, ";", CompareMethod.Text) > 0 Then sRecipient = sRecipient.Replace(";", ",")

            Dim sCheck As String = getString("0172") & ControlChars.NewLine & ControlChars.NewLine & getString("0213")

            ' The recipient fills {0} and the folder fills {1} in the combined message. Any answer
            ' other than Yes stops the test before anything is written.
            If MsgBox(String.Format(sCheck, sRecipient, oSettings.PickupFolderPath), MsgBoxStyle.YesNo, getString("0151")) <> MsgBoxResult.Yes Then Exit Sub

            Try

                If Not checkPath(oSettings.PickupFolderPath) Then
                    MsgBox(String.Format("Pickup folder {0} does not seem to be valid.", oSettings.PickupFolderPath), MsgBoxStyle.OkOnly, "Pickup Folder Test - Failed")
                    Exit Sub
                End If

                Dim sData As New System.Text.StringBuilder

                ' The header lines are followed by blank lines, which separate the headers from
                ' the message body.
                sData.AppendLine("From: " & Chr(34) & Environment.MachineName & " SmartIMF" & Chr(34) & " <postmaster>")
                sData.AppendLine("To: " & sRecipient)
                sData.AppendLine("Subject: SmartIMF Pickup folder Test for " & Environment.MachineName)
                sData.AppendLine(String.Empty)
                sData.AppendLine(String.Empty)
                sData.AppendLine("Pickup Folder Test: Success")
                sData.AppendLine(String.Empty)

                ' The parts are not zero-padded, so day 45 at 9:05 gives "smartIMF4595.eml". A
                ' second test within the same minute uses the same name and replaces that file.
                Dim newFilepath As String = oSettings.PickupFolderPath & "\smartIMF" & Now.DayOfYear.ToString & Now.Hour.ToString & Now.Minute.ToString & ".eml"

                Using sw As New System.IO.StreamWriter(newFilepath)
                    sw.Write(sData.ToString())
                    sw.Close()
                End Using

                MsgBox(String.Format(getString("0149") & ControlChars.NewLine & getString("0234"), oSettings.PickupFolderPath, sRecipient), MsgBoxStyle.OkOnly, "Pickup Folder Test - Sucess")

            Catch ex As Exception
                ' Any failure from checkPath or the write lands here, and its message is shown
                ' under a localized heading.
                MsgBox(String.Format(getString("0153") & ControlChars.NewLine & ControlChars.NewLine & "{0}", ex.Message), MsgBoxStyle.OkOnly, getString("0152"))
            End Try

        End If

    End Sub

    Private Sub pgSettings_PropertyValueChanged(ByVal s As Object, ByVal e As System.Windows.Forms.PropertyValueChangedEventArgs) Handles pgSettings.PropertyValueChanged

        ' Runs after every grid edit, so the test button appears or disappears as the pickup path
        ' becomes set or empty.
        If oSettings.PickupFolderPath.Length > 0 Then cmdTestPickup.Visible = True Else cmdTestPickup.Visible = False

    End Sub

    Private Sub fillCultureCombo()

        If resCultures.Count > 0 Then

            For Each c As String In resCultures
                Me.cboCulture.Items.Add(getCultString(c))
            Next

            If resCultures.Contains(disCulture) Then
                Me.cboCulture.Text = getCultString(disCulture)
            Else
                ' When the stored culture has no language file, the combo falls back to English,
                ' and disCulture is reset to match.
                Me.cboCulture.Text = "English (en-US)"
                disCulture = "en-US"
            End If
        Else
            Me.cboCulture.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Works in both directions. Text containing "(" gives the five characters after the first "(",
    ''' so "German (de-DE)" becomes "de-DE". A bare code gives its display name, so "fr-FR" becomes
    ''' "French (fr-FR)", and any code not listed maps to "English (en-US)". Empty input returns
    ''' empty.
    ''' </summary>
    Private Function getCultString(ByVal sData As String) As String

        If sData.Length < 1 Then Return String.Empty
        Dim sRet As String = String.Empty
        If sData.Contains("(") Then
            sRet = sData.Substring(sData.IndexOf("("c) + 1, 5)
        Else
            Select Case sData
                Case "en-US"
                    sRet = "English (en-US)"
                Case "de-DE"
                    sRet = "German (de-DE)"
                Case "es-ES"
                    sRet = "Spanish (es-ES)"
                Case "fr-FR"
                    sRet = "French (fr-FR)"
                Case "ru-RU"
                    sRet = "Russian (ru-RU)"
                Case Else
                    sRet = "English (en-US)"
            End Select
        End If
        Return sRet

    End Function

End Class
