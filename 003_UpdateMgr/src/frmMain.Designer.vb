<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.txtOutput = New System.Windows.Forms.TextBox()
        Me.pnlOutput = New System.Windows.Forms.Panel()
        Me.pBar = New System.Windows.Forms.ProgressBar()
        Me.lblProg = New System.Windows.Forms.Label()
        Me.pnlOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Enabled = False
        Me.cmdUpdate.Location = New System.Drawing.Point(326, 240)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdUpdate.TabIndex = 0
        Me.cmdUpdate.Text = "Update"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(407, 240)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 1
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(12, 240)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(75, 23)
        Me.cmdEdit.TabIndex = 3
        Me.cmdEdit.TabStop = False
        Me.cmdEdit.Text = "Edit"
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.Visible = False
        '
        'txtOutput
        '
        Me.txtOutput.BackColor = System.Drawing.Color.White
        Me.txtOutput.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOutput.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutput.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.txtOutput.Location = New System.Drawing.Point(6, 6)
        Me.txtOutput.Multiline = True
        Me.txtOutput.Name = "txtOutput"
        Me.txtOutput.ReadOnly = True
        Me.txtOutput.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtOutput.Size = New System.Drawing.Size(456, 186)
        Me.txtOutput.TabIndex = 4
        '
        'pnlOutput
        '
        Me.pnlOutput.BackColor = System.Drawing.Color.White
        Me.pnlOutput.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlOutput.Controls.Add(Me.txtOutput)
        Me.pnlOutput.Location = New System.Drawing.Point(12, 29)
        Me.pnlOutput.Name = "pnlOutput"
        Me.pnlOutput.Padding = New System.Windows.Forms.Padding(6)
        Me.pnlOutput.Size = New System.Drawing.Size(470, 200)
        Me.pnlOutput.TabIndex = 5
        '
        'pBar
        '
        Me.pBar.BackColor = System.Drawing.Color.Gainsboro
        Me.pBar.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pBar.Location = New System.Drawing.Point(12, 8)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(428, 11)
        Me.pBar.TabIndex = 5
        '
        'lblProg
        '
        Me.lblProg.Location = New System.Drawing.Point(446, 5)
        Me.lblProg.Name = "lblProg"
        Me.lblProg.Size = New System.Drawing.Size(36, 16)
        Me.lblProg.TabIndex = 6
        Me.lblProg.Text = "0%"
        Me.lblProg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProg.UseMnemonic = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 275)
        Me.Controls.Add(Me.lblProg)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.pnlOutput)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdUpdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.pnlOutput.ResumeLayout(False)
        Me.pnlOutput.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents txtOutput As System.Windows.Forms.TextBox
    Friend WithEvents pnlOutput As System.Windows.Forms.Panel
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProg As System.Windows.Forms.Label

End Class
