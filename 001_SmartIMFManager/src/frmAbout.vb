' Shows the About dialog with version, registration details and trial status, and lets the user
' enter a name and key to register. Load reads the stored registration and install date and picks
' one of three layouts: a forced countdown when rFlag is set, a trial layout, or a registered
' layout. When rFlag is set, Shown starts the timer, and Timer_Tick counts down before it enables
' OK and the registration fields and clears the shared rFlag. Until then, FormClosing forces an
' Abort result. Option Compare Text makes every string "=" here case-insensitive.
Option Compare Text

Imports System.Windows.Forms

Imports SmartIMFManager.mdlGlobal
Imports SmartIMFManager.mdlGlobalization

Public NotInheritable Class frmAbout
    ''' <summary>
    ''' Days the countdown shows, or days past or before trial expiry in the trial layout;
    ''' Timer_Tick decrements it down to -1.
    ''' </summary>
    Private countdown As Integer = 0
    ''' <summary>
    ''' Timer interval in milliseconds, used only when rFlag is set; it stays 1000 unless an expired
    ''' trial recomputes it.
    ''' </summary>
    Private tics As Integer = 1000

#Region "FormEvents"
    '/*
    '    Purpose:    Initialise the form with the registration and trial details
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B internal sub only
    '*/
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' UI changes are applied only when disCulture holds a value.
        If disCulture.Length > 0 Then
            Call setUIChanges(Me)
        End If

        lblSmartIMF.Text = String.Format("SmartIMF Manager V{0}", My.Application.Info.Version.ToString)
        lblregHdr.Text = getString("0210")

        '//Get list
        Dim regVal As String = getList(oReset.regKey)
        Dim strNam As String = getList(oReset.regName)
        ' Date.Parse throws if the stored install date cannot be parsed under the current culture.
        Dim sDate As Date = Date.Parse(getList(oReset.installDate))

        If strNam = "Unregistered 30 Day Trial" Then
            Me.Text = "SmartIMF Manager - " & getString("0228")
        Else
            Me.Text = "SmartIMF Manager - " & getString("0160")
        End If

        If (rFlag = True) Then
            ' The trial ends 30 days after install; past that, countdown becomes the whole days
            ' since expiry.
            If Now.AddDays(0) > sDate.AddDays(30) Then
                sDate = sDate.AddDays(30)
                countdown = DateDiff(DateInterval.DayOfYear, sDate, Now.AddDays(0))

                ' The more days overdue, the faster the ticks, so the countdown's total length
                ' stays roughly bounded. For example, 30 days gives 100*(100\30)+10 = 310 ms, 5
                ' days gives 2010 and is clamped to 1500, and 200 days gives 10, which is raised
                ' to 50. When countdown is 0 the division is skipped and tics stays 1000.
                If countdown > 0 Then tics = 100 * ((100 \ countdown)) + 10

                Select Case tics
                    Case Is < 100 : tics = 50
                    Case Is > 1500 : tics = 1500
                End Select

            End If

            cmdOK.Text = getString("0035")
            ' OK stays disabled and Close is offered until Timer_Tick finishes the countdown.
            cmdOK.Enabled = False
            cmdClose.Visible = True
            cmdTrans.Enabled = False

            lblCount.Text = countdown.ToString
            lblCount.Visible = True
            lblTrial.Visible = True
            lblDaysAgo.Visible = True

            lblRegKey.Visible = False
            llblRegister.Visible = True

            lblStatus.Text = getString("0154")
            lblStatus.Visible = True
            lblTrial.Text = getString("0221")
            lblDaysAgo.Text = getString("0038")
        Else
            If strNam = "Unregistered 30 Day Trial" Then
                sDate = sDate.AddDays(30)
                ' A negative result means days still left in the trial and a positive one means
                ' days since it ended. Each case picks the matching wording, with 0 meaning it
                ' ends today.
                countdown = DateDiff(DateInterval.DayOfYear, sDate, Now())

                Select Case countdown
                    Case Is < -1
                        lblTrial.Text = getString("0223")
                        lblDaysAgo.Text = getString("0039")
                    Case -1
                        lblTrial.Text = getString("0223")
                        lblDaysAgo.Text = getString("0037")
                    Case 0
                        lblTrial.Text = getString("0222")
                        lblDaysAgo.Text = getString("0219")
                    Case 1
                        lblTrial.Text = getString("0221")
                        lblDaysAgo.Text = getString("0038")
                    Case Is > 1
                        lblTrial.Text = getString("0221")
                        lblDaysAgo.Text = getString("0040")
                End Select

                ' The label shows only the magnitude, because the wording chosen above already
                ' says whether the days are left or overdue.
                If countdown < 0 Then
                    countdown = countdown * -1
                End If

                lblCount.Text = countdown.ToString
                Me.Text = "SmartIMF Manager - " & getString("0228")
                lblRegName.Text = strNam

                lblRegKey.Visible = False
                llblRegister.Visible = True

                lblCount.Visible = True
                lblTrial.Visible = True
                lblDaysAgo.Visible = True
                cmdRegister.Visible = True
                lblEnterName.Visible = True
                lblEnterKey.Visible = True
                txtName.Visible = True
                txtKey.Visible = True
                lblStatus.Visible = True

                cmdTrans.Enabled = True

            Else
                ' Registered layout: name and key are shown, the help link is hidden, and the
                ' registration fields keep their designer visibility.
                Me.Text = "SmartIMF Manager - " & mdlGlobalization.getString("0160")
                lblRegName.Text = strNam
                lblRegKey.Text = regVal
                llblRegister.Visible = False
                lblStatus.Text = mdlGlobalization.getString("0255")
                lblStatus.Visible = True
                cmdTrans.Enabled = True
            End If
        End If

    End Sub

    Private Sub frmAbout_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If rFlag = True Then
            ' The interval is set here rather than in Load, so the countdown starts only once the
            ' form is on screen.
            Timer.Interval = tics
            Timer.Enabled = True
        End If
    End Sub
