Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Net.Mail
Imports System.DirectoryServices

''' <summary>
''' Builds one spam digest per directory user, plus an optional combined copy for the global
''' recipients, and writes them all to the pickup folder. Every path out of sendDigest raises
''' doneWork so the service monitor knows the job ended.
''' </summary>
Public NotInheritable Class clsDigest

#Region " Structures "

    'object to store digest formatting Global Settings
    Private Structure settingStruc
        'if true, only CC: this recipients - no digest emails sent to users
        Public CConly As Boolean
        'if true, show the message subject in digest
        Public ShowSubject As Boolean
        'hot link to message, values= Full,Single,None   (Full = show on all items, Single = show only first time item is listed, None = never show Link(s))
        Public ShowLink As String
        'filter to show only message with SCL lower or equal
        Public FilterSCL As Integer    '0 = NONE
        'if true, remove any messages to/from same email address so only user-to-external domain addresses are returned
        Public FilterSame As Boolean    'usually false
        '# of days an expired message is held prior to deletion
        Public ExpDays As Integer
        'path to ASP recent messages web page
        Public ViewRecentPath As String
        'path to ASP View message web page
        Public ViewMessagePath As String
        ''' <summary>
        ''' When true, public folder addresses are kept in the user list and get digests.
        ''' </summary>
        Public EnableNonUser As Boolean
        Public EnableNotify As Boolean
    End Structure

#End Region
#Region " Public Properties "

    'time of previous digest notify job (last message arrival time examined)
    Public prevNotifyTime As DateTime

    'determine if this is a digest notify job (true) or the daily job (false)
    Public isNotify As Boolean
    'event than Main class subscribes to..allows this class to watch for work done/completed
    Public Event doneWork()

