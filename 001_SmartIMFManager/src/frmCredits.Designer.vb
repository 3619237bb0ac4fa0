<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCredits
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
        Me.cmdClose = New System.Windows.Forms.Button
        Me.rtbCredits = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(337, 270)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(75, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Tag = "0032"
        Me.cmdClose.Text = "Close"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'rtbCredits
        '
        Me.rtbCredits.BackColor = System.Drawing.SystemColors.Control
        Me.rtbCredits.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbCredits.BulletIndent = 8
        Me.rtbCredits.Cursor = System.Windows.Forms.Cursors.Default
        Me.rtbCredits.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.rtbCredits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.rtbCredits.Location = New System.Drawing.Point(12, 12)
        Me.rtbCredits.Name = "rtbCredits"
        Me.rtbCredits.ReadOnly = True
        Me.rtbCredits.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rtbCredits.ShortcutsEnabled = False
        Me.rtbCredits.ShowSelectionMargin = True
        Me.rtbCredits.Size = New System.Drawing.Size(400, 252)
        Me.rtbCredits.TabIndex = 6
        Me.rtbCredits.Text = ""
        '
        'frmCredits
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(424, 305)
        Me.ControlBox = False
        Me.Controls.Add(Me.rtbCredits)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximumSize = New System.Drawing.Size(430, 330)
        Me.MinimumSize = New System.Drawing.Size(430, 330)
        Me.Name = "frmCredits"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Translations"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents rtbCredits As System.Windows.Forms.RichTextBox
End Class