#End Region

#Region "TickEvent"
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick

        ' Each tick shows the current value and then decrements it. A countdown of 0 therefore
        ' shows 0 on one tick and unlocks the form on the next.
        If countdown > -1 Then
            lblCount.Text = countdown.ToString
            countdown = countdown - 1
        Else
            Timer.Enabled = False
            ' Clearing the shared rFlag lets FormClosing return the caller's result normally and
            ' keeps Shown from restarting the timer next time.
            rFlag = False
            lblCount.Visible = False
            lblTrial.Visible = False
            lblDaysAgo.Visible = False
            cmdClose.Visible = False
            cmdOK.Enabled = True
            cmdRegister.Visible = True
            lblEnterName.Visible = True
            lblEnterKey.Visible = True
            txtName.Visible = True
            txtKey.Visible = True

            lblStatus.Text = getString("0067")
            lblStatus.Visible = True

            Exit Sub
        End If
    End Sub
#End Region

#Region "Buttons"
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Abort tells the caller the dialog was dismissed during the countdown instead of being
        ' acknowledged with OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub
#End Region

#Region "CloseRequest"
    '/*
    '    Purpose:    Close registration if rFlag set
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B internal sub only
    '*/
    Private Sub frmAbout_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If rFlag = True Then
            ' Any close while rFlag is still set, including the window's close box, reports Abort.
            Me.DialogResult = System.Windows.Forms.DialogResult.Abort
        End If
    End Sub
#End Region

#Region "RegLink"
    '/*
    '    Purpose:    Open Registration Help
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B external sub only
    '*/
    Private Sub llblRegister_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblRegister.LinkClicked
        ' appPath is joined directly to the file name, so it must already end with a path
        ' separator.
        Help.ShowHelp(Me, appPath & "SmartIMF.chm", HelpNavigator.Topic, "licence_registration.html")
    End Sub
#End Region

#Region "TextChanged"
    '/*
    '    Purpose:    Entering data changed status
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B internal sub only
    '*/
    Private Sub RegTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged, txtKey.TextChanged
        ' Register is enabled only while both boxes hold non-blank text after trimming.
        If txtName.Text.Trim.Length > 0 AndAlso txtKey.Text.Trim.Length > 0 Then
            cmdRegister.Enabled = True
        Else
            cmdRegister.Enabled = False
        End If
    End Sub
#End Region

#Region "Register"
    '/*
    '    Purpose:    Attempt registration
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B internal sub only
    '*/
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click

        ' The trimmed name is passed through genList and compared with the trimmed, upper-cased
        ' key. A mismatch does nothing, and no message is shown.
        If mdlGlobal.genList(txtName.Text.Trim) = Me.txtKey.Text.Trim.ToUpper() Then

            Dim regVal, regName, sm As String
            Dim success As Boolean

            regName = txtName.Text.Trim
            regVal = txtKey.Text.Trim.ToUpper

            With oReset
                ' The values are stored through putList in oReset, which the two listXML calls
                ' below then persist, kill first and save second.
                .regName = mdlGlobal.putList(regName)
                .regKey = mdlGlobal.putList(regVal)
            End With

            'kill and save
            Call listXML("kill")
            Call listXML("save")

            Me.Text = "SmartIMF Manager - " & getString("0160")
            lblRegName.Text = txtName.Text.Trim
            lblRegKey.Text = txtKey.Text.Trim.ToUpper
            lblRegKey.Visible = True
            llblRegister.Visible = False

            lblStatus.Text = getString("0255")

            cmdRegister.Visible = False
            lblEnterName.Visible = False
            lblEnterKey.Visible = False
            txtName.Visible = False
            txtKey.Visible = False

            lblCount.Visible = False
            lblTrial.Visible = False
            lblDaysAgo.Visible = False

            'Display FullView
            digestShowLink = True
            ' digestShowLink is set before setFullView so the shared flag and the view agree.
            setFullView(digestShowLink)

            success = False
            sm = String.Empty
            ' success records whether the user answered Yes, and sm is the text they typed. Both
            ' stay False and empty on No, and etph is called either way.
            If MsgBox(getString("0246"), MsgBoxStyle.YesNo, getString("0161")) = MsgBoxResult.Yes Then
                success = True
                sm = InputBox(getString("0155"), getString("0230"))
            End If

            mdlGlobal.etph("reg", regVal, regName, success, sm)

        End If
    End Sub
#End Region

#Region "ExtLinks"
    '/*
    '    Purpose:    Open Web site in Browser
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B external sub only
    '*/
    Private Sub lblBraleBex_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblBraleBex.LinkClicked
        Process.Start("http://www.bralebex.com/")
    End Sub
#End Region

#Region "Credits"
    '/*
    '    Purpose:    Present the Credits form
    '    Parms:      sender - calling object
    '                e - event handler
    '    Returns:    N/A
    '    Note:       arrays are zero based unless otherwise stated;
    '                N.B internal sub only
    '*/
    Private Sub cmdTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTrans.Click
        frmCredits.ShowDialog(Me)
        ' Setting the default form instance to Nothing disposes it, so the next access builds a
        ' fresh credits form.
        frmCredits = Nothing
    End Sub
#End Region
End Class