#End Region

    'actual routine that does the work of collecting data and send per user summary email messages
    Public Sub sendDigest()
        Dim gSettings As New settingStruc    'setting struc object
        Dim relLogo As LinkedResource = Nothing    'logo file embedded into the HTML part of the message

        If oSettings.WritePollEvents Then
            postEvent("Spam Digest Job", "Started. Notify Job Type: " & isNotify.ToString, "info")
        End If

        Dim currentDigestDate As DateTime = Nothing
        'TOTAL NUMBER of distinct user names in the digest data
        Dim totalUsers As Integer = 0
        'List of recipients that have copies sent to for all full digest messages
        Dim combinedRecipients As Generic.List(Of String)
        'list of individual digest email messages constructed for delivery
        Dim msgsCombined As Generic.List(Of MailMessage)
        'create distinct list of user names
        Dim usersList As Generic.List(Of String)
        Dim hasDigestLogo As Boolean       'set to true if a logo file is detected in the root-folder
        Dim rowGlob As dsSpamDigest.tblGlobalRow
        Dim usrdt() As dsSpamDigest.tblUserListRow
        Dim usrdRow As dsSpamDigest.tblUserListRow
        Dim noRecips As Boolean    'flag to indicate that user name had no digest-able data to report
        Dim spamRows() As String     '0:HTML, 1:PLAIN Text version
        Dim tempUser As String
        ' USER Digest messages (single user recipients)  (HTML and PLAINTEXT)
        Dim msgHtml As AlternateView
        Dim msgTemp As MailMessage
        Dim msgText As AlternateView
        Dim msgUserTO As Generic.List(Of String)    'list of email addresses for individual digest messages
        ' ADMIN Digest message (sent to all recipients)   (HTML and PLAINTEXT)
        Dim msgComHtml As AlternateView
        Dim msgCombinedTemp As MailMessage
        Dim msgComText As AlternateView
        Dim SMTPclient As SmtpClient
        Dim msg As String

        Try
            'fill settings with default values
            gSettings.ExpDays = oSettings.ExpiryAgeDAYS
            gSettings.ShowSubject = False            'dont show Subject
            gSettings.ShowLink = "None"              'don't show View Message URL link
            gSettings.FilterSCL = 0                  'don't filter on Spam Confidence level
            gSettings.FilterSame = False             'false show all matching recipients even if TO: self
            gSettings.CConly = False                 'if true, do NOT prepare individual user digest messages
            gSettings.ViewMessagePath = String.Empty    'path to view message ASP page
            gSettings.ViewRecentPath = String.Empty  'path to show recent messages ASP page
            gSettings.EnableNonUser = False          'if true include public folders as recipients

            'create message struc to hold individual messages to send
            msgsCombined = New Generic.List(Of MailMessage)

            Using DS As New dsSpamDigest
                'read the digest settings file
                Try
                    If IO.File.Exists(appPath & "\" & digestXML) Then
                        ' IgnoreSchema reads into the typed dataset's existing tables. Data that
                        ' does not fit that schema is discarded.
                        DS.ReadXml(appPath & "\" & digestXML, XmlReadMode.IgnoreSchema)
                    Else
                        If oSettings.WritePollEvents Then
                            postEvent(getString("0190"), appPath & "\" & digestXML & " " & getString("0136") & ". " & getString("0275"), "info")
                        End If
                        RaiseEvent doneWork()
                        Exit Sub
                    End If
                Catch ex As Exception
                    postEvent("Digest.sendDigest() Error", appPath & "\" & digestXML & " " & getString("0276"), "error")
                    RaiseEvent doneWork()
                    Exit Sub
                End Try

                ' Only the first tblGlobal row is used. Without one, the job ends with an error
                ' event.
                If DS.tblGlobal.Rows.Count < 1 Then
                    postEvent("Digest.sendDigest() Error", getString("0277"), "error")
                    RaiseEvent doneWork()
                    Exit Sub
                End If

                '----------------------------------------
                ' Fill gSettings struc of settings from the global settings file
                '----------------------------------------
                rowGlob = CType(DS.tblGlobal.Rows(0), dsSpamDigest.tblGlobalRow)
                'disabled notifications
                If rowGlob.Isg_DigestEnabledNull OrElse Not rowGlob.g_DigestEnabled Then
                    If oSettings.WritePollEvents Then
                        postEvent(getString("0190"), getString("0278"), "info")
                    End If
                    RaiseEvent doneWork()
                    Exit Sub
                End If

                'Global recipient(s) for copies of all digest messages sent to users
                If Not rowGlob.Isg_GlobalEmailNull Then
                    combinedRecipients = expandAddressList(rowGlob.g_GlobalEmail.Trim.ToLower)
                    If combinedRecipients Is Nothing Then
                        If oSettings.WritePollEvents Then
                            postEvent(getString("0190"), getString("0300"), "info")
                        End If
                    Else
                        'override with global setting for CC ONLY MESSAGE delivery
                        If Not rowGlob.Isg_UseGlobalOverNull Then
                            ' CConly is applied only when the global list has at least one usable
                            ' address. Users can therefore never be left without a digest and no
                            ' combined copy.
                            gSettings.CConly = rowGlob.g_UseGlobalOver
                        End If
                        If oSettings.WritePollEvents Then
                            postEvent(getString("0299"), rowGlob.g_GlobalEmail.Trim.ToLower, "info")
                        End If
                    End If
                Else
                    If oSettings.WritePollEvents Then
                        postEvent(getString("0190"), getString("0300"), "info")
                    End If
                    combinedRecipients = Nothing
                End If

                'show the message SUBJECT for each message in the digest?
                If Not rowGlob.Isg_ShowSubjectNull Then
                    gSettings.ShowSubject = rowGlob.g_ShowSubject
                End If

                'how to show the message URL hot Link?
                If Not rowGlob.Isg_ShowLinkNull Then
                    ' Option Compare Text makes these cases case-insensitive. Any unlisted value
                    ' falls back to no links.
                    Select Case rowGlob.g_ShowLink.ToLower
                        Case "42"
                            gSettings.ShowLink = "Full"
                        Case "false"
                            gSettings.ShowLink = "None"
                        Case "true"
                            gSettings.ShowLink = "Single"
                        Case Else
                            gSettings.ShowLink = "None" 'don't add any link
                    End Select
                End If

                'Spam Confidence Level Filter (use none OR 1 through 9)
                If Not rowGlob.Isg_FilterSCLNull AndAlso rowGlob.g_FilterSCL <> "None" Then
                    ' A non-numeric value leaves the filter at 0, and anything outside 0 to 9 is
                    ' reset to 0. Zero means no SCL filter.
                    If IsNumeric(rowGlob.g_FilterSCL) Then
                        gSettings.FilterSCL = CInt(rowGlob.g_FilterSCL)
                    End If
                    If gSettings.FilterSCL < 0 OrElse gSettings.FilterSCL > 9 Then
                        gSettings.FilterSCL = 0            'set to none
                    End If
                End If

                'filter digest data where TO: is same as From: (self-msgs)
                If Not rowGlob.Isg_FilterFromSelfNull Then
                    gSettings.FilterSame = rowGlob.g_FilterFromSelf
                End If

                'include non-users (public folders)
                If Not rowGlob.Isg_EnableNonUserNull Then
                    gSettings.EnableNonUser = rowGlob.g_EnableNonUser
                End If

                ' prepare USER names and their recipient addresses
                If Not fillUserList(DS, gSettings.EnableNonUser) Then
                    RaiseEvent doneWork()
                    Exit Sub
                End If

                If DS.tblUserList.Count < 1 Then
                    If oSettings.WritePollEvents Then
                        postEvent(getString("0190"), getString("0301"), "info")
                    End If
                    RaiseEvent doneWork()
                    Exit Sub
                End If

                'decide which type (notify or daily collection) of data to collect
                If isNotify Then
                    'time of last digest notify job
                    currentDigestDate = prevNotifyTime
                Else
                    'just do previous full day of data
                    currentDigestDate = DateAdd(DateInterval.Day, -1, Today)
                End If

                'no previous date of digest notification query is possible
                If currentDigestDate = Date.MinValue Then
                    ' A notify job started without prevNotifyTime still has Date.MinValue, leaving
                    ' no start point for the query.
                    If oSettings.WritePollEvents Then
                        postEvent(getString("0190"), getString("0302"), "info")
                    End If
                    RaiseEvent doneWork()
                    Exit Sub
                End If

                'prepare the digest entries from the archived messages
                If Not fillDigestData(DS, gSettings.FilterSCL, gSettings.FilterSame, currentDigestDate) Then
                    ' No digest rows means no mail at all, including the combined copy.
                    If oSettings.WritePollEvents Then
                        postEvent(getString("0190"), getString("0303") & " " & currentDigestDate.ToShortDateString & ". " & getString("0304"), "info")
                    End If
                    RaiseEvent doneWork()
                    Exit Sub
                End If

                '-----
                'SETUP LINKED RESOURCE for LOGO if the file is detected in the root folder
                hasDigestLogo = False
                ' Precedence is userlogo.jpg, then userlogo.gif, then the legacy bannerlogo.jpg.
                ' Only one logo is embedded.
                If IO.File.Exists(appPath & "\userlogo.jpg") OrElse IO.File.Exists(appPath & "\userlogo.gif") Then
                    If IO.File.Exists(appPath & "\userlogo.jpg") Then
                        hasDigestLogo = True
                        relLogo = New LinkedResource(appPath & "\userlogo.jpg", "image/jpeg")
                        relLogo.ContentId = "bannerLogo"
                        relLogo.TransferEncoding = Net.Mime.TransferEncoding.Base64
                    End If
                    If hasDigestLogo = False AndAlso IO.File.Exists(appPath & "\userlogo.gif") Then
                        hasDigestLogo = True
                        relLogo = New LinkedResource(appPath & "\userlogo.gif", "image/gif")
                        relLogo.ContentId = "bannerLogo"
                        relLogo.TransferEncoding = Net.Mime.TransferEncoding.Base64
                    End If
                ElseIf IO.File.Exists(appPath & "\bannerlogo.jpg") Then
                    'legacy file name
                    hasDigestLogo = True
                    relLogo = New LinkedResource(appPath & "\bannerlogo.jpg", "image/jpeg")
                    relLogo.ContentId = "bannerLogo"
                    relLogo.TransferEncoding = Net.Mime.TransferEncoding.Base64
                End If

                '--------------------------
                'set up URL paths for viewing the specfic message and the recent messages page
                If oSettings.LinkOverrideHost <> Nothing AndAlso oSettings.LinkOverrideHost.Length > 0 Then
                    ' ViewMessagePath must end with "Message=" because archive file names are
                    ' appended directly. The language is the first two characters of
                    ' DisplayCulture.
                    If oSettings.LinkOverrideHost.EndsWith("/") Then
                        'user defined host name for generating message URL link
                        gSettings.ViewMessagePath = oSettings.LinkOverrideHost & "SmartIMF/default.asp?lang=" & oSettings.DisplayCulture.Substring(0, 2) & "&Message="      'MUST END WITH EQUAL SIGN for start of query string!
                        gSettings.ViewRecentPath = oSettings.LinkOverrideHost & "SmartIMF/recent.asp?lang=" & oSettings.DisplayCulture.Substring(0, 2)
                    Else
                        'no trailing slash so we add '/' before page names
                        gSettings.ViewMessagePath = oSettings.LinkOverrideHost & "/SmartIMF/default.asp?lang=" & oSettings.DisplayCulture.Substring(0, 2) & "&Message="
                        gSettings.ViewRecentPath = oSettings.LinkOverrideHost & "/SmartIMF/recent.asp?lang=" & oSettings.DisplayCulture.Substring(0, 2)
                    End If
                Else
                    'default to generate full URL link to the current machine name
                    gSettings.ViewMessagePath = "https://" & System.Environment.MachineName & "/SmartIMF/default.asp?lang=" & oSettings.DisplayCulture.Substring(0, 2) & "&Message="
                    gSettings.ViewRecentPath = "https://" & System.Environment.MachineName & "/SmartIMF/recent.asp?lang=" & oSettings.DisplayCulture.Substring(0, 2)
                End If

                'buffers for the combined (global recipient) digest - 0:HTML, 1:PLAIN TEXT
                Dim combinedRows(1) As String
                'buffers for a single user's digest - 0:HTML, 1:PLAIN TEXT
                Dim msgBody(1) As String

                ' tblUserList has one row per address, so names are reduced to a distinct list.
                ' Sorting by u_Name fixes the order of users in the combined copy.
                usersList = New Generic.List(Of String)
                'unique list of user names, sorted by name
                usrdt = CType(DS.tblUserList.Select(String.Empty, "u_Name"), dsSpamDigest.tblUserListRow())
                For Each usrdRow In usrdt
                    If usersList.Contains(usrdRow.u_Name) = False Then
                        usersList.Add(usrdRow.u_Name)
                    End If
                Next usrdRow

                usrdt = Nothing

                totalUsers = usersList.Count

                'GO THROUGH USERS & CREATE DIGEST ROWS FOR EACH USER'S RECIPIENTS
                For Each tempUser In usersList
                    noRecips = False
                    ' An empty or Nothing first element means this user has no rows, so neither
                    ' the user digest nor the combined copy gets anything from them. Nothing in
                    ' place of the pair (createSpamRows failed) skips this user alone.
                    spamRows = createSpamRows(DS, tempUser, gSettings)
                    If spamRows Is Nothing OrElse spamRows(0) Is Nothing Then
                        noRecips = True
                    ElseIf spamRows(0).Length < 1 Then
                        noRecips = True
                    End If

                    If Not noRecips Then
                        'ACCUMULATE USER'S ROWS INTO THE COMBINED GLOBAL DIGEST
                        If combinedRecipients IsNot Nothing Then
                            ' The combined copy receives every user's sections, even when CConly
                            ' suppresses the individual messages.
                            combinedRows(0) &= spamRows(0)
                            combinedRows(1) &= spamRows(1)
                        End If

                        'PREPARE INDIVIDUAL USER DIGEST MESSAGE
                        If Not gSettings.CConly Then
                            msgBody = createMSGbody(tempUser, currentDigestDate, gSettings, hasDigestLogo)
                            msgBody(0) = msgBody(0).Replace("%%_ENTRY_%%", spamRows(0))
                            msgBody(1) = msgBody(1).Replace("%%_ENTRY_%%", spamRows(1))

                            msgText = AlternateView.CreateAlternateViewFromString(msgBody(1), System.Text.Encoding.UTF8, "text/plain")
                            msgText.TransferEncoding = Net.Mime.TransferEncoding.SevenBit
                            msgHtml = AlternateView.CreateAlternateViewFromString(msgBody(0), System.Text.Encoding.UTF8, "text/html")

                            If hasDigestLogo Then msgHtml.LinkedResources.Add(relLogo)

                            ' The recipients come from the user list. When none are found,
                            ' createMessage logs the problem and the user is skipped.
                            msgUserTO = getMsgRecipient(DS, tempUser)
                            msgTemp = createMessage(msgHtml, msgText, msgUserTO, tempUser, False)
                            If msgTemp IsNot Nothing Then msgsCombined.Add(msgTemp)
                        End If
                    End If
                Next

                'CREATE THE FINAL GLOBAL RECIPIENT'S DIGEST MESSAGE
                If combinedRecipients IsNot Nothing AndAlso combinedRows(0).Length > 1 Then
                    ' The combined copy uses the same template, with a fixed heading string in
                    ' place of a user name.
                    msgBody = createMSGbody(getString("0332"), currentDigestDate, gSettings, hasDigestLogo)
                    msgBody(0) = msgBody(0).Replace("%%_ENTRY_%%", combinedRows(0))
                    msgBody(1) = msgBody(1).Replace("%%_ENTRY_%%", combinedRows(1))

                    msgComText = AlternateView.CreateAlternateViewFromString(msgBody(1), System.Text.Encoding.UTF8, "text/plain")
                    msgComText.TransferEncoding = Net.Mime.TransferEncoding.SevenBit
                    msgComHtml = AlternateView.CreateAlternateViewFromString(msgBody(0), System.Text.Encoding.UTF8, "text/html")

                    If hasDigestLogo Then msgComHtml.LinkedResources.Add(relLogo)

                    msgCombinedTemp = createMessage(msgComHtml, msgComText, combinedRecipients, String.Empty, True)
                    If msgCombinedTemp IsNot Nothing Then msgsCombined.Add(msgCombinedTemp)
                End If

            End Using       'dataset

            ' All messages are built before sending starts. If one Send fails, the earlier files
            ' already sit in the pickup folder and the rest are not written.
            Try
                'send all stored digest messages to the pickup folder
                If msgsCombined.Count > 0 Then
                    SMTPclient = New SmtpClient
                    ' With a pickup directory, SmtpClient writes each message as a file for the
                    ' mail server to collect and opens no network connection.
                    SMTPclient.PickupDirectoryLocation = localPaths.PickupFolderPath & "\"
                    SMTPclient.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                    For Each m As MailMessage In msgsCombined
                        SMTPclient.Send(m)
                    Next
                End If

                If oSettings.WritePollEvents Then
                    'summary information about this sending cycle
                    msg = String.Empty
                    msg &= "From Date/Time: " & currentDigestDate.ToString & vbCrLf
                    msg &= "To Date/Time: " & Now.ToString & vbCrLf & vbCrLf
                    msg &= "Notify Digest: " & isNotify.ToString & vbCrLf
                    msg &= "Show Subject: " & gSettings.ShowSubject.ToString & vbCrLf
                    msg &= "Show Msg URL Link: " & gSettings.ShowLink & vbCrLf
                    msg &= "Limit to SCL: " & gSettings.FilterSCL.ToString & vbCrLf
                    msg &= "Filter Same Sender/Recipient: " & gSettings.FilterSame.ToString & vbCrLf
                    msg &= "Enable Public Folder Digest:" & gSettings.EnableNonUser.ToString & vbCrLf
                    msg &= "Total Users to attempt digest creation: " & totalUsers.ToString & vbCrLf
                    msg &= "Total Messages sent: " & msgsCombined.Count.ToString
                    postEvent("Spam Digest Job", msg, "info")
                End If

                'tell service monitor that the work is done
                RaiseEvent doneWork()

            Catch ex As Exception
                postEvent("Digest.sendDigest Send Error", ex.ToString, "error")
                RaiseEvent doneWork()
                Exit Sub
            Finally
                ' Disposing the messages closes their views and the logo file they hold open.
                For Each m As MailMessage In msgsCombined
                    m.Dispose()
                Next
                If relLogo IsNot Nothing Then relLogo.Dispose()
                If SMTPclient IsNot Nothing Then SMTPclient.Dispose()
            End Try

        Catch ex As Exception
            postEvent("Digest.sendDigest General Error", ex.ToString, "error")
            'tell service monitor that the work is done
            RaiseEvent doneWork()
        End Try

    End Sub

    '======================================================
    'create mail messages from inputs
    '======================================================

    Private Function createMessage(ByVal htmlBody As AlternateView, ByVal plainBody As AlternateView, ByVal Reciplist As Generic.List(Of String), ByVal userName As String, ByVal combined As Boolean) As MailMessage
        ' Returns Nothing when there is no recipient list or when any step fails, for example an
        ' address that MailAddress cannot parse. That user's digest is then left out.
        Dim rv As MailMessage
        Try
            rv = New MailMessage
            rv.From = senderEmailAddress         'default sender address
            If combined Then
                ' The combined copy is titled with the machine name, and user copies with the user
                ' name.
                rv.Subject = getString("0305") & " " & Environment.MachineName
            Else
                rv.Subject = getString("0306") & " " & userName
            End If

            If Reciplist Is Nothing Then
                postEvent(getString("0307"), getString("0308") & " " & userName & " " & getString("0094"), "error")
                'no valid message can be created
                Return Nothing
            Else
                'this digest message may have one or more total recipients
                For Each sRecip As String In Reciplist
                    rv.To.Add(sRecip)
                Next
                ' The plain view is added before the HTML view. Mail clients prefer the last
                ' alternative, so HTML shows where supported.
                rv.AlternateViews.Add(plainBody)
                rv.AlternateViews.Add(htmlBody)
            End If
            Return rv
        Catch ex As Exception
            postEvent("Digest.createMessage Error", ex.ToString, "error")
            Return Nothing      'flag that message was not completed
        End Try
    End Function

    ''' <summary> create an email message header and banner sections for the users or global recipient(s) digest summary email
    ''' </summary>
    ''' <param name="username">user name shown in the digest message</param>
    ''' <param name="tDate">Date and Time of the start of the digest collection period</param>
    ''' <param name="gSettings">structure with global digest summary mail contents settings</param>
    ''' <param name="hasLogo">true if a logo is embedded in the HTML version</param>
    ''' <returns>two strings: 0 = HTML and 1 = plain text version of the message body</returns>
    Private Function createMSGbody(ByVal username As String, ByVal tDate As DateTime, ByRef gSettings As settingStruc, ByVal hasLogo As Boolean) As String()
        ' Fills the SD_HTML_BODY and SD_TEXT_BODY templates. %%_ENTRY_%% is left for the caller to
        ' replace with the digest rows. gSettings is only read here. Returns Nothing on error.
        Try
            Dim body(1) As String    '0) html, 1) text

            body(0) = My.Resources.SD_HTML_BODY
            body(1) = My.Resources.SD_TEXT_BODY
            body(0) = body(0).Replace("%%_USERNAME_%%", username)
            body(1) = body(1).Replace("%%_USERNAME_%%", username)

            'replace ARRIVED and DELETED substitution tokens
            If isNotify Then
                body(0) = body(0).Replace("%%_ARRIVED_%%", getString("0309") & " " & getString("0334") & " <strong>" & tDate.ToString & " </strong>")
                ' The deletion date is the period start plus ExpDays. A start on day 10 with
                ' ExpDays 14 shows day 24. Notify jobs show the full start time in HTML but only
                ' the date in text.
                body(0) = body(0).Replace("%%_DELETED_%%", getString("0310") & " <strong>" & DateAdd(DateInterval.Day, CDbl(gSettings.ExpDays), tDate).ToShortDateString() & " </strong>")

                'TEXT BUFFER
                body(1) = body(1).Replace("%%_ARRIVED_%%", getString("0309") & " " & getString("0334") & " " & tDate.ToShortDateString())
                body(1) = body(1).Replace("%%_DELETED_%%", getString("0310") & " " & DateAdd(DateInterval.Day, CDbl(gSettings.ExpDays), tDate).ToShortDateString())
            Else
                body(0) = body(0).Replace("%%_ARRIVED_%%", getString("0309") + " " + getString("0333") + " <strong>" + tDate.ToShortDateString() + " </strong>")
                body(0) = body(0).Replace("%%_DELETED_%%", getString("0310") + " <strong>" + DateAdd(DateInterval.Day, CDbl(gSettings.ExpDays), tDate).ToShortDateString() + " </strong>")

                'TEXT BUFFER
                body(1) = body(1).Replace("%%_ARRIVED_%%", getString("0309") + " " + getString("0333") + " " + tDate.ToShortDateString())
                body(1) = body(1).Replace("%%_DELETED_%%", getString("0310") + " " + DateAdd(DateInterval.Day, CDbl(gSettings.ExpDays), tDate).ToShortDateString())
            End If

            'replace digest report configuration setting data for sender self filter and SCL filter
            If gSettings.FilterSCL = 0 Then
                body(0) = body(0).Replace("%%_SCL_%%", getString("0311") + " " + getString("0313"))
                body(1) = body(1).Replace("%%_SCL_%%", getString("0311") + " " + getString("0313"))
            Else
                body(0) = body(0).Replace("%%_SCL_%%", getString("0311") + " " + gSettings.FilterSCL.ToString())
                body(1) = body(1).Replace("%%_SCL_%%", getString("0311") + " " + gSettings.FilterSCL.ToString())
            End If
            If gSettings.FilterSame = True Then
                body(0) = body(0).Replace("%%_SSR_FILTER_%%", getString("0312") + " " + getString("0314"))
                body(1) = body(1).Replace("%%_SSR_FILTER_%%", getString("0312") + " " + getString("0314"))
            Else
                body(0) = body(0).Replace("%%_SSR_FILTER_%%", getString("0312") + " " + getString("0315"))
                body(1) = body(1).Replace("%%_SSR_FILTER_%%", getString("0312") + " " + getString("0315"))
            End If

            '-----
            'release message notice
            If gSettings.ShowLink <> "None" Then
                body(0) = body(0).Replace("%%_RELEASE_MSG_%%", getString("0218"))
                body(1) = body(1).Replace("%%_RELEASE_MSG_%%", getString("0217"))
            Else
                body(0) = body(0).Replace("%%_RELEASE_MSG_%%", getString("0216"))
                body(1) = body(1).Replace("%%_RELEASE_MSG_%%", getString("0216"))
            End If
            body(0) = body(0).Replace("%%_VERSION_%%", My.Application.Info.Version.ToString)
            body(1) = body(1).Replace("%%_VERSION_%%", My.Application.Info.Version.ToString)

            '----------
            'if we have the logo file, reference it from the HTML version
            If hasLogo Then
                ' "cid:bannerLogo" must match the ContentId given to the logo resource in
                ' sendDigest, or the image will not resolve.
                body(0) = body(0).Replace("%%_LOGO_%%", "<div id='Logo'><img src='cid:bannerLogo' alt='' /></div>")
            Else
                body(0) = body(0).Replace("%%_LOGO_%%", String.Empty)
            End If

            Return body
        Catch ex As Exception
            postEvent("Digest.createMSGbody Error", ex.ToString, "error")
            Return Nothing      'flag that message body was not completed
        End Try
    End Function

    'builds the digest sections and rows (HTML and plain text) for one user, grouped by recipient
    Private Function createSpamRows(ByRef DS As dsSpamDigest, ByVal username As String, ByRef gSettings As settingStruc) As String()
        Dim linkTag As String             'extra query string tag added to message links
        Dim alternateRowColor As Boolean  'alternate gray lines for digest rows
        Dim usersRecips As Generic.List(Of String)
        Dim userFilter As String
        Dim rowCount As Integer           'number of rows in the current recipient section
        Dim firstitemON As Boolean        'true after the first link was added (ShowLink = Single)
        Dim STR() As String               '0: html, 1: text
        Dim digestsSTR As String          'builder for the html rows
        Dim digestsText As String         'builder for the plain text rows
        Dim dt() As dsSpamDigest.tblDigestDataRow
        Dim dr As dsSpamDigest.tblDigestDataRow
        Dim rcpt As String
        Dim rcptFilter As String
        Dim recentLink As String
        Dim dashLine As String
        Dim RecipsDT() As dsSpamDigest.tblDigestDataRow
        Dim sSectionHTML As String
        Dim sectionText As String
        Dim viewTabLnk As String          'link to the current message
        Dim drr As dsSpamDigest.tblDigestDataRow
        Dim sMSGtotSTR As String
        Dim sMSGtotTXT As String
        Dim Msgfrom As String

        Try
            STR = New String(1) {}
            firstitemON = False
            alternateRowColor = False
            rowCount = 0
            linkTag = String.Empty
            ' The extra query tag depends on WhitelistAcceptUserRules, compared
            ' case-insensitively. Any value other than single or domain adds no tag.
            Select Case oSettings.WhitelistAcceptUserRules.ToLower
                Case "single"
                    linkTag = "&R4e0te=B8q7D"
                Case "domain"
                    linkTag = "&R4e0te=683A6eC"
            End Select

            digestsSTR = String.Empty
            digestsText = String.Empty

            '-----
            'CREATE DISTINCT RECIPIENTS LIST for the user
            userFilter = EscapeApostrophe(username)
            usersRecips = New Generic.List(Of String)
            dt = CType(DS.tblDigestData.Select("d_Name ='" & userFilter & "'", "d_Recipient"), dsSpamDigest.tblDigestDataRow())
            For Each dr In dt
                If usersRecips.Contains(dr.d_Recipient) = False Then
                    usersRecips.Add(dr.d_Recipient)
                End If
            Next dr
            dt = Nothing

            For Each rcpt In usersRecips
                ' Row shading restarts with the normal class at the top of every recipient
                ' section.
                alternateRowColor = False
                ' Names and addresses are used inside DataTable.Select filter strings. An
                ' unescaped apostrophe would end the quoted literal and break the expression.
                rcptFilter = EscapeApostrophe(rcpt)
                'get all messages for the user name + recipient
                RecipsDT = CType(DS.tblDigestData.Select("d_Name ='" & userFilter & "' AND d_Recipient = '" & rcptFilter & "'", "d_EMLscl"), dsSpamDigest.tblDigestDataRow())

                For Each drr In RecipsDT
                    sMSGtotSTR = My.Resources.SD_HTML_ROW
                    sMSGtotTXT = My.Resources.SD_TEXT_ROW

                    'alternate the row color
                    If alternateRowColor Then
                        sMSGtotSTR = sMSGtotSTR.Replace("%%_ROW_CLASS_%%", "tALT")
                        alternateRowColor = False
                    Else
                        sMSGtotSTR = sMSGtotSTR.Replace("%%_ROW_CLASS_%%", "tNOR")
                        alternateRowColor = True
                    End If

                    'use x-sender address, else the From: value
                    Msgfrom = String.Empty
                    If drr.d_Sender.Length < 1 Then
                        Msgfrom = drr.d_EMLfrom
                    Else
                        Msgfrom = drr.d_Sender
                    End If

                    ' Values longer than 50 characters are cut to 47 characters plus "...", giving
                    ' exactly 50. The HTML copy is HTML-encoded and the text copy is not.
                    If Msgfrom.Length > 50 Then
                        sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_FROM_%%", System.Net.WebUtility.HtmlEncode(Msgfrom.Substring(0, 47) + "..."))
                        sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_FROM_%%", Msgfrom.Substring(0, 47) + "...")
                    Else
                        sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_FROM_%%", System.Net.WebUtility.HtmlEncode(Msgfrom.Trim()))
                        sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_FROM_%%", Msgfrom.Trim())
                    End If

                    'add the scl to the row
                    sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_SCL_%%", "&nbsp;&nbsp;" + Left(drr.d_EMLscl.Trim, 1))
                    ' Only the first character of the trimmed SCL value is shown, none for a
                    ' message without X-SCL. In HTML it is padded with two non-breaking spaces.
                    sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_SCL_%%", Left(drr.d_EMLscl.Trim, 1))
                    If gSettings.ShowSubject Then
                        If drr.d_EMLsubj.Trim.Length > 50 Then
                            sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_SUBJECT_%%", System.Net.WebUtility.HtmlEncode(drr.d_EMLsubj.Trim.Substring(0, 47) + "..."))
                            sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_SUBJECT_%%", drr.d_EMLsubj.Trim.Substring(0, 47) + "...")
                        Else
                            sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_SUBJECT_%%", System.Net.WebUtility.HtmlEncode(drr.d_EMLsubj.Trim))
                            sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_SUBJECT_%%", drr.d_EMLsubj.Trim)
                        End If
                    Else
                        sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_SUBJECT_%%", String.Empty)
                        sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_SUBJECT_%%", String.Empty)
                    End If

                    'link to the view message page
                    viewTabLnk = gSettings.ViewMessagePath + drr.d_EMLpath + linkTag

                    ' The view link is ViewMessagePath + archive file name + linkTag, and it is
                    ' used for both the href and the plain-text line.
                    Select Case gSettings.ShowLink
                        Case "Full"
                            sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_LINK_%%", "<a href=""" + viewTabLnk + """>" + getString("0319") + "</a>")
                            sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_LINK_%%", viewTabLnk)
                        ' firstitemON is set once per user and is not reset per recipient.
                        ' "Single" therefore links only the first row of the whole user digest,
                        ' not the first row of each section.
                        Case "Single"
                            'only the first row gets the link
                            If firstitemON = False Then
                                sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_LINK_%%", "<a href=""" + viewTabLnk + """>" + getString("0319") + "</a>")
                                sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_LINK_%%", viewTabLnk)
                                firstitemON = True
                            Else
                                sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_LINK_%%", String.Empty)
                                sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_LINK_%%", String.Empty)
                            End If
                        Case Else
                            sMSGtotSTR = sMSGtotSTR.Replace("%%_MSG_LINK_%%", String.Empty)
                            sMSGtotTXT = sMSGtotTXT.Replace("%%_MSG_LINK_%%", String.Empty)
                    End Select

                    digestsSTR &= sMSGtotSTR
                    digestsText = digestsText & sMSGtotTXT & vbCrLf
                    rowCount += 1
                Next
                'end per-recipient message loop

                digestsText = digestsText.Replace("%%_G_FROM_%%", getString("0316"))
                ' The column captions are replaced once per section, after all rows of that
                ' recipient have been appended.
                digestsText = digestsText.Replace("%%_G_SUBJ_%%", getString("0317"))

                'create the plain text section title
                sectionText = String.Empty
                recentLink = String.Empty
                dashLine = String.Empty
                If gSettings.ShowLink = "Full" Then
                    recentLink = gSettings.ViewRecentPath
                End If
                ' The dash line length is the address length plus the digit count of rowCount plus
                ' 13. An address of 20 characters with 12 rows gives 20 + 2 + 13 = 35 dashes.
                dashLine = New String("-"c, rcpt.Trim.Length + rowCount.ToString.Length + 13)
                sectionText = vbCrLf & vbCrLf & dashLine & vbCrLf & getString("0273") & " " & rcpt.Trim.ToLower & " (" & rowCount.ToString & ") " & recentLink & vbCrLf & dashLine & vbCrLf & vbCrLf

                'create the html section
                sSectionHTML = My.Resources.SD_HTML_SECTION
                recentLink = String.Empty
                If gSettings.ShowLink = "Full" Then
                    ' The recent-messages link appears in section titles only in "Full" mode. In
                    ' HTML it carries linkTag; in the text version it is the bare path.
                    recentLink = "<a href=""" & gSettings.ViewRecentPath & linkTag & """>" & getString("0318") & "</a>"
                End If
                sSectionHTML = sSectionHTML.Replace("%%_RECIP_%%", rcpt.Trim.ToLower & " (" & rowCount.ToString & ") " & recentLink)
                sSectionHTML = sSectionHTML.Replace("%%_G_ADDR_%%", getString("0273"))
                sSectionHTML = sSectionHTML.Replace("%%_G_SENDER_%%", getString("0316"))
                sSectionHTML = sSectionHTML.Replace("%%_G_SUBJECT_%%", getString("0317"))
                sSectionHTML = sSectionHTML.Replace("%%_ROWS_%%", digestsSTR)

                STR(0) &= sSectionHTML
                STR(1) &= sectionText & digestsText & vbCrLf

                'reset for the next recipient
                rowCount = 0
                digestsSTR = String.Empty
                digestsText = String.Empty
            Next

            ' When the user has no digest rows, both elements stay Nothing, and sendDigest treats
            ' that as no recipients.
            Return STR

        Catch ex As Exception
            postEvent("Digest.createSpamRows Error", ex.ToString, "error")
            Return Nothing
        End Try

    End Function

    'query the directory for mail enabled users and fill the user list with their SMTP addresses and digest recipient
    Private Function fillUserList(ByRef DS As dsSpamDigest, ByVal EnableNonUser As Boolean) As Boolean
        Dim eAddrList As Generic.List(Of String)
        Dim eDomainList As Generic.List(Of String)
        Dim DexlusionDR As dsSpamDigest.tblDomainExclusionsRow
        Dim AexlusionDR As dsSpamDigest.tblAddressExclusionsRow

        Try
            ' A DirectoryEntry without a path binds to the current domain, so the search covers
            ' that domain's subtree.
            Using objSearchRoot As New DirectoryEntry
                Using objSearcher As New DirectorySearcher(objSearchRoot)

                    objSearcher.SearchScope = SearchScope.Subtree
                    ' Matches mail-enabled mailbox users, groups and public folders, identified by
                    ' a mailnickname value plus homeMDB or msExchHomeServerName for persons.
                    objSearcher.Filter = "(&(&(&(mailnickname=*)(|(&(objectCategory=person)(objectClass=user)(|(homeMDB=*)(msExchHomeServerName=*)))(objectCategory=group)(objectCategory=publicFolder)))))"
                    objSearcher.PropertiesToLoad.Add("cn")
                    objSearcher.PropertiesToLoad.Add("proxyAddresses")
                    'returns the objectCategory so users, groups and public folders can be told apart
                    objSearcher.PropertiesToLoad.Add("objectCategory")
                    ' Only property names come back from the search, so each value is read through
                    ' GetDirectoryEntry below.
                    objSearcher.PropertyNamesOnly = True

                    'sorts users by cn
                    ' Mono's DirectorySearcher has no Sort (it throws NotImplementedException), so the
                    ' results come in the directory's order; Mono's filter parser takes no blanks between terms.
                    ' Results are sorted by cn, and the page size of 500 set below makes FindAll
                    ' page through more entries than one server result limit.

                    'get 500 users per query page
                    objSearcher.PageSize = 500

                    '========================
                    ' GET EXCLUDED DOMAINS
                    '========================
                    eDomainList = New Generic.List(Of String)
                    For Each DexlusionDR In DS.tblDomainExclusions
                        eDomainList.Add(DexlusionDR.e_Name.ToLower())
                    Next DexlusionDR

                    '========================
                    ' GET EXCLUDED ADDRESSES
                    '========================
                    eAddrList = New Generic.List(Of String)
                    For Each AexlusionDR In DS.tblAddressExclusions
                        eAddrList.Add(AexlusionDR.e_Email.ToLower())
                    Next AexlusionDR

                    '========================
                    ' GET ALL USERS IN THE CORPORATE EMAIL DIRECTORY
                    Using result As SearchResultCollection = objSearcher.FindAll()

                        For Each sResult As SearchResult In result
                            'one user per iteration
                            Dim userName As String = sResult.GetDirectoryEntry().Properties("cn").Value.ToString.Trim
                            ' A failure while reading one directory entry is logged with its name
                            ' and skips that entry's remaining addresses. Other entries continue.
                            Try
                                For Each Emailaddress As String In sResult.GetDirectoryEntry().Properties("proxyAddresses")

                                    ' An upper-case "SMTP:" prefix marks the primary address and a
                                    ' lower-case one a secondary. The length check requires at
                                    ' least two characters after the prefix.
                                    Dim isPrimary As Boolean = False
                                    'uppercase SMTP: marks the primary address
                                    If Emailaddress.StartsWith("SMTP:") AndAlso Emailaddress.Length > 6 Then
                                        isPrimary = True
                                    End If

                                    If Emailaddress.ToLower.StartsWith("smtp:") AndAlso Emailaddress.Length > 6 Then
                                        'directory object type: G = group, F = public folder, U = user
                                        Dim Category As String = sResult.GetDirectoryEntry().Properties("objectCategory").Value.ToString
                                        Dim objType As String = String.Empty
                                        ' Objects whose category matches none of these leave
                                        ' objType empty and are kept like users.
                                        If Category.Contains("CN=Group") Then
                                            objType = "G"
                                        ElseIf Category.Contains("CN=ms-Exch-Public-Folder") Then
                                            objType = "F"
                                        ElseIf Category.Contains("CN=Person") Then
                                            objType = "U"
                                        End If

                                        'boolean flag for exclusions listing
                                        Dim isExcep As Boolean = False
                                        ' Substring(5) drops the five-character "smtp:" prefix.
                                        ' The remainder, in lower case, is the key used both for
                                        ' exclusions and for matching archived recipients.
                                        Dim smtpRemainder As String = Emailaddress.Substring(5).Trim.ToLower
                                        ' The domain is the part after the first "@". It is
                                        ' checked first, then the public-folder rule, then the
                                        ' full address, and the first hit excludes the address.
                                        Dim EmailTemp() As String = smtpRemainder.Split("@"c)

                                        'check if the domain is in the exclusions list
                                        If eDomainList.Contains(EmailTemp(1).ToLower) Then
                                            isExcep = True
                                        End If

                                        'public folders only when non-users are enabled
                                        If Not isExcep AndAlso Not EnableNonUser AndAlso objType = "F" Then
                                            isExcep = True
                                        End If

                                        'check if FULL email address is in the exclusions list
                                        If Not isExcep AndAlso eAddrList.Contains(smtpRemainder) Then
                                            isExcep = True
                                        End If

                                        If Not isExcep Then
                                            Dim usrdr As dsSpamDigest.tblUserListRow = DS.tblUserList.NewtblUserListRow

                                            usrdr.u_Name = userName
                                            ' One row is added per accepted SMTP address, so a
                                            ' user with three addresses has three rows sharing the
                                            ' same u_Name.
                                            usrdr.u_EmailTEST = smtpRemainder
                                            'default digest TO: value is the directory address
                                            usrdr.u_DigestTO = smtpRemainder
                                            usrdr.u_DefaultSMTP = isPrimary

                                            'use the digest recipient of the user if one is defined
                                            For Each DigestRecip As dsSpamDigest.tblDigestRecipientsRow In DS.tblDigestRecipients
                                                ' Option Compare Text makes this name comparison
                                                ' case-insensitive. The first matching digest
                                                ' recipient wins.
                                                If DigestRecip.a_Name = userName Then
                                                    usrdr.u_DigestTO = DigestRecip.a_DigestEmail.ToLower
                                                    ' Clearing u_DefaultSMTP makes getMsgRecipient skip
                                                    ' the primary-address lookup and use the override,
                                                    ' which may be a list.
                                                    usrdr.u_DefaultSMTP = False
                                                    Exit For
                                                End If
                                            Next

                                            DS.tblUserList.AddtblUserListRow(usrdr)
                                        End If
                                    End If
                                Next
                            Catch ex As Exception
                                postEvent("Digest.fillUsers() Error", "User: " + userName + vbCrLf + ex.ToString, "error")
                            End Try

                        Next
                    End Using

                End Using
            End Using

            Return True
        Catch ex As Exception
            postEvent("Digest.fillUsers() Error", ex.ToString, "error")
            Return False
        End Try

    End Function

    ''' <summary>fill the digest data table from the archived .eml files of the digest period, one row per valid recipient
    ''' </summary>
    ''' <param name="DS">digest data set</param>
    ''' <param name="FilterSCL">numeric value (1-9, 0 = no filter)</param>
    ''' <param name="FilterSame">if true, skip all messages sent to self</param>
    ''' <param name="testDate">start of the digest period</param>
    ''' <returns>true if any digest data was collected</returns>
    Private Function fillDigestData(ByRef DS As dsSpamDigest, ByVal FilterSCL As Integer, ByVal FilterSame As Boolean, ByVal testDate As Date) As Boolean
        Dim archiveDir As DirectoryInfo
        Dim amsgFile() As FileInfo
        Dim head As EMLheaderD
        Dim msgFileInfo As FileInfo
        Dim fileIsDigestable As Boolean
        Dim recips() As String
        Dim recip As String
        Dim skipEntry As Boolean
        Dim userName As String
        Dim sclChar As String
        Dim sclValue As Integer
        Dim digestRow As dsSpamDigest.tblDigestDataRow

        Try
            archiveDir = New DirectoryInfo(localPaths.ArchiveFolderPath)
            If archiveDir.Exists Then
                amsgFile = archiveDir.GetFiles("*.EML", SearchOption.TopDirectoryOnly)
                'no archived messages
                If amsgFile.Length < 1 Then
                    Return False
                End If

                For Each msgFileInfo In amsgFile
                    fileIsDigestable = False
                    ' Notify jobs take files written strictly after the last notify time, compared
                    ' to the tick. Daily jobs take files whose write date equals testDate, which
                    ' is yesterday at midnight. For the daily case this compares calendar days
                    ' only.
                    If isNotify Then
                        'notify job: files written after the last notify time
                        fileIsDigestable = msgFileInfo.LastWriteTime.Ticks > testDate.Ticks
                    Else
                        'daily job: files written on the digest day
                        fileIsDigestable = msgFileInfo.LastWriteTime.Date = testDate
                    End If

                    If fileIsDigestable Then
                        head = getHeaderD(msgFileInfo.FullName)
                        recips = head.fieldRECIP.ToLower.Split("|"c)
                        For Each recip In recips
                            If recip.Length > 0 Then
                                userName = String.Empty
                                skipEntry = False

                                'SCL filter
                                If FilterSCL <> 0 Then
                                    ' The SCL test uses only the first character of the X-SCL
                                    ' value. A non-numeric character or a missing X-SCL counts as
                                    ' 0, so such a message always passes the filter. With
                                    ' FilterSCL 5, SCL 4 is kept and SCL 7 is skipped.
                                    sclChar = Left(head.fieldSCL.Trim, 1)
                                    sclValue = 0
                                    If IsNumeric(sclChar) Then
                                        sclValue = CInt(sclChar)
                                    End If
                                    If sclValue <= FilterSCL Then
                                        skipEntry = False
                                    Else
                                        skipEntry = True
                                    End If
                                End If

                                'recipient must be a digest user
                                If Not skipEntry Then
                                    ' Only addresses present in the user list produce rows.
                                    ' Excluded domains, excluded addresses and public folders
                                    ' (unless enabled) never reach tblUserList, so messages to
                                    ' them are dropped here.
                                    userName = isValidDigestRecip(DS, recip)
                                    If userName.Length < 1 Then
                                        skipEntry = True
                                    End If
                                End If

                                'sender to self filter
                                If Not skipEntry Then
                                    If FilterSame Then
                                        ' With FilterSame on, an entry is skipped when the
                                        ' recipient appears in X-Sender or From:, or when the
                                        ' sender (if there is an X-Sender) appears in To: or in the
                                        ' X-Receiver list. Each test is a substring match.
                                        If head.fieldSENDER.Contains(recip) Then
                                            skipEntry = True
                                        ElseIf head.fieldFROM.Contains(recip) Then
                                            skipEntry = True
                                        ElseIf head.fieldSENDER.Length > 0 AndAlso head.fieldTO.Contains(head.fieldSENDER) Then
                                            skipEntry = True
                                        ElseIf head.fieldSENDER.Length > 0 AndAlso head.fieldRECIP.Contains(head.fieldSENDER) Then
                                            skipEntry = True
                                        Else
                                            skipEntry = False
                                        End If
                                    End If
                                End If

                                If Not skipEntry Then
                                    head.fieldTO = head.fieldTO.Trim.Replace("<", String.Empty)
                                    head.fieldTO = head.fieldTO.Trim.Replace(">", String.Empty)
                                    head.fieldFROM = head.fieldFROM.Trim.Replace("<", String.Empty)
                                    head.fieldFROM = head.fieldFROM.Trim.Replace(">", String.Empty)
                                    head.fieldSENDER = head.fieldSENDER.Trim.Replace("<", String.Empty)
                                    head.fieldSENDER = head.fieldSENDER.Trim.Replace(">", String.Empty)

                                    digestRow = DS.tblDigestData.NewtblDigestDataRow
                                    With digestRow
                                        .d_Name = userName
                                        .d_Sender = head.fieldSENDER
                                        .d_Recipient = recip
                                        .d_EMLfrom = head.fieldFROM
                                        .d_EMLto = head.fieldTO
                                        .d_EMLsubj = head.fieldSUBJECT
                                        .d_EMLscl = head.fieldSCL
                                        ' Only the file name is stored. createSpamRows appends it
                                        ' to ViewMessagePath, which ends in "Message=", to form
                                        ' the view link.
                                        .d_EMLpath = msgFileInfo.Name
                                    End With
                                    DS.tblDigestData.AddtblDigestDataRow(digestRow)
                                End If
                            ElseIf oSettings.WritePollEvents Then
                                postEvent("Digest.fillDigestData", "NOT recip.Length > 0", "info")
                            End If
                        Next
                    End If
                Next msgFileInfo
            End If

            ' True only when at least one row was added. A missing archive folder, an empty
            ' folder, or all entries filtered out all end the job without sending anything.
            If DS.tblDigestData.Count > 0 Then
                Return True
            End If
            Return False

        Catch err As Exception
            postEvent("Digest.fillDigestData Error", err.ToString, "error")
            Return False
        End Try

    End Function

    ''' <summary>returns the digest user name for a recipient email address
    ''' </summary>
    ''' <param name="DS">data set containing the list of users</param>
    ''' <param name="sRecip">Recipient address to validate</param>
    ''' <returns>the user name, or an empty string if the address is not a digest user</returns>
    Private Function isValidDigestRecip(ByRef DS As dsSpamDigest, ByVal sRecip As String) As String

        Try
            ' The recipient address is escaped because it sits inside a Select filter string.
            Dim recipFilter As String = EscapeApostrophe(sRecip)
            Dim userRows() As dsSpamDigest.tblUserListRow = CType(DS.tblUserList.Select("u_EmailTEST = '" + recipFilter + "'"), dsSpamDigest.tblUserListRow())

            ' Each address is unique to one user row, and the first match supplies the user name.
            If userRows.Length > 0 Then
                Return userRows(0).u_Name.Trim
            End If

            If oSettings.WritePollEvents Then
                postEvent("Digest.isValidDigestRecip", "Recipient address " & sRecip & " not found (probably excluded)", "info")
            End If
            Return String.Empty

        Catch ex As Exception
            postEvent("Digest.isValidDigestRecip Error", ex.ToString, "error")
            Return String.Empty
        End Try

    End Function

    'reads an archived .eml file to extract header details used for the digest report
    Private Function getHeaderD(ByVal filePath As String) As EMLheaderD
        Dim head As EMLheaderD

        Try
            head.fieldFROM = String.Empty
            head.fieldTO = String.Empty
            head.fieldSUBJECT = String.Empty
            head.fieldSCL = String.Empty
            head.fieldSENDER = String.Empty
            head.fieldRECIP = String.Empty

            ' Without UseCodepage the file is read in the system code page. With it, the encoding
            ' is taken from the message itself, and encoded header words are decoded at the end.
            Dim encodingDetect As Encoding = Encoding.Default     'default to system code page
            If oSettings.UseCodepage Then encodingDetect = RFC2047Decoder.getEncodingFromEmail(filePath)

            Using EmlReader As New StreamReader(filePath, encodingDetect)
                Dim maxReadLines As Integer = oSettings.MaxReadLines
                Dim line As String = String.Empty
                Dim lineCount As Integer = 1
                Dim headerCount As Integer = 0          'number of key header fields found
                Dim headerMax As Integer = 4
                Dim alreadyRead As Boolean = False      'skip reading when the next line was already read

                If EmlReader.BaseStream.CanRead Then
                    ' The loop ends at the first blank line (end of headers), at end of file,
                    ' after headerMax counted headers, or once lineCount reaches MaxReadLines.
                    ' Only To:, From:, Subject: and X-SCL: are counted. X-Sender and X-Receiver
                    ' lines are captured only if they come before the fourth counted header.
                    Do
                        If alreadyRead = False Then
                            line = EmlReader.ReadLine
                        End If
                        If alreadyRead Then alreadyRead = False

                        If line IsNot Nothing Then
                            'end of the header section
                            If line = String.Empty Then Exit Do

                            ' Each offset skips the header name, its colon and one space.
                            ' "x-sender:" is 9 characters, so Substring(10) starts the value.
                            ' Likewise x-receiver: is 11 then 12, To: is 3 then 4, From: is 5 then
                            ' 6, Subject: is 8 then 9, and X-SCL: is 6 then 7.
                            If line.StartsWith("x-sender:", StringComparison.CurrentCultureIgnoreCase) AndAlso line.Length > 10 Then
                                head.fieldSENDER = Trim(line.Substring(10))
                            ElseIf line.StartsWith("x-receiver:", StringComparison.CurrentCultureIgnoreCase) AndAlso line.Length > 12 Then
                                ' Several X-Receiver lines are joined with "|" into one field,
                                ' which fillDigestData splits back into one entry per recipient.
                                Dim TempRecLine As String = Trim(line.Substring(12))
                                If head.fieldRECIP.Length < 1 Then
                                    head.fieldRECIP = TempRecLine
                                Else
                                    head.fieldRECIP &= "|" & TempRecLine
                                End If
                            ElseIf line.StartsWith("To:", StringComparison.CurrentCultureIgnoreCase) AndAlso line.Length > 4 Then
                                head.fieldTO = Trim(line.Substring(4))
                                ' Read-ahead: the line after a To:, From: or Subject: header is
                                ' already taken here, so alreadyRead makes the next pass handle it
                                ' instead of calling ReadLine again. Without this flag, the header
                                ' that follows a folded one would be skipped.
                                line = EmlReader.ReadLine
                                lineCount += 1
                                alreadyRead = True
                                'include folded continuation lines
                                While line IsNot Nothing AndAlso line.Length > 0 AndAlso (Char.IsWhiteSpace(line, 0) OrElse line.StartsWith("=?"))
                                    ' A continuation line starts with white space or with "=?" (an
                                    ' encoded word). It is appended as is, including its leading
                                    ' white space, and the extra spaces are collapsed further
                                    ' down.
                                    head.fieldTO &= line
                                    line = EmlReader.ReadLine
                                    lineCount += 1
                                End While
                                headerCount += 1
                            ElseIf line.StartsWith("From:", StringComparison.CurrentCultureIgnoreCase) AndAlso line.Length > 6 Then
                                head.fieldFROM = Trim(line.Substring(6))
                                line = EmlReader.ReadLine
                                lineCount += 1
                                alreadyRead = True
                                'include folded continuation lines
                                While line IsNot Nothing AndAlso line.Length > 0 AndAlso (Char.IsWhiteSpace(line, 0) OrElse line.StartsWith("=?"))
                                    head.fieldFROM &= line
                                    line = EmlReader.ReadLine
                                    lineCount += 1
                                End While
                                headerCount += 1
                            ElseIf line.StartsWith("Subject:", StringComparison.CurrentCultureIgnoreCase) AndAlso line.Length > 9 Then
                                head.fieldSUBJECT = Trim(line.Substring(9))
                                line = EmlReader.ReadLine
                                lineCount += 1
                                alreadyRead = True
                                'include folded continuation lines
                                While line IsNot Nothing AndAlso line.Length > 0 AndAlso (Char.IsWhiteSpace(line, 0) OrElse line.StartsWith("=?"))
                                    head.fieldSUBJECT &= line
                                    line = EmlReader.ReadLine
                                    lineCount += 1
                                End While
                                headerCount += 1
                            ElseIf line.StartsWith("X-SCL:", StringComparison.CurrentCultureIgnoreCase) AndAlso line.Length > 7 Then
                                ' X-SCL occurs many times; only its first line counts as a header.
                                If head.fieldSCL.Length = 0 Then headerCount += 1
                                head.fieldSCL = Trim(line.Substring(7))
                            End If

                            lineCount += 1
                        End If
                    Loop Until headerCount >= headerMax Or line Is Nothing Or lineCount >= maxReadLines
                End If
            End Using

            ' Display-name quotes become spaces rather than being removed, so the name and the
            ' address stay separated. The double-space collapse below then tidies the result.
            If head.fieldFROM.Contains(Chr(34)) Then
                head.fieldFROM = head.fieldFROM.Replace(Chr(34), " ").Trim
            End If
            If head.fieldTO.Contains(Chr(34)) Then
                head.fieldTO = head.fieldTO.Replace(Chr(34), " ").Trim
            End If

            If head.fieldTO.Trim.StartsWith("<") Then
                head.fieldTO = head.fieldTO.Replace("<", String.Empty)
                head.fieldTO = head.fieldTO.Replace(">", String.Empty).Trim
            End If
            If head.fieldFROM.Trim.StartsWith("<") Then
                head.fieldFROM = head.fieldFROM.Replace("<", String.Empty)
                head.fieldFROM = head.fieldFROM.Replace(">", String.Empty).Trim
            End If

            ' A single Replace pass turns each pair of spaces into one. Four spaces become two,
            ' not one.
            If head.fieldTO.Trim.Contains("  ") Then
                head.fieldTO = head.fieldTO.Replace("  ", " ")
            End If
            If head.fieldFROM.Trim.Contains("  ") Then
                head.fieldFROM = head.fieldFROM.Replace("  ", " ")
            End If

            'decode RFC 2047 encoded header values
            If oSettings.UseCodepage Then
                ' Decoding runs only when both the "=?" and "?=" markers are present, so plain
                ' text is never passed to the decoder.
                If head.fieldFROM.Contains("=?") AndAlso head.fieldFROM.Contains("?=") Then
                    head.fieldFROM = RFC2047Decoder.RFC2047decode(head.fieldFROM).Trim
                End If
                If head.fieldTO.Contains("=?") AndAlso head.fieldTO.Contains("?=") Then
                    head.fieldTO = RFC2047Decoder.RFC2047decode(head.fieldTO).Trim
                End If
                If head.fieldSUBJECT.Contains("=?") AndAlso head.fieldSUBJECT.Contains("?=") Then
                    head.fieldSUBJECT = RFC2047Decoder.RFC2047decode(head.fieldSUBJECT).Trim
                End If
            End If

        Catch err As Exception
            postEvent("getHeaderD Error", err.ToString, "error")
        End Try

        Return head
    End Function

    ''' <summary> create list from a semicolon, comma or pipe list of SMTP addresses</summary>
    ''' <param name="sAddr">string of list of one or more addresses</param>
    ''' <returns>list of addresses to send mail to</returns>
    ''' <remarks>null if error or no valid addresses</remarks>
    Private Function expandAddressList(ByVal sAddr As String) As Generic.List(Of String)
        Try
            ' Spaces are removed, and ";" and "|" become commas. Only parts containing "@" are
            ' kept. Three entries where one lacks "@" yield two addresses.
            Dim s As String = sAddr.Trim.ToLower
            Dim addrList As New Generic.List(Of String)
            If sAddr.Trim.Length > 0 Then
                If InStr(s, " ") > 0 Then
                    'remove any spaces (causes an error in SMTP sending)
                    s = s.Replace(" ", String.Empty)
                End If
                If InStr(s, ";") > 0 Then
                    s = s.Replace(";", ",")
                End If
                If InStr(s, "|") > 0 Then
                    s = s.Replace("|", ",")
                End If
                If s.Contains(",") Then
                    'list
                    For Each tRecip As String In s.Split(","c)
                        If InStr(tRecip, "@") > 0 Then
                            addrList.Add(tRecip)
                        End If
                    Next
                Else
                    If InStr(s, "@") > 0 Then
                        addrList.Add(s)
                    End If
                End If
                ' Nothing, not an empty list, is returned when no usable address remains. Callers
                ' test for Nothing.
                If addrList.Count > 0 Then
                    Return addrList
                End If
                Return Nothing
            End If
            Return Nothing
        Catch ex As Exception
            postEvent("Digest.expandAddressList Error", ex.ToString, "error")
            Return Nothing
        End Try
    End Function

    ''' <summary> collect the email TO: recipients of a user's digest message
    ''' </summary>
    ''' <param name="DS">dataset with user's current digest TO: address</param>
    ''' <param name="fullName">full user name</param>
    ''' <returns>list of recipients</returns>
    Private Function getMsgRecipient(ByRef DS As dsSpamDigest, ByVal fullName As String) As Generic.List(Of String)
        Dim RV As New Generic.List(Of String)

        Try
            Dim allRows() As dsSpamDigest.tblUserListRow
            ' The name goes into a Select filter string, so apostrophes must be escaped first.
            Dim nameFilter As String = EscapeApostrophe(fullName)
            'default SMTP address of the user
            Dim defaultRows() As dsSpamDigest.tblUserListRow = CType(DS.tblUserList.Select("u_Name = '" + nameFilter + "' AND u_DefaultSMTP = True"), dsSpamDigest.tblUserListRow())
            ' A user without an override gets exactly one address: their primary SMTP address.
            If defaultRows.Length > 0 Then
                RV.Add(defaultRows(0).u_DigestTO)
                Return RV
            End If

            defaultRows = Nothing
            'else use the digest recipient(s) of the user
            allRows = CType(DS.tblUserList.Select("u_Name = '" + nameFilter + "'"), dsSpamDigest.tblUserListRow())
            If allRows.Length > 0 Then
                ' Otherwise the first row's u_DigestTO is used. That is the override list if one
                ' is defined, or a secondary address when the primary was excluded. Nothing is
                ' returned when no entry contains "@".
                RV = expandAddressList(allRows(0).u_DigestTO)
                Return RV
            End If

            postEvent("Digest.getMsgRecip Error", "No recipient address found for " & nameFilter, "error")
            Return Nothing

        Catch ex As Exception
            postEvent("Digest.getMsgRecip Error", ex.ToString, "error")
            Return Nothing
        End Try

    End Function

End Class
