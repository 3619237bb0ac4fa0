<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDigest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDigest))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim Label6 As System.Windows.Forms.Label
        Dim G_GlobalEmailLabel As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Me.chkDigestEnabled = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkFilterSameSenderRecipient = New System.Windows.Forms.CheckBox
        Me.cboSCLFilter = New System.Windows.Forms.ComboBox
        Me.chkEnableLink = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkShowSubject = New System.Windows.Forms.CheckBox
        Me.chkUseGlobalOver = New System.Windows.Forms.CheckBox
        Me.txtGlobalEmail = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdADDdomain = New System.Windows.Forms.Button
        Me.cboRecipients = New System.Windows.Forms.ComboBox
        Me.dgvDigestRecipients = New System.Windows.Forms.DataGridView
        Me.a_Name = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.a_DigestEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TblDigestRecipientsBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsSpamDigest = New SmartIMFManager.dsSpamDigest
        Me.cmdADDrecipient = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tabDigest = New System.Windows.Forms.TabControl
        Me.pgOptions = New System.Windows.Forms.TabPage
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.rtbHelp = New System.Windows.Forms.RichTextBox
        Me.pgExclusions = New System.Windows.Forms.TabPage
        Me.pnlExclusions = New System.Windows.Forms.Panel
        Me.chkEnableNonUser = New System.Windows.Forms.CheckBox
        Me.dgvADList = New System.Windows.Forms.DataGridView
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDomain = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colHide = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.TblADListBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.dgvAddressExclusions = New System.Windows.Forms.DataGridView
        Me.colexName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colexEmail = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colexDomain = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TblAddressExclusionsBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.lstExcludedDomains = New System.Windows.Forms.ListBox
        Me.TblDomainExclusionsBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdDELaddress = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.lstDomains = New System.Windows.Forms.ListBox
        Me.cmdADDaddress = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdDELdomain = New System.Windows.Forms.Button
        Me.pgAltRecip = New System.Windows.Forms.TabPage
        Me.pnlRecipients = New System.Windows.Forms.Panel
        Me.cmdAddAll = New System.Windows.Forms.Button
        Me.pgNotify = New System.Windows.Forms.TabPage
        Me.pnlNotify = New System.Windows.Forms.Panel
        Me.lblNote = New System.Windows.Forms.Label
        Me.tlpHours = New System.Windows.Forms.TableLayoutPanel
        Me.cmdTogSUN = New System.Windows.Forms.Button
        Me.chkMON = New System.Windows.Forms.CheckBox
        Me.cmdTogSAT = New System.Windows.Forms.Button
        Me.clbMON = New System.Windows.Forms.CheckedListBox
        Me.cmdTogFRI = New System.Windows.Forms.Button
        Me.chkTUE = New System.Windows.Forms.CheckBox
        Me.cmdTogTHU = New System.Windows.Forms.Button
        Me.clbTUE = New System.Windows.Forms.CheckedListBox
        Me.cmdTogWED = New System.Windows.Forms.Button
        Me.chkWED = New System.Windows.Forms.CheckBox
        Me.cmdTogTUE = New System.Windows.Forms.Button
        Me.clbWED = New System.Windows.Forms.CheckedListBox
        Me.cmdTogMON = New System.Windows.Forms.Button
        Me.chkTHU = New System.Windows.Forms.CheckBox
        Me.clbTHU = New System.Windows.Forms.CheckedListBox
        Me.chkFRI = New System.Windows.Forms.CheckBox
        Me.clbFRI = New System.Windows.Forms.CheckedListBox
        Me.chkSAT = New System.Windows.Forms.CheckBox
        Me.chkSUN = New System.Windows.Forms.CheckBox
        Me.clbSAT = New System.Windows.Forms.CheckedListBox
        Me.clbSUN = New System.Windows.Forms.CheckedListBox
        Me.chkEnableNotify = New System.Windows.Forms.CheckBox
        Me.Label13 = New System.Windows.Forms.Label
        Label7 = New System.Windows.Forms.Label
        Label6 = New System.Windows.Forms.Label
        G_GlobalEmailLabel = New System.Windows.Forms.Label
        Label11 = New System.Windows.Forms.Label
        CType(Me.dgvDigestRecipients, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblDigestRecipientsBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsSpamDigest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDigest.SuspendLayout()
        Me.pgOptions.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.pgExclusions.SuspendLayout()
        Me.pnlExclusions.SuspendLayout()
        CType(Me.dgvADList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblADListBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvAddressExclusions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblAddressExclusionsBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblDomainExclusionsBS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pgAltRecip.SuspendLayout()
        Me.pnlRecipients.SuspendLayout()
        Me.pgNotify.SuspendLayout()
        Me.pnlNotify.SuspendLayout()
        Me.tlpHours.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Label7.Location = New System.Drawing.Point(82, 176)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(310, 30)
        Label7.TabIndex = 46
        Label7.Tag = "0017"
        Label7.Text = "and below (Higher = more likely spam)"
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(3, 154)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(66, 13)
        Label6.TabIndex = 45
        Label6.Tag = "0114"
        Label6.Text = "Limit to SCL:"
        '
        'G_GlobalEmailLabel
        '
        G_GlobalEmailLabel.AutoSize = True
        G_GlobalEmailLabel.Location = New System.Drawing.Point(3, 32)
        G_GlobalEmailLabel.Name = "G_GlobalEmailLabel"
        G_GlobalEmailLabel.Size = New System.Drawing.Size(73, 13)
        G_GlobalEmailLabel.TabIndex = 43
        G_GlobalEmailLabel.Tag = "0174"
        G_GlobalEmailLabel.Text = "Send copy to:"
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(6, 31)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(74, 13)
        Label11.TabIndex = 59
        Label11.Tag = "0009"
        Label11.Text = "Add Recipient"
        '
        'chkDigestEnabled
        '
        Me.chkDigestEnabled.Location = New System.Drawing.Point(16, 9)
        Me.chkDigestEnabled.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.chkDigestEnabled.Name = "chkDigestEnabled"
        Me.chkDigestEnabled.Size = New System.Drawing.Size(392, 24)
        Me.chkDigestEnabled.TabIndex = 0
        Me.chkDigestEnabled.Tag = "0061"
        Me.chkDigestEnabled.Text = "Enable Spam Digest Emails"
        Me.chkDigestEnabled.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Size = New System.Drawing.Size(859, 22)
        Me.Label3.TabIndex = 34
        Me.Label3.Tag = "0048"
        Me.Label3.Text = "Digest Options"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Size = New System.Drawing.Size(859, 22)
        Me.Label1.TabIndex = 35
        Me.Label1.Tag = "0078"
        Me.Label1.Text = "Exclusions"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Size = New System.Drawing.Size(859, 22)
        Me.Label2.TabIndex = 36
        Me.Label2.Tag = "0044"
        Me.Label2.Text = "Digest Alternate Recipients"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkFilterSameSenderRecipient
        '
        Me.chkFilterSameSenderRecipient.Location = New System.Drawing.Point(6, 282)
        Me.chkFilterSameSenderRecipient.Margin = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.chkFilterSameSenderRecipient.Name = "chkFilterSameSenderRecipient"
        Me.chkFilterSameSenderRecipient.Size = New System.Drawing.Size(386, 30)
        Me.chkFilterSameSenderRecipient.TabIndex = 5
        Me.chkFilterSameSenderRecipient.Tag = "0072"
        Me.chkFilterSameSenderRecipient.Text = "Exclude Email where Sender/Receiver are Same"
        Me.chkFilterSameSenderRecipient.UseVisualStyleBackColor = True
        '
        'cboSCLFilter
        '
        Me.cboSCLFilter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSCLFilter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSCLFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSCLFilter.FormattingEnabled = True
        Me.cboSCLFilter.Items.AddRange(New Object() {"None", "9", "8", "7", "6", "5", "4", "3", "2", "1"})
        Me.cboSCLFilter.Location = New System.Drawing.Point(6, 173)
        Me.cboSCLFilter.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.cboSCLFilter.MaxDropDownItems = 10
        Me.cboSCLFilter.Name = "cboSCLFilter"
        Me.cboSCLFilter.Size = New System.Drawing.Size(70, 21)
        Me.cboSCLFilter.TabIndex = 2
        '
        'chkEnableLink
        '
        Me.chkEnableLink.Location = New System.Drawing.Point(6, 246)
        Me.chkEnableLink.Margin = New System.Windows.Forms.Padding(6, 3, 6, 3)
        Me.chkEnableLink.Name = "chkEnableLink"
        Me.chkEnableLink.Size = New System.Drawing.Size(386, 30)
        Me.chkEnableLink.TabIndex = 4
        Me.chkEnableLink.Tag = "0185"
        Me.chkEnableLink.Text = "Show Release Links in Digest"
        Me.chkEnableLink.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(389, 30)
        Me.Label4.TabIndex = 44
        Me.Label4.Tag = "0000"
        Me.Label4.Text = "(Enter in the format: user1@domain.com, user2@domain.com)"
        '
        'chkShowSubject
        '
        Me.chkShowSubject.Location = New System.Drawing.Point(6, 210)
        Me.chkShowSubject.Margin = New System.Windows.Forms.Padding(6, 6, 6, 3)
        Me.chkShowSubject.Name = "chkShowSubject"
        Me.chkShowSubject.Size = New System.Drawing.Size(386, 30)
        Me.chkShowSubject.TabIndex = 3
        Me.chkShowSubject.Tag = "0184"
        Me.chkShowSubject.Text = "Show Email Subjects in Digest"
        Me.chkShowSubject.UseVisualStyleBackColor = True
        '
        'chkUseGlobalOver
        '
        Me.chkUseGlobalOver.Location = New System.Drawing.Point(6, 107)
        Me.chkUseGlobalOver.Margin = New System.Windows.Forms.Padding(6, 3, 6, 6)
        Me.chkUseGlobalOver.Name = "chkUseGlobalOver"
        Me.chkUseGlobalOver.Size = New System.Drawing.Size(386, 30)
        Me.chkUseGlobalOver.TabIndex = 1
        Me.chkUseGlobalOver.Tag = "0173"
        Me.chkUseGlobalOver.Text = "Send combined Digest to 'copy' recipient(s) ONLY"
        Me.chkUseGlobalOver.UseVisualStyleBackColor = True
        '
        'txtGlobalEmail
        '
        Me.txtGlobalEmail.Location = New System.Drawing.Point(6, 48)
        Me.txtGlobalEmail.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.txtGlobalEmail.MaxLength = 255
        Me.txtGlobalEmail.Name = "txtGlobalEmail"
        Me.txtGlobalEmail.Size = New System.Drawing.Size(386, 20)
        Me.txtGlobalEmail.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(0, 239)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(118, 13)
        Me.Label8.TabIndex = 48
        Me.Label8.Tag = "0073"
        Me.Label8.Text = "Exclude these Domains"
        '
        'cmdADDdomain
        '
        Me.cmdADDdomain.Enabled = False
        Me.cmdADDdomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdADDdomain.Image = CType(resources.GetObject("cmdADDdomain.Image"), System.Drawing.Image)
        Me.cmdADDdomain.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdADDdomain.Location = New System.Drawing.Point(131, 234)
        Me.cmdADDdomain.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.cmdADDdomain.Name = "cmdADDdomain"
        Me.cmdADDdomain.Size = New System.Drawing.Size(90, 23)
        Me.cmdADDdomain.TabIndex = 54
        Me.cmdADDdomain.Tag = "0330"
        Me.cmdADDdomain.Text = "Exclude"
        Me.cmdADDdomain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdADDdomain.UseVisualStyleBackColor = True
        '
        'cboRecipients
        '
        Me.cboRecipients.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboRecipients.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRecipients.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRecipients.FormattingEnabled = True
        Me.cboRecipients.Location = New System.Drawing.Point(0, 47)
        Me.cboRecipients.MaxDropDownItems = 10
        Me.cboRecipients.Name = "cboRecipients"
        Me.cboRecipients.Size = New System.Drawing.Size(317, 21)
        Me.cboRecipients.TabIndex = 56
        '
        'dgvDigestRecipients
        '
        Me.dgvDigestRecipients.AllowUserToAddRows = False
        Me.dgvDigestRecipients.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvDigestRecipients.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDigestRecipients.AutoGenerateColumns = False
        Me.dgvDigestRecipients.BackgroundColor = System.Drawing.Color.White
        Me.dgvDigestRecipients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDigestRecipients.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.a_Name, Me.a_DigestEmail})
        Me.dgvDigestRecipients.DataSource = Me.TblDigestRecipientsBS
        Me.dgvDigestRecipients.Location = New System.Drawing.Point(0, 80)
        Me.dgvDigestRecipients.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDigestRecipients.Name = "dgvDigestRecipients"
        Me.dgvDigestRecipients.RowHeadersWidth = 36
        Me.dgvDigestRecipients.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDigestRecipients.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvDigestRecipients.Size = New System.Drawing.Size(859, 370)
        Me.dgvDigestRecipients.TabIndex = 60
        '
        'a_Name
        '
        Me.a_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.a_Name.DataPropertyName = "a_Name"
        Me.a_Name.FillWeight = 23.85787!
        Me.a_Name.HeaderText = "Name"
        Me.a_Name.MinimumWidth = 200
        Me.a_Name.Name = "a_Name"
        Me.a_Name.ReadOnly = True
        '
        'a_DigestEmail
        '
        Me.a_DigestEmail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.a_DigestEmail.DataPropertyName = "a_DigestEmail"
        Me.a_DigestEmail.FillWeight = 65.30222!
        Me.a_DigestEmail.HeaderText = "Send Digest To Email Address"
        Me.a_DigestEmail.MinimumWidth = 100
        Me.a_DigestEmail.Name = "a_DigestEmail"
        '
        'TblDigestRecipientsBS
        '
        Me.TblDigestRecipientsBS.DataMember = "tblDigestRecipients"
        Me.TblDigestRecipientsBS.DataSource = Me.DsSpamDigest
        '
        'DsSpamDigest
        '
        Me.DsSpamDigest.DataSetName = "dsSpamDigest"
        Me.DsSpamDigest.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'cmdADDrecipient
        '
        Me.cmdADDrecipient.Location = New System.Drawing.Point(335, 45)
        Me.cmdADDrecipient.Name = "cmdADDrecipient"
        Me.cmdADDrecipient.Size = New System.Drawing.Size(81, 23)
        Me.cmdADDrecipient.TabIndex = 60
        Me.cmdADDrecipient.Tag = "0007"
        Me.cmdADDrecipient.Text = "Add"
        Me.cmdADDrecipient.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.CausesValidation = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(742, 540)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Tag = "0139"
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.CausesValidation = False
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(815, 540)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Tag = "0027"
        Me.Cancel_Button.Text = "Cancel"
        '
        'tabDigest
        '
        Me.tabDigest.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabDigest.Controls.Add(Me.pgOptions)
        Me.tabDigest.Controls.Add(Me.pgExclusions)
        Me.tabDigest.Controls.Add(Me.pgAltRecip)
        Me.tabDigest.Controls.Add(Me.pgNotify)
        Me.tabDigest.HotTrack = True
        Me.tabDigest.Location = New System.Drawing.Point(12, 39)
        Me.tabDigest.Name = "tabDigest"
        Me.tabDigest.SelectedIndex = 0
        Me.tabDigest.Size = New System.Drawing.Size(870, 489)
        Me.tabDigest.TabIndex = 1
        '
        'pgOptions
        '
        Me.pgOptions.Controls.Add(Me.pnlOptions)
        Me.pgOptions.Location = New System.Drawing.Point(4, 25)
        Me.pgOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.pgOptions.Name = "pgOptions"
        Me.pgOptions.Size = New System.Drawing.Size(862, 460)
        Me.pgOptions.TabIndex = 0
        Me.pgOptions.Tag = "0143"
        Me.pgOptions.Text = "Options"
        Me.pgOptions.UseVisualStyleBackColor = True
        '
        'pnlOptions
        '
        Me.pnlOptions.Controls.Add(Me.Label5)
        Me.pnlOptions.Controls.Add(Me.rtbHelp)
        Me.pnlOptions.Controls.Add(Me.Label3)
        Me.pnlOptions.Controls.Add(Me.Label4)
        Me.pnlOptions.Controls.Add(Me.chkShowSubject)
        Me.pnlOptions.Controls.Add(Me.txtGlobalEmail)
        Me.pnlOptions.Controls.Add(Label6)
        Me.pnlOptions.Controls.Add(G_GlobalEmailLabel)
        Me.pnlOptions.Controls.Add(Label7)
        Me.pnlOptions.Controls.Add(Me.chkFilterSameSenderRecipient)
        Me.pnlOptions.Controls.Add(Me.chkEnableLink)
        Me.pnlOptions.Controls.Add(Me.cboSCLFilter)
        Me.pnlOptions.Controls.Add(Me.chkUseGlobalOver)
        Me.pnlOptions.Location = New System.Drawing.Point(0, 0)
        Me.pnlOptions.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(862, 460)
        Me.pnlOptions.TabIndex = 48
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(411, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 15)
        Me.Label5.TabIndex = 48
        Me.Label5.Tag = "0100"
        Me.Label5.Text = "How to use:"
        '
        'rtbHelp
        '
        Me.rtbHelp.BackColor = System.Drawing.SystemColors.Control
        Me.rtbHelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbHelp.BulletIndent = 8
        Me.rtbHelp.DetectUrls = False
        Me.rtbHelp.Location = New System.Drawing.Point(414, 51)
        Me.rtbHelp.Name = "rtbHelp"
        Me.rtbHelp.ReadOnly = True
        Me.rtbHelp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rtbHelp.ShortcutsEnabled = False
        Me.rtbHelp.Size = New System.Drawing.Size(445, 406)
        Me.rtbHelp.TabIndex = 47
        Me.rtbHelp.TabStop = False
        Me.rtbHelp.Text = ""
        '
        'pgExclusions
        '
        Me.pgExclusions.AutoScroll = True
        Me.pgExclusions.Controls.Add(Me.pnlExclusions)
        Me.pgExclusions.Location = New System.Drawing.Point(4, 25)
        Me.pgExclusions.Margin = New System.Windows.Forms.Padding(0)
        Me.pgExclusions.Name = "pgExclusions"
        Me.pgExclusions.Size = New System.Drawing.Size(862, 460)
        Me.pgExclusions.TabIndex = 1
        Me.pgExclusions.Tag = "0078"
        Me.pgExclusions.Text = "Exclusions"
        Me.pgExclusions.UseVisualStyleBackColor = True
        '
        'pnlExclusions
        '
        Me.pnlExclusions.Controls.Add(Me.chkEnableNonUser)
        Me.pnlExclusions.Controls.Add(Me.dgvADList)
        Me.pnlExclusions.Controls.Add(Me.dgvAddressExclusions)
        Me.pnlExclusions.Controls.Add(Me.lstExcludedDomains)
        Me.pnlExclusions.Controls.Add(Me.Label8)
        Me.pnlExclusions.Controls.Add(Me.Label1)
        Me.pnlExclusions.Controls.Add(Me.Label9)
        Me.pnlExclusions.Controls.Add(Me.cmdDELaddress)
        Me.pnlExclusions.Controls.Add(Me.cmdADDdomain)
        Me.pnlExclusions.Controls.Add(Me.Label12)
        Me.pnlExclusions.Controls.Add(Me.lstDomains)
        Me.pnlExclusions.Controls.Add(Me.cmdADDaddress)
        Me.pnlExclusions.Controls.Add(Me.Label10)
        Me.pnlExclusions.Controls.Add(Me.cmdDELdomain)
        Me.pnlExclusions.Location = New System.Drawing.Point(0, 0)
        Me.pnlExclusions.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExclusions.Name = "pnlExclusions"
        Me.pnlExclusions.Size = New System.Drawing.Size(862, 460)
        Me.pnlExclusions.TabIndex = 69
        '
        'chkEnableNonUser
        '
        Me.chkEnableNonUser.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableNonUser.Location = New System.Drawing.Point(575, 28)
        Me.chkEnableNonUser.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.chkEnableNonUser.Name = "chkEnableNonUser"
        Me.chkEnableNonUser.Size = New System.Drawing.Size(284, 24)
        Me.chkEnableNonUser.TabIndex = 70
        Me.chkEnableNonUser.Tag = "0056"
        Me.chkEnableNonUser.Text = "Enable Folder Spam Digest Emails"
        Me.chkEnableNonUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableNonUser.UseVisualStyleBackColor = True
        '
        'dgvADList
        '
        Me.dgvADList.AllowUserToAddRows = False
        Me.dgvADList.AllowUserToDeleteRows = False
        Me.dgvADList.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvADList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvADList.AutoGenerateColumns = False
        Me.dgvADList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvADList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvADList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colEmail, Me.colType, Me.colDomain, Me.colHide})
        Me.dgvADList.DataSource = Me.TblADListBS
        Me.dgvADList.Location = New System.Drawing.Point(333, 54)
        Me.dgvADList.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.dgvADList.Name = "dgvADList"
        Me.dgvADList.ReadOnly = True
        Me.dgvADList.RowHeadersVisible = False
        Me.dgvADList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvADList.ShowCellErrors = False
        Me.dgvADList.ShowCellToolTips = False
        Me.dgvADList.ShowEditingIcon = False
        Me.dgvADList.ShowRowErrors = False
        Me.dgvADList.Size = New System.Drawing.Size(526, 171)
        Me.dgvADList.TabIndex = 69
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colName.DataPropertyName = "u_Name"
        Me.colName.HeaderText = "Name"
        Me.colName.MinimumWidth = 100
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'colEmail
        '
        Me.colEmail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colEmail.DataPropertyName = "u_Email"
        Me.colEmail.HeaderText = "Email Address"
        Me.colEmail.MinimumWidth = 100
        Me.colEmail.Name = "colEmail"
        Me.colEmail.ReadOnly = True
        '
        'colType
        '
        Me.colType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colType.DataPropertyName = "u_Type"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colType.DefaultCellStyle = DataGridViewCellStyle3
        Me.colType.HeaderText = "Type"
        Me.colType.MinimumWidth = 40
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        Me.colType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colType.Width = 40
        '
        'colDomain
        '
        Me.colDomain.DataPropertyName = "u_Domain"
        Me.colDomain.HeaderText = "Domain"
        Me.colDomain.Name = "colDomain"
        Me.colDomain.ReadOnly = True
        Me.colDomain.Visible = False
        '
        'colHide
        '
        Me.colHide.DataPropertyName = "u_Hide"
        Me.colHide.HeaderText = "u_Hide"
        Me.colHide.Name = "colHide"
        Me.colHide.ReadOnly = True
        Me.colHide.Visible = False
        '
        'TblADListBS
        '
        Me.TblADListBS.DataMember = "tblADList"
        Me.TblADListBS.DataSource = Me.DsSpamDigest
        '
        'dgvAddressExclusions
        '
        Me.dgvAddressExclusions.AllowUserToAddRows = False
        Me.dgvAddressExclusions.AllowUserToDeleteRows = False
        Me.dgvAddressExclusions.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvAddressExclusions.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvAddressExclusions.AutoGenerateColumns = False
        Me.dgvAddressExclusions.BackgroundColor = System.Drawing.SystemColors.Window
        Me.dgvAddressExclusions.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAddressExclusions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colexName, Me.colexEmail, Me.colexDomain})
        Me.dgvAddressExclusions.DataSource = Me.TblAddressExclusionsBS
        Me.dgvAddressExclusions.Location = New System.Drawing.Point(333, 263)
        Me.dgvAddressExclusions.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvAddressExclusions.Name = "dgvAddressExclusions"
        Me.dgvAddressExclusions.ReadOnly = True
        Me.dgvAddressExclusions.RowHeadersVisible = False
        Me.dgvAddressExclusions.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAddressExclusions.ShowCellErrors = False
        Me.dgvAddressExclusions.ShowCellToolTips = False
        Me.dgvAddressExclusions.ShowEditingIcon = False
        Me.dgvAddressExclusions.ShowRowErrors = False
        Me.dgvAddressExclusions.Size = New System.Drawing.Size(526, 197)
        Me.dgvAddressExclusions.TabIndex = 69
        '
        'colexName
        '
        Me.colexName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colexName.DataPropertyName = "e_Name"
        Me.colexName.HeaderText = "Name"
        Me.colexName.MinimumWidth = 100
        Me.colexName.Name = "colexName"
        Me.colexName.ReadOnly = True
        '
        'colexEmail
        '
        Me.colexEmail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colexEmail.DataPropertyName = "e_Email"
        Me.colexEmail.HeaderText = "Email Address"
        Me.colexEmail.MinimumWidth = 100
        Me.colexEmail.Name = "colexEmail"
        Me.colexEmail.ReadOnly = True
        '
        'colexDomain
        '
        Me.colexDomain.DataPropertyName = "e_Domain"
        Me.colexDomain.HeaderText = "Domain"
        Me.colexDomain.Name = "colexDomain"
        Me.colexDomain.ReadOnly = True
        Me.colexDomain.Visible = False
        '
        'TblAddressExclusionsBS
        '
        Me.TblAddressExclusionsBS.DataMember = "tblAddressExclusions"
        Me.TblAddressExclusionsBS.DataSource = Me.DsSpamDigest
        '
        'lstExcludedDomains
        '
        Me.lstExcludedDomains.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstExcludedDomains.DataSource = Me.TblDomainExclusionsBS
        Me.lstExcludedDomains.DisplayMember = "e_Name"
        Me.lstExcludedDomains.FormattingEnabled = True
        Me.lstExcludedDomains.Location = New System.Drawing.Point(0, 263)
        Me.lstExcludedDomains.Margin = New System.Windows.Forms.Padding(0)
        Me.lstExcludedDomains.Name = "lstExcludedDomains"
        Me.lstExcludedDomains.Size = New System.Drawing.Size(317, 197)
        Me.lstExcludedDomains.Sorted = True
        Me.lstExcludedDomains.TabIndex = 69
        Me.lstExcludedDomains.ValueMember = "e_Name"
        '
        'TblDomainExclusionsBS
        '
        Me.TblDomainExclusionsBS.DataMember = "tblDomainExclusions"
        Me.TblDomainExclusionsBS.DataSource = Me.DsSpamDigest
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(333, 239)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(236, 13)
        Me.Label9.TabIndex = 49
        Me.Label9.Tag = "0075"
        Me.Label9.Text = "Exclude these Email Addresses (Domain Filtered)"
        '
        'cmdDELaddress
        '
        Me.cmdDELaddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDELaddress.Image = CType(resources.GetObject("cmdDELaddress.Image"), System.Drawing.Image)
        Me.cmdDELaddress.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDELaddress.Location = New System.Drawing.Point(769, 234)
        Me.cmdDELaddress.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.cmdDELaddress.Name = "cmdDELaddress"
        Me.cmdDELaddress.Size = New System.Drawing.Size(90, 23)
        Me.cmdDELaddress.TabIndex = 66
        Me.cmdDELaddress.Tag = "0331"
        Me.cmdDELaddress.Text = "Include"
        Me.cmdDELaddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDELaddress.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoEllipsis = True
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(333, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(151, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Tag = "0232"
        Me.Label12.Text = "Users to Receive Digests"
        '
        'lstDomains
        '
        Me.lstDomains.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstDomains.FormattingEnabled = True
        Me.lstDomains.Location = New System.Drawing.Point(0, 54)
        Me.lstDomains.Margin = New System.Windows.Forms.Padding(0, 0, 6, 0)
        Me.lstDomains.Name = "lstDomains"
        Me.lstDomains.Size = New System.Drawing.Size(317, 171)
        Me.lstDomains.Sorted = True
        Me.lstDomains.TabIndex = 58
        '
        'cmdADDaddress
        '
        Me.cmdADDaddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdADDaddress.Image = CType(resources.GetObject("cmdADDaddress.Image"), System.Drawing.Image)
        Me.cmdADDaddress.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdADDaddress.Location = New System.Drawing.Point(673, 234)
        Me.cmdADDaddress.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.cmdADDaddress.Name = "cmdADDaddress"
        Me.cmdADDaddress.Size = New System.Drawing.Size(90, 23)
        Me.cmdADDaddress.TabIndex = 63
        Me.cmdADDaddress.Tag = "0330"
        Me.cmdADDaddress.Text = "Exclude"
        Me.cmdADDaddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdADDaddress.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(0, 33)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(115, 13)
        Me.Label10.TabIndex = 59
        Me.Label10.Tag = "0109"
        Me.Label10.Text = "Include these Domains"
        '
        'cmdDELdomain
        '
        Me.cmdDELdomain.Enabled = False
        Me.cmdDELdomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDELdomain.Image = CType(resources.GetObject("cmdDELdomain.Image"), System.Drawing.Image)
        Me.cmdDELdomain.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDELdomain.Location = New System.Drawing.Point(227, 234)
        Me.cmdDELdomain.Margin = New System.Windows.Forms.Padding(3, 6, 3, 6)
        Me.cmdDELdomain.Name = "cmdDELdomain"
        Me.cmdDELdomain.Size = New System.Drawing.Size(90, 23)
        Me.cmdDELdomain.TabIndex = 60
        Me.cmdDELdomain.Tag = "0331"
        Me.cmdDELdomain.Text = "Include"
        Me.cmdDELdomain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDELdomain.UseVisualStyleBackColor = True
        '
        'pgAltRecip
        '
        Me.pgAltRecip.Controls.Add(Me.pnlRecipients)
        Me.pgAltRecip.Location = New System.Drawing.Point(4, 25)
        Me.pgAltRecip.Margin = New System.Windows.Forms.Padding(0)
        Me.pgAltRecip.Name = "pgAltRecip"
        Me.pgAltRecip.Size = New System.Drawing.Size(862, 460)
        Me.pgAltRecip.TabIndex = 2
        Me.pgAltRecip.Tag = "0015"
        Me.pgAltRecip.Text = "Alternate Recipients"
        Me.pgAltRecip.UseVisualStyleBackColor = True
        '
        'pnlRecipients
        '
        Me.pnlRecipients.Controls.Add(Me.cmdAddAll)
        Me.pnlRecipients.Controls.Add(Me.Label2)
        Me.pnlRecipients.Controls.Add(Label11)
        Me.pnlRecipients.Controls.Add(Me.dgvDigestRecipients)
        Me.pnlRecipients.Controls.Add(Me.cmdADDrecipient)
        Me.pnlRecipients.Controls.Add(Me.cboRecipients)
        Me.pnlRecipients.Location = New System.Drawing.Point(0, 0)
        Me.pnlRecipients.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlRecipients.Name = "pnlRecipients"
        Me.pnlRecipients.Size = New System.Drawing.Size(862, 460)
        Me.pnlRecipients.TabIndex = 61
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Location = New System.Drawing.Point(422, 45)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(110, 23)
        Me.cmdAddAll.TabIndex = 61
        Me.cmdAddAll.Tag = "0008"
        Me.cmdAddAll.Text = "Add All"
        Me.cmdAddAll.UseVisualStyleBackColor = True
        '
        'pgNotify
        '
        Me.pgNotify.Controls.Add(Me.pnlNotify)
        Me.pgNotify.Location = New System.Drawing.Point(4, 25)
        Me.pgNotify.Name = "pgNotify"
        Me.pgNotify.Size = New System.Drawing.Size(862, 460)
        Me.pgNotify.TabIndex = 3
        Me.pgNotify.Tag = "0257"
        Me.pgNotify.Text = "Working Hours Notification"
        Me.pgNotify.UseVisualStyleBackColor = True
        '
        'pnlNotify
        '
        Me.pnlNotify.Controls.Add(Me.lblNote)
        Me.pnlNotify.Controls.Add(Me.tlpHours)
        Me.pnlNotify.Controls.Add(Me.chkEnableNotify)
        Me.pnlNotify.Controls.Add(Me.Label13)
        Me.pnlNotify.Location = New System.Drawing.Point(0, 0)
        Me.pnlNotify.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlNotify.Name = "pnlNotify"
        Me.pnlNotify.Size = New System.Drawing.Size(862, 460)
        Me.pnlNotify.TabIndex = 62
        '
        'lblNote
        '
        Me.lblNote.Location = New System.Drawing.Point(430, 32)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(429, 20)
        Me.lblNote.TabIndex = 38
        Me.lblNote.Tag = "0324"
        Me.lblNote.Text = "0200 Reserved for Full Spam Digest"
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlpHours
        '
        Me.tlpHours.ColumnCount = 7
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpHours.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28572!))
        Me.tlpHours.Controls.Add(Me.cmdTogSUN, 6, 2)
        Me.tlpHours.Controls.Add(Me.chkMON, 0, 0)
        Me.tlpHours.Controls.Add(Me.cmdTogSAT, 5, 2)
        Me.tlpHours.Controls.Add(Me.clbMON, 0, 1)
        Me.tlpHours.Controls.Add(Me.cmdTogFRI, 4, 2)
        Me.tlpHours.Controls.Add(Me.chkTUE, 1, 0)
        Me.tlpHours.Controls.Add(Me.cmdTogTHU, 3, 2)
        Me.tlpHours.Controls.Add(Me.clbTUE, 1, 1)
        Me.tlpHours.Controls.Add(Me.cmdTogWED, 2, 2)
        Me.tlpHours.Controls.Add(Me.chkWED, 2, 0)
        Me.tlpHours.Controls.Add(Me.cmdTogTUE, 1, 2)
        Me.tlpHours.Controls.Add(Me.clbWED, 2, 1)
        Me.tlpHours.Controls.Add(Me.cmdTogMON, 0, 2)
        Me.tlpHours.Controls.Add(Me.chkTHU, 3, 0)
        Me.tlpHours.Controls.Add(Me.clbTHU, 3, 1)
        Me.tlpHours.Controls.Add(Me.chkFRI, 4, 0)
        Me.tlpHours.Controls.Add(Me.clbFRI, 4, 1)
        Me.tlpHours.Controls.Add(Me.chkSAT, 5, 0)
        Me.tlpHours.Controls.Add(Me.chkSUN, 6, 0)
        Me.tlpHours.Controls.Add(Me.clbSAT, 5, 1)
        Me.tlpHours.Controls.Add(Me.clbSUN, 6, 1)
        Me.tlpHours.Enabled = False
        Me.tlpHours.Location = New System.Drawing.Point(3, 58)
        Me.tlpHours.Name = "tlpHours"
        Me.tlpHours.RowCount = 3
        Me.tlpHours.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpHours.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpHours.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlpHours.Size = New System.Drawing.Size(856, 399)
        Me.tlpHours.TabIndex = 37
        '
        'cmdTogSUN
        '
        Me.cmdTogSUN.Enabled = False
        Me.cmdTogSUN.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogSUN.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogSUN.Location = New System.Drawing.Point(732, 380)
        Me.cmdTogSUN.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogSUN.Name = "cmdTogSUN"
        Me.cmdTogSUN.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogSUN.TabIndex = 8
        Me.cmdTogSUN.TabStop = False
        Me.cmdTogSUN.Text = "þóo"
        Me.cmdTogSUN.UseMnemonic = False
        Me.cmdTogSUN.UseVisualStyleBackColor = True
        '
        'chkMON
        '
        Me.chkMON.AutoSize = True
        Me.chkMON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMON.Location = New System.Drawing.Point(3, 3)
        Me.chkMON.Name = "chkMON"
        Me.chkMON.Size = New System.Drawing.Size(64, 17)
        Me.chkMON.TabIndex = 0
        Me.chkMON.Tag = "0259"
        Me.chkMON.Text = "Monday"
        Me.chkMON.UseVisualStyleBackColor = True
        '
        'cmdTogSAT
        '
        Me.cmdTogSAT.Enabled = False
        Me.cmdTogSAT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogSAT.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogSAT.Location = New System.Drawing.Point(610, 380)
        Me.cmdTogSAT.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogSAT.Name = "cmdTogSAT"
        Me.cmdTogSAT.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogSAT.TabIndex = 7
        Me.cmdTogSAT.TabStop = False
        Me.cmdTogSAT.Text = "þóo"
        Me.cmdTogSAT.UseMnemonic = False
        Me.cmdTogSAT.UseVisualStyleBackColor = True
        '
        'clbMON
        '
        Me.clbMON.BackColor = System.Drawing.SystemColors.Control
        Me.clbMON.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbMON.CheckOnClick = True
        Me.clbMON.Enabled = False
        Me.clbMON.FormattingEnabled = True
        Me.clbMON.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbMON.Location = New System.Drawing.Point(3, 26)
        Me.clbMON.Name = "clbMON"
        Me.clbMON.Size = New System.Drawing.Size(60, 345)
        Me.clbMON.TabIndex = 19
        '
        'cmdTogFRI
        '
        Me.cmdTogFRI.Enabled = False
        Me.cmdTogFRI.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogFRI.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogFRI.Location = New System.Drawing.Point(488, 380)
        Me.cmdTogFRI.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogFRI.Name = "cmdTogFRI"
        Me.cmdTogFRI.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogFRI.TabIndex = 6
        Me.cmdTogFRI.TabStop = False
        Me.cmdTogFRI.Text = "þóo"
        Me.cmdTogFRI.UseMnemonic = False
        Me.cmdTogFRI.UseVisualStyleBackColor = True
        '
        'chkTUE
        '
        Me.chkTUE.AutoSize = True
        Me.chkTUE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTUE.Location = New System.Drawing.Point(125, 3)
        Me.chkTUE.Name = "chkTUE"
        Me.chkTUE.Size = New System.Drawing.Size(67, 17)
        Me.chkTUE.TabIndex = 3
        Me.chkTUE.Tag = "0260"
        Me.chkTUE.Text = "Tuesday"
        Me.chkTUE.UseVisualStyleBackColor = True
        '
        'cmdTogTHU
        '
        Me.cmdTogTHU.Enabled = False
        Me.cmdTogTHU.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogTHU.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogTHU.Location = New System.Drawing.Point(366, 380)
        Me.cmdTogTHU.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogTHU.Name = "cmdTogTHU"
        Me.cmdTogTHU.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogTHU.TabIndex = 5
        Me.cmdTogTHU.TabStop = False
        Me.cmdTogTHU.Text = "þóo"
        Me.cmdTogTHU.UseMnemonic = False
        Me.cmdTogTHU.UseVisualStyleBackColor = True
        '
        'clbTUE
        '
        Me.clbTUE.BackColor = System.Drawing.SystemColors.Control
        Me.clbTUE.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbTUE.CheckOnClick = True
        Me.clbTUE.Enabled = False
        Me.clbTUE.FormattingEnabled = True
        Me.clbTUE.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbTUE.Location = New System.Drawing.Point(125, 26)
        Me.clbTUE.Name = "clbTUE"
        Me.clbTUE.Size = New System.Drawing.Size(60, 345)
        Me.clbTUE.TabIndex = 20
        '
        'cmdTogWED
        '
        Me.cmdTogWED.Enabled = False
        Me.cmdTogWED.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogWED.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogWED.Location = New System.Drawing.Point(244, 380)
        Me.cmdTogWED.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogWED.Name = "cmdTogWED"
        Me.cmdTogWED.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogWED.TabIndex = 4
        Me.cmdTogWED.TabStop = False
        Me.cmdTogWED.Text = "þóo"
        Me.cmdTogWED.UseMnemonic = False
        Me.cmdTogWED.UseVisualStyleBackColor = True
        '
        'chkWED
        '
        Me.chkWED.AutoSize = True
        Me.chkWED.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWED.Location = New System.Drawing.Point(247, 3)
        Me.chkWED.Name = "chkWED"
        Me.chkWED.Size = New System.Drawing.Size(83, 17)
        Me.chkWED.TabIndex = 6
        Me.chkWED.Tag = "0261"
        Me.chkWED.Text = "Wednesday"
        Me.chkWED.UseVisualStyleBackColor = True
        '
        'cmdTogTUE
        '
        Me.cmdTogTUE.Enabled = False
        Me.cmdTogTUE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogTUE.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogTUE.Location = New System.Drawing.Point(122, 380)
        Me.cmdTogTUE.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogTUE.Name = "cmdTogTUE"
        Me.cmdTogTUE.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogTUE.TabIndex = 3
        Me.cmdTogTUE.TabStop = False
        Me.cmdTogTUE.Text = "þóo"
        Me.cmdTogTUE.UseMnemonic = False
        Me.cmdTogTUE.UseVisualStyleBackColor = True
        '
        'clbWED
        '
        Me.clbWED.BackColor = System.Drawing.SystemColors.Control
        Me.clbWED.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbWED.CheckOnClick = True
        Me.clbWED.Enabled = False
        Me.clbWED.FormattingEnabled = True
        Me.clbWED.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbWED.Location = New System.Drawing.Point(247, 26)
        Me.clbWED.Name = "clbWED"
        Me.clbWED.Size = New System.Drawing.Size(60, 345)
        Me.clbWED.TabIndex = 21
        '
        'cmdTogMON
        '
        Me.cmdTogMON.Enabled = False
        Me.cmdTogMON.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTogMON.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdTogMON.Location = New System.Drawing.Point(0, 380)
        Me.cmdTogMON.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTogMON.Name = "cmdTogMON"
        Me.cmdTogMON.Size = New System.Drawing.Size(48, 19)
        Me.cmdTogMON.TabIndex = 2
        Me.cmdTogMON.TabStop = False
        Me.cmdTogMON.Text = "þóo"
        Me.cmdTogMON.UseMnemonic = False
        Me.cmdTogMON.UseVisualStyleBackColor = True
        '
        'chkTHU
        '
        Me.chkTHU.AutoSize = True
        Me.chkTHU.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHU.Location = New System.Drawing.Point(369, 3)
        Me.chkTHU.Name = "chkTHU"
        Me.chkTHU.Size = New System.Drawing.Size(70, 17)
        Me.chkTHU.TabIndex = 9
        Me.chkTHU.Tag = "0262"
        Me.chkTHU.Text = "Thursday"
        Me.chkTHU.UseVisualStyleBackColor = True
        '
        'clbTHU
        '
        Me.clbTHU.BackColor = System.Drawing.SystemColors.Control
        Me.clbTHU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbTHU.CheckOnClick = True
        Me.clbTHU.Enabled = False
        Me.clbTHU.FormattingEnabled = True
        Me.clbTHU.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbTHU.Location = New System.Drawing.Point(369, 26)
        Me.clbTHU.Name = "clbTHU"
        Me.clbTHU.Size = New System.Drawing.Size(60, 345)
        Me.clbTHU.TabIndex = 25
        '
        'chkFRI
        '
        Me.chkFRI.AutoSize = True
        Me.chkFRI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFRI.Location = New System.Drawing.Point(491, 3)
        Me.chkFRI.Name = "chkFRI"
        Me.chkFRI.Size = New System.Drawing.Size(54, 17)
        Me.chkFRI.TabIndex = 12
        Me.chkFRI.Tag = "0263"
        Me.chkFRI.Text = "Friday"
        Me.chkFRI.UseVisualStyleBackColor = True
        '
        'clbFRI
        '
        Me.clbFRI.BackColor = System.Drawing.SystemColors.Control
        Me.clbFRI.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbFRI.CheckOnClick = True
        Me.clbFRI.Enabled = False
        Me.clbFRI.FormattingEnabled = True
        Me.clbFRI.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbFRI.Location = New System.Drawing.Point(491, 26)
        Me.clbFRI.Name = "clbFRI"
        Me.clbFRI.Size = New System.Drawing.Size(60, 345)
        Me.clbFRI.TabIndex = 24
        '
        'chkSAT
        '
        Me.chkSAT.AutoSize = True
        Me.chkSAT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSAT.Location = New System.Drawing.Point(613, 3)
        Me.chkSAT.Name = "chkSAT"
        Me.chkSAT.Size = New System.Drawing.Size(68, 17)
        Me.chkSAT.TabIndex = 15
        Me.chkSAT.Tag = "0264"
        Me.chkSAT.Text = "Saturday"
        Me.chkSAT.UseVisualStyleBackColor = True
        '
        'chkSUN
        '
        Me.chkSUN.AutoSize = True
        Me.chkSUN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSUN.Location = New System.Drawing.Point(735, 3)
        Me.chkSUN.Name = "chkSUN"
        Me.chkSUN.Size = New System.Drawing.Size(62, 17)
        Me.chkSUN.TabIndex = 18
        Me.chkSUN.Tag = "0265"
        Me.chkSUN.Text = "Sunday"
        Me.chkSUN.UseVisualStyleBackColor = True
        '
        'clbSAT
        '
        Me.clbSAT.BackColor = System.Drawing.SystemColors.Control
        Me.clbSAT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbSAT.CheckOnClick = True
        Me.clbSAT.Enabled = False
        Me.clbSAT.FormattingEnabled = True
        Me.clbSAT.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbSAT.Location = New System.Drawing.Point(613, 26)
        Me.clbSAT.Name = "clbSAT"
        Me.clbSAT.Size = New System.Drawing.Size(60, 345)
        Me.clbSAT.TabIndex = 23
        '
        'clbSUN
        '
        Me.clbSUN.BackColor = System.Drawing.SystemColors.Control
        Me.clbSUN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clbSUN.CheckOnClick = True
        Me.clbSUN.Enabled = False
        Me.clbSUN.FormattingEnabled = True
        Me.clbSUN.Items.AddRange(New Object() {"0000", "0100", "0300", "0400", "0500", "0600", "0700", "0800", "0900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700", "1800", "1900", "2000", "2100", "2200", "2300"})
        Me.clbSUN.Location = New System.Drawing.Point(735, 26)
        Me.clbSUN.Name = "clbSUN"
        Me.clbSUN.Size = New System.Drawing.Size(60, 345)
        Me.clbSUN.TabIndex = 22
        '
        'chkEnableNotify
        '
        Me.chkEnableNotify.AutoSize = True
        Me.chkEnableNotify.Location = New System.Drawing.Point(3, 35)
        Me.chkEnableNotify.Name = "chkEnableNotify"
        Me.chkEnableNotify.Size = New System.Drawing.Size(189, 17)
        Me.chkEnableNotify.TabIndex = 1
        Me.chkEnableNotify.Tag = "0258"
        Me.chkEnableNotify.Text = "Enable Working Hours Notification"
        Me.chkEnableNotify.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.DimGray
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Size = New System.Drawing.Size(859, 22)
        Me.Label13.TabIndex = 36
        Me.Label13.Tag = "0258"
        Me.Label13.Text = "Working Hours Notification"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmDigest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(894, 575)
        Me.ControlBox = False
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.tabDigest)
        Me.Controls.Add(Me.chkDigestEnabled)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 600)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmDigest"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Smart IMF Manager - Spam Digest Configuration"
        CType(Me.dgvDigestRecipients, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblDigestRecipientsBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsSpamDigest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDigest.ResumeLayout(False)
        Me.pgOptions.ResumeLayout(False)
        Me.pnlOptions.ResumeLayout(False)
        Me.pnlOptions.PerformLayout()
        Me.pgExclusions.ResumeLayout(False)
        Me.pnlExclusions.ResumeLayout(False)
        Me.pnlExclusions.PerformLayout()
        CType(Me.dgvADList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblADListBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvAddressExclusions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblAddressExclusionsBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblDomainExclusionsBS, System.ComponentModel.ISupportInitialize).EndInit()
        ' Mono's BindingSource refuses a Sort before EndInit has bound its DataMember.
        Me.TblDigestRecipientsBS.Sort = "a_Name"
        Me.TblADListBS.Sort = "u_Type DESC, u_Name, u_Email"
        Me.TblAddressExclusionsBS.Sort = "e_Name, e_Email"
        Me.TblDomainExclusionsBS.Sort = "e_Name"
        Me.pgAltRecip.ResumeLayout(False)
        Me.pnlRecipients.ResumeLayout(False)
        Me.pnlRecipients.PerformLayout()
        Me.pgNotify.ResumeLayout(False)
        Me.pnlNotify.ResumeLayout(False)
        Me.pnlNotify.PerformLayout()
        Me.tlpHours.ResumeLayout(False)
        Me.tlpHours.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkDigestEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkFilterSameSenderRecipient As System.Windows.Forms.CheckBox
    Friend WithEvents cboSCLFilter As System.Windows.Forms.ComboBox
    Friend WithEvents chkEnableLink As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkShowSubject As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseGlobalOver As System.Windows.Forms.CheckBox
    Friend WithEvents txtGlobalEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboRecipients As System.Windows.Forms.ComboBox
    Friend WithEvents cmdADDdomain As System.Windows.Forms.Button
    Friend WithEvents cmdADDrecipient As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dgvDigestRecipients As System.Windows.Forms.DataGridView
    Friend WithEvents TblDigestRecipientsBS As System.Windows.Forms.BindingSource
    Friend WithEvents DsSpamDigest As SmartIMFManager.dsSpamDigest
    Friend WithEvents tabDigest As System.Windows.Forms.TabControl
    Friend WithEvents pgOptions As System.Windows.Forms.TabPage
    Friend WithEvents pgExclusions As System.Windows.Forms.TabPage
    Friend WithEvents pgAltRecip As System.Windows.Forms.TabPage
    Friend WithEvents cmdDELdomain As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lstDomains As System.Windows.Forms.ListBox
    Friend WithEvents cmdDELaddress As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdADDaddress As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlOptions As System.Windows.Forms.Panel
    Friend WithEvents pnlExclusions As System.Windows.Forms.Panel
    Friend WithEvents pnlRecipients As System.Windows.Forms.Panel
    Friend WithEvents lstExcludedDomains As System.Windows.Forms.ListBox
    Friend WithEvents TblDomainExclusionsBS As System.Windows.Forms.BindingSource
    Friend WithEvents dgvAddressExclusions As System.Windows.Forms.DataGridView
    Friend WithEvents TblAddressExclusionsBS As System.Windows.Forms.BindingSource
    Friend WithEvents dgvADList As System.Windows.Forms.DataGridView
    Friend WithEvents TblADListBS As System.Windows.Forms.BindingSource
    Friend WithEvents colexName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colexEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colexDomain As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdAddAll As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkEnableNonUser As System.Windows.Forms.CheckBox
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDomain As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHide As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents rtbHelp As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pgNotify As System.Windows.Forms.TabPage
    Friend WithEvents pnlNotify As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents chkEnableNotify As System.Windows.Forms.CheckBox
    Friend WithEvents chkTHU As System.Windows.Forms.CheckBox
    Friend WithEvents chkTUE As System.Windows.Forms.CheckBox
    Friend WithEvents chkMON As System.Windows.Forms.CheckBox
    Friend WithEvents chkSUN As System.Windows.Forms.CheckBox
    Friend WithEvents chkSAT As System.Windows.Forms.CheckBox
    Friend WithEvents chkFRI As System.Windows.Forms.CheckBox
    Friend WithEvents chkWED As System.Windows.Forms.CheckBox
    Friend WithEvents a_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents a_DigestEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clbMON As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbFRI As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbSAT As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbSUN As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbWED As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbTUE As System.Windows.Forms.CheckedListBox
    Friend WithEvents clbTHU As System.Windows.Forms.CheckedListBox
    Friend WithEvents tlpHours As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents cmdTogMON As System.Windows.Forms.Button
    Friend WithEvents cmdTogTUE As System.Windows.Forms.Button
    Friend WithEvents cmdTogTHU As System.Windows.Forms.Button
    Friend WithEvents cmdTogWED As System.Windows.Forms.Button
    Friend WithEvents cmdTogSAT As System.Windows.Forms.Button
    Friend WithEvents cmdTogFRI As System.Windows.Forms.Button
    Friend WithEvents cmdTogSUN As System.Windows.Forms.Button
End Class
