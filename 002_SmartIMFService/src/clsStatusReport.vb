' Builds and sends one status-report email. It fills placeholders in an embedded HTML template
' with the counters and lists held in the shared statusReport object, the oSettings values, and
' the spam digest settings read from an XML file. It also builds a plain-text body that mirrors
' each HTML section from the unescaped copies of the same texts. Both bodies go into one
' MailMessage, which SmtpClient writes into the pickup folder. The statistics are cleared and
' saved only after that write succeeds, and doneWork is raised on both the success path and the
' error path.
Option Compare Text
Option Strict On
Option Explicit On

Imports System.Text
Imports System.Net.Mail
Imports System.IO


Public NotInheritable Class clsStatusReport

    ''' <summary>
    ''' Raised as the last step of sendStatus, from both the normal path and the outer Catch, so a
    ''' listener hears back even when the report could not be built or written.
    ''' </summary>
    Public Event doneWork()

    ''' <summary>
    ''' Runs start to finish with no parameters and reads shared state (oSettings, localPaths,
    ''' statusReport, appPath, digestXML). Any exception not caught by the inner digest Try ends in
    ''' the outer Catch, which skips the statistics reset.
    ''' </summary>
    Public Sub sendStatus()
        ' Created before the Try so the Finally block can dispose it on every path.
        Dim message As MailMessage = New MailMessage()
        Try
            Dim mailStr As String = String.Empty
            Dim sb As New StringBuilder
            Dim rules As String = String.Empty
            Dim rulesText As String = String.Empty
            Dim matches As String = String.Empty
            Dim matchesText As String = String.Empty
            Dim setup As String = String.Empty
            Dim setupText As String = String.Empty
            Dim recip As String = String.Empty
            Dim recipText As String = String.Empty

            ' senderEmailAddress is a MailAddress, because its Address property is used below as
            ' the fallback recipient.
            message.From = senderEmailAddress

            ' Trimmed and lowercased first, so an empty or whitespace-only setting takes the
            ' fallback branch.
            Dim toAddress As String = oSettings.StatusReportRecipient.Trim.ToLower

            If toAddress.Length = 0 Then
                ' Just send to the sender address.
                message.To.Add(senderEmailAddress.Address)
            Else
                If InStr(toAddress, " ", CompareMethod.Text) > 0 Then toAddress = toAddress.Replace(" ", String.Empty)
                If InStr(toAddress, ";", CompareMethod.Text) > 0 Then toAddress = toAddress.Replace(";", ",")

                If toAddress.Contains(",") Then
                    For Each address As String In toAddress.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
                        message.To.Add(address)
                    Next
                Else
                    ' An address that MailAddressCollection cannot parse throws, and the outer
                    ' Catch logs it, so no report is sent.
                    message.To.Add(toAddress)
                End If
            End If

            ' The subject is the text that getString returns for its key, followed by the machine
            ' name.
            message.Subject = getString("0282") & " " & Environment.MachineName


            ' Get the total of messages in Archive folder
            Dim counter As Integer = 0

            ' The count stays 0 when the archive folder is missing, and only .EML files directly
            ' in that folder are counted, not those in subfolders.
            If Directory.Exists(localPaths.ArchiveFolderPath) Then
                counter = Directory.GetFiles(localPaths.ArchiveFolderPath, "*.EML", SearchOption.TopDirectoryOnly).Length
            End If

            ' use the embedded resource for the HTML doc
            mailStr = My.Resources.SR_HTML

            ' Each Replace swaps every occurrence of its token. A token missing from the template
            ' is left alone, and an unused token stays in the output as literal text.
            mailStr = mailStr.Replace("%%_SERVER_%%", Environment.MachineName.ToUpper)
            ' ToLongDateString formats the date with the current culture, so the wording follows
            ' the machine's regional settings.
            mailStr = mailStr.Replace("%%_DATE_%%", getString("0294") & " " & statusReport.statDate.ToLongDateString)
            mailStr = mailStr.Replace("%%_VERSION_%%", My.Application.Info.Version.ToString)
            mailStr = mailStr.Replace("%%_G_MSGTOT_%%", getString("0283"))
            mailStr = mailStr.Replace("%%_G_PROCTIME_%%", getString("0284"))
            mailStr = mailStr.Replace("%%_SCANNED_%%", getString("0285") & " " & statusReport.totalScanned.ToString)
            mailStr = mailStr.Replace("%%_ARRIVED_%%", getString("0286") & " " & statusReport.totalArrived.ToString)
            mailStr = mailStr.Replace("%%_RELEASED_%%", getString("0287") & " " & statusReport.totalReleased.ToString)
            mailStr = mailStr.Replace("%%_EXPIRED_%%", getString("0288") & " " & statusReport.totalExpired.ToString)
            mailStr = mailStr.Replace("%%_G_CCOUNT_%%", getString("0289"))
            mailStr = mailStr.Replace("%%_COUNT_%%", counter.ToString)
            ' The two processing times are written as the raw value plus the unit text from
            ' getString.
            mailStr = mailStr.Replace("%%_WLTIME_%%", statusReport.totalTimeWL.ToString & " " & getString("0293"))
            mailStr = mailStr.Replace("%%_METIME_%%", statusReport.totalTimeEX.ToString & " " & getString("0293"))
            mailStr = mailStr.Replace("%%_G_WHITELIST_RULES_%%", getString("0241"))
            mailStr = mailStr.Replace("%%_G_RELEASED_MSGS_%%", getString("0290"))
            mailStr = mailStr.Replace("%%_G_SETTINGS_%%", getString("0291"))
            mailStr = mailStr.Replace("%%_G_SDEX_%%", getString("0292"))
            mailStr = mailStr.Replace("%%_G_HDR_%%", getString("0297"))


            ' put whitelist text into strings for later use.

            If statusReport.rulesList.Count < 1 Then
                ' With no rules, the same getString text is used unescaped for both the HTML and
                ' the plain-text body.
                rules = getString("0295")
                rulesText = rules
            Else
                ' Every rule is followed by CRLF, and rulesText keeps this unformatted copy for
                ' the plain-text body before the HTML escaping below.
                For Each a As String In statusReport.rulesList
                    rules = rules & a & vbCrLf
                Next
                rulesText = rules

                ' Angle brackets are escaped before any tags are inserted, so the tags added next
                ' are not escaped themselves.
                rules = rules.Replace("<", "&lt;")
                rules = rules.Replace(">", "&gt;")
                ' String.Replace is case-sensitive whatever Option Compare says, so only uppercase
                ' keywords are marked. "RULE 1 FIELD From" becomes "<br><br><b>RULE</b> &nbsp; 1
                ' <br>FIELD From".
                rules = rules.Replace("RULE", "<br><br><b>RULE</b> &nbsp;")
                rules = rules.Replace("FIELD", "<br>FIELD")

                If rules.Length > 8 Then rules = rules.Substring(10)
            End If

            mailStr = mailStr.Replace("%%_WHITELIST_RULES_%%", rules)
            ' The HTML copy is no longer needed once it is placed in the template.
            rules = String.Empty

            ' put matched whitelist messages text into strings for later use.

            For Each c As String In statusReport.matchList
                ' Entries are joined with no separator, so the breaks in the HTML depend only on
                ' the keyword replacements below.
                matches = matches & c
            Next

            ' Whitespace-only content counts as empty, and the getString text then stands in for
            ' both bodies.
            If matches.Trim.Length = 0 Then
                matches = getString("0296")
            End If

            ' This copy is taken before escaping and tag insertion, so matchesText holds the
            ' unformatted text that the plain-text body uses near the end.
            matchesText = matches

            matches = matches.Replace("<", "&lt;")
            matches = matches.Replace(">", "&gt;")
            ' "MATCH RULE: 3 FIELD Subject PASS" becomes "<br><br><b>MATCH RULE:</b> 3 <br>FIELD
            ' Subject <br>PASS", with one line per keyword.
            matches = matches.Replace("MATCH RULE:", "<br><br><b>MATCH RULE:</b>")
            matches = matches.Replace("FIELD", "<br>FIELD")
            matches = matches.Replace("PASS", "<br>PASS")
            matches = matches.Replace("RELEASE", "<br>RELEASE")

            ' The leading pair of breaks is removed only when the text actually starts with it, so
            ' the first entry does not begin with blank lines.
            If matches.Length > 8 Then
                If matches.StartsWith("<br><br>", StringComparison.InvariantCultureIgnoreCase) Then
                    matches = matches.Substring(8)
                End If
            End If

            mailStr = mailStr.Replace("%%_RELEASED_MSGS_%%", matches)

            matches = String.Empty

            ' The settings are built as HTML lines with <br> separators, which are later turned
            ' into CRLF for the plain-text body. Booleans concatenated with & print as True or
            ' False.
            setup = "ArchiveFolderPath: " & oSettings.ArchiveFolderPath & "<br>"
            setup = setup & "PickupFolderPath: " & oSettings.PickupFolderPath & "<br>"
            setup = setup & "Fast Mode - Enabled: " & oSettings.UseFastMode & "<br>"
            setup = setup & "Fast Mode - Threshhold: " & oSettings.FastModeThreshold.ToString & "<br>"
            setup = setup & "Limit to AD Users Filter Enabled: " & oSettings.ADFilterEnabled.ToString & "<br>"
            setup = setup & "Use Message Codepage:" & oSettings.UseCodepage.ToString & "<br>"

            setup = setup & "Auto Message Expiry: " & oSettings.ExpiryEnabled.ToString & "<br>"
            setup = setup & "Expiry Retention Age: " & oSettings.ExpiryAgeDAYS.ToString & "<br>"
            setup = setup & "Auto Message Expiry SCL: " & oSettings.ExpirySCLEnabled.ToString & "<br>"
            setup = setup & "Expiry Retention Age SCL: " & oSettings.ExpirySCLAgeDAYS.ToString & "<br>"
            setup = setup & "Expiry SCL Rating: " & oSettings.ExpirySCLRating.ToString & "<br>"

            setup = setup & "Event Log - Events Enabled: " & oSettings.WritePollEvents.ToString & "<br>"
            setup = setup & "Event Log - Whitelist Enabled: " & oSettings.WriteWhitelistEvents.ToString & "<br>"

            setup = setup & "Expiry Processing Interval: " & oSettings.ExpiryProcessIntervalHOURS.ToString & "<br>"
            setup = setup & "Job Processing Interval: " & oSettings.PollingIntervalMS.ToString & "<br>"
            setup = setup & "Whitelist - Max Msg Read Lines: " & oSettings.MaxReadLines.ToString & "<br>"
            setup = setup & "Whitelist - Max Msg Read Lines <Any>: " & oSettings.MaxReadLinesAny.ToString & "<br>"
            setup = setup & "Whitelist - Allow User Whitelist Rules: " & oSettings.WhitelistAcceptUserRules.ToString & "<br>"
            setup = setup & "Whitelist Processing Interval: " & oSettings.WhitelistProcessIntervalMINS.ToString & "<br>"
            setup = setup & "Reports - Sender Override Address: " & oSettings.SenderOverrideAddress.ToString & "<br>"
            setup = setup & "Reports - Link Override Host: " & oSettings.LinkOverrideHost.ToString & "<br>"
            setup = setup & "Reports - Create Digest at StartUp: " & oSettings.CreateDigestAtStartup.ToString & "<br>"


            ' digest settings

            Dim notifyTimes As String = String.Empty
            ' A typed dataset that holds the digest settings, disposed in the Finally below.
            Dim ds As New dsSpamDigest

            ' A failure here does not stop the report; the Catch writes error text into the
            ' settings and exclusion sections instead. If the failure comes after the settings
            ' placeholder is already filled, only the exclusions placeholder gets the error text,
            ' because the second Replace finds no token.
            Try
                If File.Exists(appPath & "\" & digestXML) Then

                    ' IgnoreSchema loads the data into the dataset's existing typed tables and
                    ' ignores any schema inside the file.
                    ds.ReadXml(appPath & "\" & digestXML, XmlReadMode.IgnoreSchema)

                    ' Only the first global row is reported; any further rows are ignored.
                    If ds.tblGlobal.Rows.Count > 0 Then

                        With CType(ds.tblGlobal.Rows(0), dsSpamDigest.tblGlobalRow)

                            ' Each field is checked for null before it is read, because a typed
                            ' row property throws on DBNull. A null field prints the same default
                            ' text as a missing row.
                            If Not .Isg_DigestEnabledNull Then
                                setup = setup & "Spam Digest Enabled: " & .g_DigestEnabled.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Enabled: False<br>"
                            End If

                            If Not .Isg_GlobalEmailNull Then
                                setup = setup & "Spam Digest Copy Address: " & .g_GlobalEmail.ToLower.Trim & "<br>"
                            Else
                                setup = setup & "Spam Digest Copy Address: None<br>"
                            End If

                            If Not .Isg_UseGlobalOverNull Then
                                setup = setup & "Spam Digest Send to Copy Address Only: " & .g_UseGlobalOver.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Send to Copy Address Only: False<br>"
                            End If

                            If Not .Isg_ShowSubjectNull Then
                                setup = setup & "Spam Digest Show Email Subject: " & .g_ShowSubject.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Show Email Subject: False<br>"
                            End If

                            If Not .Isg_FilterSCLNull Then
                                setup = setup & "Spam Digest Filter SCL: " & .g_FilterSCL.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Filter SCL: None<br>"
                            End If

                            If Not .Isg_FilterFromSelfNull Then
                                setup = setup & "Spam Digest Filter Same Sender/Recipient: " & .g_FilterFromSelf.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Filter Same Sender/Recipient: None<br>"
                            End If

                            If Not .Isg_EnableNonUserNull Then
                                setup = setup & "Spam Digest Enable Non User Digest: " & .g_EnableNonUser.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Enable Non User Digest: False<br>"
                            End If

                            If Not .Isg_EnableNotifyNull Then
                                setup = setup & "Spam Digest Notify Enabled: " & .g_EnableNotify.ToString & "<br>"
                            Else
                                setup = setup & "Spam Digest Notify Enabled: False<br>"
                            End If

                        End With

                    Else
                        ' With no global row, the same defaults are listed as for all-null fields.
                        setup = setup & "Spam Digest Enabled: False<br>"
                        setup = setup & "Spam Digest Copy Address: None<br>"
                        setup = setup & "Spam Digest Send to Copy Address Only: False<br>"
                        setup = setup & "Spam Digest Show Email Subject: False<br>"
                        setup = setup & "Spam Digest Filter SCL: None<br>"
                        setup = setup & "Spam Digest Filter Same Sender/Recipient: None<br>"
                        setup = setup & "Spam Digest Enable Non User Digest: False<br>"
                        setup = setup & "Spam Digest Notify Enabled: False<br>"
                    End If


                    ' notify times

                    If ds.tblNotify.Rows.Count > 0 Then

                        ' Only the first notify row is used, and a line is added only for each day
                        ' whose hours value is not null.
                        With CType(ds.tblNotify.Rows(0), dsSpamDigest.tblNotifyRow)

                            If Not .Isn_MONhoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "MON - " & .n_MONhours & "<br>"

                            If Not .Isn_TUEhoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "TUE - " & .n_TUEhours & "<br>"

                            If Not .Isn_WEDhoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "WED - " & .n_WEDhours & "<br>"

                            If Not .Isn_THUhoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "THU - " & .n_THUhours & "<br>"

                            If Not .Isn_FRIhoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "FRI - " & .n_FRIhours & "<br>"

                            If Not .Isn_SAThoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "SAT - " & .n_SAThours & "<br>"

                            If Not .Isn_SUNhoursNull Then notifyTimes = notifyTimes & "Spam Digest Notify Times: " & "SUN - " & .n_SUNhours & "<br>"

                        End With

                    Else
                        ' With no notify row, a single "None" line is used instead of per-day
                        ' lines.
                        notifyTimes = "Spam Digest Notify Times: None<br>"
                    End If

                    ' Pipe characters in the stored hours become spaces, so "8|12" prints as "8
                    ' 12".
                    notifyTimes = notifyTimes.Replace("|", " ")
                    setup = setup & notifyTimes

                    ' The settings placeholder is filled inside this branch and again in the
                    ' file-missing branch, so exactly one of them fills it when no error occurs.
                    mailStr = mailStr.Replace("%%_SETTINGS_%%", setup)
                    ' The plain-text copy is taken after the digest and notify lines are appended,
                    ' so both bodies show the same lines.
                    setupText = setup.Replace("<br>", vbCrLf)
                    setup = String.Empty


                    ' summarize the Spam Digest exclusion List Addresses

                    If ds.tblDomainExclusions.Rows.Count > 0 OrElse ds.tblAddressExclusions.Rows.Count > 0 Then

                        '  build Exclusion list string 

                        For Each dr As dsSpamDigest.tblDomainExclusionsRow In ds.tblDomainExclusions
                            ' Domain exclusions are listed before address exclusions, each
                            ' lowercased, one per line.
                            recip = recip & "Domain:  " & dr.e_Name.ToLower & "<br>"
                        Next

                        For Each dr As dsSpamDigest.tblAddressExclusionsRow In ds.tblAddressExclusions
                            recip = recip & "Address: " & dr.e_Email.ToLower & "<br>"
                        Next

                        mailStr = mailStr.Replace("%%_RECIP_%%", recip)
                        recipText = recip.Replace("<br>", vbCrLf)
                        recip = String.Empty

                    Else
                        ' The HTML keeps a trailing <br>, while the plain-text version is a bare
                        ' sentence.
                        mailStr = mailStr.Replace("%%_RECIP_%%", "No Exclusions found<br>")
                        recipText = "No Exclusions found"
                    End If

                Else
                    ' Without the digest file, default values are listed and the exclusions
                    ' section reports none.
                    setup = setup & "Spam Digest Copy Address: None<br>"
                    setup = setup & "Spam Digest Send to Copy Address Only: False<br>"
                    setup = setup & "Spam Digest Show Email Subject: False<br>"
                    setup = setup & "Spam Digest Filter SCL: None<br>"
                    setup = setup & "Spam Digest Filter Same Sender/Recipient: None<br>"
                    setup = setup & "Spam Digest Enable Non User Digest: False<br>"
                    setup = setup & "Spam Digest Notify Enabled: False<br>"
                    setup = setup & "Spam Digest Notify Times: None<br>"

                    mailStr = mailStr.Replace("%%_SETTINGS_%%", setup)
                    setupText = setup.Replace("<br>", vbCrLf)
                    setup = String.Empty

                    mailStr = mailStr.Replace("%%_RECIP_%%", "No Exclusions found<br>")
                    recipText = "No Exclusions found"
                End If

            Catch ex As Exception

                ' The file path is included so the reader can see which file failed to load.
                mailStr = mailStr.Replace("%%_SETTINGS_%%", "ERROR reading " & appPath & "\" & digestXML & "<br>")
                mailStr = mailStr.Replace("%%_RECIP_%%", "ERROR reading " & appPath & "\" & digestXML)
                setupText = "ERROR reading " & appPath & "\" & digestXML
                recipText = "ERROR reading " & appPath & "\" & digestXML

            Finally
                ' Runs whether or not the read succeeded, so the dataset is released before the
                ' method continues.
                If ds IsNot Nothing Then ds.Dispose()
            End Try

            ' determine if we have a banner logo available.
            Dim logoAvailable As Boolean = False
            Dim logoResource As LinkedResource = Nothing

            ' Logo precedence is userlogo.jpg, then userlogo.gif, then bannerlogo.jpg. If only
            ' userlogo.gif and bannerlogo.jpg exist, the gif is used.
            If File.Exists(appPath & "\userlogo.jpg") OrElse File.Exists(appPath & "\userlogo.gif") Then
                If File.Exists(appPath & "\userlogo.jpg") Then
                    logoAvailable = True
                    logoResource = New LinkedResource(appPath & "\userlogo.jpg", "image/jpeg")
                    ' This ContentId must match the cid:bannerLogo reference placed in the HTML
                    ' below, or mail clients cannot link the image to the tag.
                    logoResource.ContentId = "bannerLogo"
                    logoResource.TransferEncoding = Net.Mime.TransferEncoding.Base64
                End If

                ' The logoAvailable test keeps the gif from replacing an already chosen jpg when
                ' both user files exist.
                If Not logoAvailable AndAlso File.Exists(appPath & "\userlogo.gif") Then
                    logoAvailable = True
                    logoResource = New LinkedResource(appPath & "\userlogo.gif", "image/gif")
                    logoResource.ContentId = "bannerLogo"
                    logoResource.TransferEncoding = Net.Mime.TransferEncoding.Base64
                End If
            ElseIf File.Exists(appPath & "\bannerlogo.jpg") Then
                logoAvailable = True
                logoResource = New LinkedResource(appPath & "\bannerlogo.jpg", "image/jpeg")
                logoResource.ContentId = "bannerLogo"
                logoResource.TransferEncoding = Net.Mime.TransferEncoding.Base64
            End If

            ' Without a logo, the placeholder is removed so no broken image reference is left in
            ' the HTML.
            If logoAvailable Then
                mailStr = mailStr.Replace("%%_LOGO_%%", "<div id='Logo'><img src='cid:bannerLogo' alt='' /></div>")
            Else
                mailStr = mailStr.Replace("%%_LOGO_%%", String.Empty)
            End If

            ' ////// build the plain text message
            With sb
                ' The plain-text body repeats the HTML sections in the same order but uses the
                ' unescaped copies (rulesText, matchesText, setupText, recipText).
                .AppendLine(getString("0297"))
                .AppendLine(Environment.MachineName)
                .AppendLine(getString("0294") & " " & statusReport.statDate.ToLongDateString)
                .AppendLine("SmartIMF Version: " & My.Application.Info.Version.ToString)
                .AppendLine("--------------------------------------------------")
                .AppendLine(String.Empty)
                .AppendLine("[" & getString("0283") & " ]")
                .AppendLine(getString("0285") & " " & statusReport.totalScanned.ToString)
                .AppendLine(getString("0286") & " " & statusReport.totalArrived.ToString)
                .AppendLine(getString("0287") & " " & statusReport.totalReleased.ToString)
                .AppendLine(getString("0288") & " " & statusReport.totalExpired.ToString)
                .AppendLine(String.Empty)
                .AppendLine(getString("0289") & " " & counter.ToString)
                .AppendLine(String.Empty)
                .AppendLine("[" & getString("0284") & " ]")
                .AppendLine("Whitelist : " & statusReport.totalTimeWL.ToString)
                .AppendLine("Msg Expiry: " & statusReport.totalTimeEX.ToString)
                .AppendLine(String.Empty)
                .AppendLine(String.Empty)
                .AppendLine(getString("0241"))
                .AppendLine("--------------------------------------------------")
                ' rulesText already ends each rule with CRLF, so AppendLine leaves a blank line
                ' after the last rule.
                .AppendLine(rulesText)
                .AppendLine(String.Empty)
                .AppendLine(getString("0290"))
                .AppendLine("--------------------------------------------------")
                .AppendLine(String.Empty)
                .AppendLine(matchesText)
                .AppendLine(String.Empty)
                .AppendLine(getString("0291"))
                .AppendLine("--------------------------------------------------")
                .AppendLine(String.Empty)
                .AppendLine(setupText)
                .AppendLine(String.Empty)
                .AppendLine(getString("0292"))
                .AppendLine("--------------------------------------------------")
                .AppendLine(String.Empty)
                .AppendLine(recipText)
                .AppendLine(String.Empty)
            End With

            ' ////// END build the plain text message

            Dim sclt As New System.Net.Mail.SmtpClient
            ' Pickup-directory delivery makes Send write the message as a file into this folder
            ' instead of opening an SMTP connection. A backslash is appended to the configured
            ' path.
            sclt.PickupDirectoryLocation = localPaths.PickupFolderPath & "\"
            sclt.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory

            ' The plain-text view is added first and the HTML view last; in a
            ' multipart/alternative message, clients that can show HTML take the last part.
            Dim textView As AlternateView = AlternateView.CreateAlternateViewFromString(sb.ToString, Encoding.UTF8, "text/plain")
            textView.TransferEncoding = Net.Mime.TransferEncoding.SevenBit
            message.AlternateViews.Add(textView)

            Dim htmlView As AlternateView = AlternateView.CreateAlternateViewFromString(mailStr, Encoding.UTF8, "text/html")

            ' The logo is attached to the HTML view as a linked resource, so the cid reference
            ' resolves within that view.
            If logoAvailable Then htmlView.LinkedResources.Add(logoResource)
            message.AlternateViews.Add(htmlView)

            message.BodyEncoding = Encoding.UTF8
            ' If Send throws, control jumps to the outer Catch, and the reset below does not run,
            ' so the counters remain for the next report.
            sclt.Send(message)

            ' The statistics are cleared, reset and saved only after a successful Send, in that
            ' order, so the stored state matches the reset in-memory state.
            statusReportXML("clear")
            statusReport.reset()
            statusReportXML("save")

            ' toAddress here is the cleaned recipient list and is empty when the report went to
            ' the sender address.
            If oSettings.WritePollEvents Then postEvent(getString("0292") & " " & toAddress, String.Empty, "info")

            RaiseEvent doneWork()

        Catch ex As Exception
            ' The full exception text is logged, and doneWork is still raised so the caller is not
            ' left waiting.
            postEvent("sendStatus Error", ex.ToString, "error")
            RaiseEvent doneWork()
        Finally
            ' Disposing the message closes its views and the logo file the HTML view holds open.
            message.Dispose()
        End Try
    End Sub

End Class
