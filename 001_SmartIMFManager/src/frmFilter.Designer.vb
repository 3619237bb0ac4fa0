<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilter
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.rbShowAll = New System.Windows.Forms.RadioButton()
        Me.rbFilterTO = New System.Windows.Forms.RadioButton()
        Me.rbFilterFROM = New System.Windows.Forms.RadioButton()
        Me.rbFilterSUBJECT = New System.Windows.Forms.RadioButton()
        Me.cboUsers = New System.Windows.Forms.ComboBox()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.rbShowAllAD = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(301, 204)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Tag = "0139"
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Tag = "0027"
        Me.Cancel_Button.Text = "Cancel"
        '
        'rbShowAll
        '
        Me.rbShowAll.AutoSize = True
        Me.rbShowAll.Checked = True
        Me.rbShowAll.Location = New System.Drawing.Point(12, 12)
        Me.rbShowAll.Name = "rbShowAll"
        Me.rbShowAll.Size = New System.Drawing.Size(114, 17)
        Me.rbShowAll.TabIndex = 0
        Me.rbShowAll.TabStop = True
        Me.rbShowAll.Tag = "0131"
        Me.rbShowAll.Text = "No Filter (Show All)"
        Me.rbShowAll.UseVisualStyleBackColor = True
        '
        'rbFilterTO
        '
        Me.rbFilterTO.AutoSize = True
        Me.rbFilterTO.Location = New System.Drawing.Point(12, 69)
        Me.rbFilterTO.Name = "rbFilterTO"
        Me.rbFilterTO.Size = New System.Drawing.Size(83, 17)
        Me.rbFilterTO.TabIndex = 2
        Me.rbFilterTO.Tag = "0089"
        Me.rbFilterTO.Text = "Filter on TO:"
        Me.rbFilterTO.UseVisualStyleBackColor = True
        '
        'rbFilterFROM
        '
        Me.rbFilterFROM.AutoSize = True
        Me.rbFilterFROM.Location = New System.Drawing.Point(12, 107)
        Me.rbFilterFROM.Name = "rbFilterFROM"
        Me.rbFilterFROM.Size = New System.Drawing.Size(99, 17)
        Me.rbFilterFROM.TabIndex = 4
        Me.rbFilterFROM.Tag = "0087"
        Me.rbFilterFROM.Text = "Filter on FROM:"
        Me.rbFilterFROM.UseVisualStyleBackColor = True
        '
        'rbFilterSUBJECT
        '
        Me.rbFilterSUBJECT.AutoSize = True
        Me.rbFilterSUBJECT.Location = New System.Drawing.Point(12, 130)
        Me.rbFilterSUBJECT.Name = "rbFilterSUBJECT"
        Me.rbFilterSUBJECT.Size = New System.Drawing.Size(116, 17)
        Me.rbFilterSUBJECT.TabIndex = 5
        Me.rbFilterSUBJECT.Tag = "0088"
        Me.rbFilterSUBJECT.Text = "Filter on SUBJECT:"
        Me.rbFilterSUBJECT.UseVisualStyleBackColor = True
        '
        'cboUsers
        '
        Me.cboUsers.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboUsers.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboUsers.Enabled = False
        Me.cboUsers.FormattingEnabled = True
        Me.cboUsers.Location = New System.Drawing.Point(144, 68)
        Me.cboUsers.MaxLength = 255
        Me.cboUsers.Name = "cboUsers"
        Me.cboUsers.Size = New System.Drawing.Size(300, 21)
        Me.cboUsers.Sorted = True
        Me.cboUsers.TabIndex = 3
        '
        'txtFilter
        '
        Me.txtFilter.Enabled = False
        Me.txtFilter.Location = New System.Drawing.Point(144, 127)
        Me.txtFilter.MaxLength = 255
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(300, 20)
        Me.txtFilter.TabIndex = 6
        Me.txtFilter.WordWrap = False
        '
        'lblHelp
        '
        Me.lblHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHelp.Location = New System.Drawing.Point(12, 167)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(283, 66)
        Me.lblHelp.TabIndex = 10
        Me.lblHelp.Tag = "0031"
        Me.lblHelp.Text = "Choose a column field to filter on and choose or enter a value to use as the filt" & _
            "er. Filter value can't be blank.  To remove filter, choose 'No Filter'."
        '
        'rbShowAllAD
        '
        Me.rbShowAllAD.AutoSize = True
        Me.rbShowAllAD.Location = New System.Drawing.Point(12, 45)
        Me.rbShowAllAD.Name = "rbShowAllAD"
        Me.rbShowAllAD.Size = New System.Drawing.Size(257, 17)
        Me.rbShowAllAD.TabIndex = 1
        Me.rbShowAllAD.Tag = "0090"
        Me.rbShowAllAD.Text = "Filter on TO: (All Active Directory Addresses Only)"
        Me.rbShowAllAD.UseVisualStyleBackColor = True
        '
        'frmFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(459, 245)
        Me.Controls.Add(Me.rbShowAllAD)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.cboUsers)
        Me.Controls.Add(Me.rbFilterSUBJECT)
        Me.Controls.Add(Me.rbFilterFROM)
        Me.Controls.Add(Me.rbFilterTO)
        Me.Controls.Add(Me.rbShowAll)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilter"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Smart IMF Manager - Filter Display"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents rbShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbFilterTO As System.Windows.Forms.RadioButton
    Friend WithEvents rbFilterFROM As System.Windows.Forms.RadioButton
    Friend WithEvents rbFilterSUBJECT As System.Windows.Forms.RadioButton
    Friend WithEvents cboUsers As System.Windows.Forms.ComboBox
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents rbShowAllAD As System.Windows.Forms.RadioButton
End Class
