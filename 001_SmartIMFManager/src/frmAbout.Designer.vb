<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAbout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblSmartIMF = New System.Windows.Forms.Label
        Me.lblregHdr = New System.Windows.Forms.Label
        Me.lblRegName = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lblRegKey = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblTrial = New System.Windows.Forms.Label
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.lblDaysAgo = New System.Windows.Forms.Label
        Me.llblRegister = New System.Windows.Forms.LinkLabel
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtKey = New System.Windows.Forms.TextBox
        Me.lblEnterName = New System.Windows.Forms.Label
        Me.lblEnterKey = New System.Windows.Forms.Label
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.lblBraleBex = New System.Windows.Forms.LinkLabel
        Me.cmdTrans = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(13, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 252)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblSmartIMF
        '
        Me.lblSmartIMF.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmartIMF.Location = New System.Drawing.Point(155, 13)
        Me.lblSmartIMF.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSmartIMF.Name = "lblSmartIMF"
        Me.lblSmartIMF.Size = New System.Drawing.Size(234, 14)
        Me.lblSmartIMF.TabIndex = 1
        Me.lblSmartIMF.Text = "SmartIMF Manager  V"
        '
        'lblregHdr
        '
        Me.lblregHdr.AutoSize = True
        Me.lblregHdr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblregHdr.Location = New System.Drawing.Point(155, 65)
        Me.lblregHdr.Margin = New System.Windows.Forms.Padding(3)
        Me.lblregHdr.Name = "lblregHdr"
        Me.lblregHdr.Size = New System.Drawing.Size(148, 13)
        Me.lblregHdr.TabIndex = 2
        Me.lblregHdr.Text = "This program is registered to:"
        '
        'lblRegName
        '
        Me.lblRegName.AutoEllipsis = True
        Me.lblRegName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegName.Location = New System.Drawing.Point(155, 87)
        Me.lblRegName.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRegName.Name = "lblRegName"
        Me.lblRegName.Size = New System.Drawing.Size(247, 14)
        Me.lblRegName.TabIndex = 3
        Me.lblRegName.Text = "Unregistered 30 Day Trial"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(337, 270)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Tag = "0139"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(256, 270)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Tag = "0032"
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        Me.cmdClose.Visible = False
        '
        'lblRegKey
        '
        Me.lblRegKey.AutoEllipsis = True
        Me.lblRegKey.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegKey.Location = New System.Drawing.Point(155, 107)
        Me.lblRegKey.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRegKey.Name = "lblRegKey"
        Me.lblRegKey.Size = New System.Drawing.Size(247, 14)
        Me.lblRegKey.TabIndex = 6
        Me.lblRegKey.Text = "Key: XXXX-XXXX-XXXX-XXXX"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(155, 142)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(3)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(247, 31)
        Me.lblStatus.TabIndex = 7
        Me.lblStatus.Text = "Enter your Name and Key (as provided on your registration email) and click Regist" & _
            "er"
        Me.lblStatus.Visible = False
        '
        'lblCount
        '
        Me.lblCount.AutoEllipsis = True
        Me.lblCount.BackColor = System.Drawing.Color.White
        Me.lblCount.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCount.ForeColor = System.Drawing.Color.Maroon
        Me.lblCount.Location = New System.Drawing.Point(27, 49)
        Me.lblCount.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(98, 25)
        Me.lblCount.TabIndex = 8
        Me.lblCount.Text = "000"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCount.Visible = False
        '
        'lblTrial
        '
        Me.lblTrial.BackColor = System.Drawing.Color.White
        Me.lblTrial.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrial.Location = New System.Drawing.Point(15, 19)
        Me.lblTrial.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrial.Name = "lblTrial"
        Me.lblTrial.Size = New System.Drawing.Size(120, 30)
        Me.lblTrial.TabIndex = 9
        Me.lblTrial.Text = "Trial Expired"
        Me.lblTrial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTrial.Visible = False
        '
        'Timer
        '
        '
        'lblDaysAgo
        '
        Me.lblDaysAgo.BackColor = System.Drawing.Color.White
        Me.lblDaysAgo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaysAgo.Location = New System.Drawing.Point(27, 74)
        Me.lblDaysAgo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDaysAgo.Name = "lblDaysAgo"
        Me.lblDaysAgo.Size = New System.Drawing.Size(98, 21)
        Me.lblDaysAgo.TabIndex = 10
        Me.lblDaysAgo.Text = "Days Ago"
        Me.lblDaysAgo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDaysAgo.Visible = False
        '
        'llblRegister
        '
        Me.llblRegister.AutoSize = True
        Me.llblRegister.BackColor = System.Drawing.Color.White
        Me.llblRegister.Location = New System.Drawing.Point(39, 242)
        Me.llblRegister.Name = "llblRegister"
        Me.llblRegister.Size = New System.Drawing.Size(77, 13)
        Me.llblRegister.TabIndex = 11
        Me.llblRegister.TabStop = True
        Me.llblRegister.Text = "Register Help?"
        Me.llblRegister.Visible = False
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(194, 179)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(208, 20)
        Me.txtName.TabIndex = 12
        Me.txtName.Visible = False
        '
        'txtKey
        '
        Me.txtKey.Location = New System.Drawing.Point(194, 205)
        Me.txtKey.MaxLength = 100
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(208, 20)
        Me.txtKey.TabIndex = 13
        Me.txtKey.Visible = False
        '
        'lblEnterName
        '
        Me.lblEnterName.AutoSize = True
        Me.lblEnterName.Location = New System.Drawing.Point(155, 182)
        Me.lblEnterName.Name = "lblEnterName"
        Me.lblEnterName.Size = New System.Drawing.Size(35, 13)
        Me.lblEnterName.TabIndex = 14
        Me.lblEnterName.Text = "Name"
        Me.lblEnterName.Visible = False
        '
        'lblEnterKey
        '
        Me.lblEnterKey.AutoSize = True
        Me.lblEnterKey.Location = New System.Drawing.Point(155, 208)
        Me.lblEnterKey.Name = "lblEnterKey"
        Me.lblEnterKey.Size = New System.Drawing.Size(25, 13)
        Me.lblEnterKey.TabIndex = 15
        Me.lblEnterKey.Text = "Key"
        Me.lblEnterKey.Visible = False
        '
        'cmdRegister
        '
        Me.cmdRegister.Enabled = False
        Me.cmdRegister.Location = New System.Drawing.Point(158, 270)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(92, 23)
        Me.cmdRegister.TabIndex = 16
        Me.cmdRegister.Tag = "0158"
        Me.cmdRegister.Text = "Register"
        Me.cmdRegister.UseVisualStyleBackColor = True
        Me.cmdRegister.Visible = False
        '
        'lblBraleBex
        '
        Me.lblBraleBex.AutoSize = True
        Me.lblBraleBex.BackColor = System.Drawing.SystemColors.Control
        Me.lblBraleBex.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lblBraleBex.Location = New System.Drawing.Point(155, 30)
        Me.lblBraleBex.Name = "lblBraleBex"
        Me.lblBraleBex.Size = New System.Drawing.Size(79, 13)
        Me.lblBraleBex.TabIndex = 17
        Me.lblBraleBex.TabStop = True
        Me.lblBraleBex.Text = "BraleBex Limited"
        '
        'cmdTrans
        '
        Me.cmdTrans.Enabled = False
        Me.cmdTrans.Location = New System.Drawing.Point(13, 270)
        Me.cmdTrans.Name = "cmdTrans"
        Me.cmdTrans.Size = New System.Drawing.Size(124, 23)
        Me.cmdTrans.TabIndex = 18
        Me.cmdTrans.Tag = ""
        Me.cmdTrans.Text = "Translations..."
        Me.cmdTrans.UseVisualStyleBackColor = True
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(424, 305)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdTrans)
        Me.Controls.Add(Me.lblBraleBex)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.lblEnterKey)
        Me.Controls.Add(Me.lblEnterName)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.llblRegister)
        Me.Controls.Add(Me.lblDaysAgo)
        Me.Controls.Add(Me.lblTrial)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblRegKey)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblRegName)
        Me.Controls.Add(Me.lblregHdr)
        Me.Controls.Add(Me.lblSmartIMF)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(430, 330)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(430, 330)
        Me.Name = "frmAbout"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblSmartIMF As System.Windows.Forms.Label
    Friend WithEvents lblregHdr As System.Windows.Forms.Label
    Friend WithEvents lblRegName As System.Windows.Forms.Label
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblRegKey As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblTrial As System.Windows.Forms.Label
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents lblDaysAgo As System.Windows.Forms.Label
    Friend WithEvents llblRegister As System.Windows.Forms.LinkLabel
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents lblEnterName As System.Windows.Forms.Label
    Friend WithEvents lblEnterKey As System.Windows.Forms.Label
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
    Friend WithEvents lblBraleBex As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdTrans As System.Windows.Forms.Button
End Class
