<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWhitelistAdd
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWhitelistAdd))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.dgvFields = New System.Windows.Forms.DataGridView
        Me.Use = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Field = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Value = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtRuleName = New System.Windows.Forms.TextBox
        Me.lblHelp = New System.Windows.Forms.Label
        Me.cbxOpenWhitelist = New System.Windows.Forms.CheckBox
        Me.DsWhitelistRules = New SmartIMFManager.dsWhitelistRules
        Me.TblRulesBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.TblRuleLinesBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsWhitelistRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblRulesBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblRuleLinesBS, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(536, 414)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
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
        'dgvFields
        '
        Me.dgvFields.AllowUserToAddRows = False
        Me.dgvFields.AllowUserToDeleteRows = False
        Me.dgvFields.AllowUserToResizeColumns = False
        Me.dgvFields.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dgvFields.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvFields.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvFields.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgvFields.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dgvFields.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvFields.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvFields.ColumnHeadersVisible = False
        Me.dgvFields.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Use, Me.Field, Me.Value})
        Me.dgvFields.Location = New System.Drawing.Point(12, 39)
        Me.dgvFields.Name = "dgvFields"
        Me.dgvFields.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgvFields.RowHeadersVisible = False
        Me.dgvFields.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvFields.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvFields.ShowCellErrors = False
        Me.dgvFields.ShowCellToolTips = False
        Me.dgvFields.ShowEditingIcon = False
        Me.dgvFields.ShowRowErrors = False
        Me.dgvFields.Size = New System.Drawing.Size(670, 243)
        Me.dgvFields.TabIndex = 1
        '
        'Use
        '
        Me.Use.HeaderText = "Use"
        Me.Use.Name = "Use"
        Me.Use.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Use.Width = 40
        '
        'Field
        '
        Me.Field.HeaderText = "Field"
        Me.Field.Name = "Field"
        Me.Field.ReadOnly = True
        Me.Field.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Field.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Value
        '
        Me.Value.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Value.HeaderText = "Value"
        Me.Value.MaxInputLength = 600
        Me.Value.Name = "Value"
        Me.Value.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Value.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "0166"
        Me.Label1.Text = "Rule Name"
        '
        'txtRuleName
        '
        Me.txtRuleName.Location = New System.Drawing.Point(120, 10)
        Me.txtRuleName.MaxLength = 100
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.Size = New System.Drawing.Size(562, 20)
        Me.txtRuleName.TabIndex = 0
        '
        'lblHelp
        '
        Me.lblHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHelp.Location = New System.Drawing.Point(12, 294)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(670, 46)
        Me.lblHelp.TabIndex = 3
        Me.lblHelp.Tag = "0064"
        Me.lblHelp.Text = "Enter a rule name and select the field(s) you want to match. You can edit the fi" & _
            "eld contents. Choose 'Open Whitelist on Close' to add custom fields or <Any>. Ru" & _
            "le Names must be unique."
        '
        'cbxOpenWhitelist
        '
        Me.cbxOpenWhitelist.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxOpenWhitelist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxOpenWhitelist.Location = New System.Drawing.Point(536, 360)
        Me.cbxOpenWhitelist.Name = "cbxOpenWhitelist"
        Me.cbxOpenWhitelist.Size = New System.Drawing.Size(146, 48)
        Me.cbxOpenWhitelist.TabIndex = 4
        Me.cbxOpenWhitelist.Tag = "0142"
        Me.cbxOpenWhitelist.Text = "Open Whitelist on Close"
        Me.cbxOpenWhitelist.UseVisualStyleBackColor = True
        '
        'DsWhitelistRules
        '
        Me.DsWhitelistRules.DataSetName = "dsWhitelistRules"
        Me.DsWhitelistRules.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TblRulesBS
        '
        Me.TblRulesBS.DataMember = "tblRules"
        Me.TblRulesBS.DataSource = Me.DsWhitelistRules
        '
        'TblRuleLinesBS
        '
        Me.TblRuleLinesBS.AllowNew = True
        Me.TblRuleLinesBS.DataMember = "FK_tblRules_tblRuleLines"
        Me.TblRuleLinesBS.DataSource = Me.TblRulesBS
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(13, 348)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(501, 95)
        Me.Label2.TabIndex = 5
        Me.Label2.Tag = "0104"
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'frmWhitelistAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(694, 455)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbxOpenWhitelist)
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.txtRuleName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dgvFields)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWhitelistAdd"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "0064"
        Me.Text = "Smart IMF Manager - Add Whitelist Rule"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.dgvFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsWhitelistRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblRulesBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblRuleLinesBS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents dgvFields As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtRuleName As System.Windows.Forms.TextBox
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents cbxOpenWhitelist As System.Windows.Forms.CheckBox
    Friend WithEvents DsWhitelistRules As SmartIMFManager.dsWhitelistRules
    Friend WithEvents TblRulesBS As System.Windows.Forms.BindingSource
    Friend WithEvents TblRuleLinesBS As System.Windows.Forms.BindingSource
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Use As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Field As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
