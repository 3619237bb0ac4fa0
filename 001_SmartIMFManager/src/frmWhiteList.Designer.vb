<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWhiteList
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.TblRuleLinesBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.TblRulesBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsWhitelistRules = New SmartIMFManager.dsWhitelistRules
        Me.dgvRules = New SmartIMFManager.WhiteListGrid
        Me.colID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colEnabled = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dgvRuleLines = New SmartIMFManager.WhiteListGrid
        Me.colParentID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colField = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.TblHeaderFieldsBS = New System.Windows.Forms.BindingSource(Me.components)
        Me.colSearchValue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colLineEnabled = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblRuleLines = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.rtbHelp = New System.Windows.Forms.RichTextBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TblRuleLinesBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblRulesBS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsWhitelistRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRules, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvRuleLines, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TblHeaderFieldsBS, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(636, 534)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.CausesValidation = False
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
        Me.Cancel_Button.CausesValidation = False
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Tag = "0027"
        Me.Cancel_Button.Text = "Cancel"
        '
        'TblRuleLinesBS
        '
        '
        'TblRulesBS
        '
        Me.TblRulesBS.DataMember = "tblRules"
        Me.TblRulesBS.DataSource = Me.DsWhitelistRules
        '
        'DsWhitelistRules
        '
        Me.DsWhitelistRules.DataSetName = "dsWhitelistRules"
        Me.DsWhitelistRules.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'dgvRules
        '
        Me.dgvRules.AllowUserToResizeColumns = False
        Me.dgvRules.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvRules.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvRules.AutoGenerateColumns = False
        Me.dgvRules.BackgroundColor = System.Drawing.Color.White
        Me.dgvRules.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvRules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRules.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colID, Me.colName, Me.colEnabled})
        Me.dgvRules.DataSource = Me.TblRulesBS
        Me.dgvRules.Location = New System.Drawing.Point(12, 34)
        Me.dgvRules.Name = "dgvRules"
        Me.dgvRules.RowHeadersWidth = 36
        Me.dgvRules.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRules.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvRules.Size = New System.Drawing.Size(550, 260)
        Me.dgvRules.TabIndex = 1
        '
        'colID
        '
        Me.colID.DataPropertyName = "r_ID"
        Me.colID.HeaderText = "ID"
        Me.colID.Name = "colID"
        Me.colID.Visible = False
        '
        'colName
        '
        Me.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colName.DataPropertyName = "r_Name"
        Me.colName.HeaderText = "Rule Name"
        Me.colName.MaxInputLength = 100
        Me.colName.Name = "colName"
        '
        'colEnabled
        '
        Me.colEnabled.DataPropertyName = "r_Enabled"
        Me.colEnabled.HeaderText = "Enabled"
        Me.colEnabled.Name = "colEnabled"
        Me.colEnabled.Width = 60
        '
        'dgvRuleLines
        '
        Me.dgvRuleLines.AllowUserToResizeColumns = False
        Me.dgvRuleLines.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dgvRuleLines.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvRuleLines.AutoGenerateColumns = False
        Me.dgvRuleLines.BackgroundColor = System.Drawing.Color.White
        Me.dgvRuleLines.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvRuleLines.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvRuleLines.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colParentID, Me.colField, Me.colSearchValue, Me.colLineEnabled})
        Me.dgvRuleLines.DataSource = Me.TblRuleLinesBS
        Me.dgvRuleLines.Location = New System.Drawing.Point(12, 360)
        Me.dgvRuleLines.Name = "dgvRuleLines"
        Me.dgvRuleLines.RowHeadersWidth = 36
        Me.dgvRuleLines.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvRuleLines.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvRuleLines.Size = New System.Drawing.Size(550, 181)
        Me.dgvRuleLines.TabIndex = 2
        '
        'colParentID
        '
        Me.colParentID.DataPropertyName = "l_ParentID"
        Me.colParentID.HeaderText = "ParentID"
        Me.colParentID.Name = "colParentID"
        Me.colParentID.Visible = False
        '
        'colField
        '
        Me.colField.DataPropertyName = "l_Field"
        Me.colField.DataSource = Me.TblHeaderFieldsBS
        Me.colField.DisplayMember = "FieldName"
        Me.colField.HeaderText = "Field"
        Me.colField.MaxDropDownItems = 11
        Me.colField.Name = "colField"
        Me.colField.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colField.ValueMember = "FieldName"
        Me.colField.Width = 150
        '
        'TblHeaderFieldsBS
        '
        Me.TblHeaderFieldsBS.DataMember = "tblHeaderFields"
        Me.TblHeaderFieldsBS.DataSource = Me.DsWhitelistRules
        '
        'colSearchValue
        '
        Me.colSearchValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colSearchValue.DataPropertyName = "l_SearchValue"
        Me.colSearchValue.HeaderText = "Search Value"
        Me.colSearchValue.MaxInputLength = 600
        Me.colSearchValue.Name = "colSearchValue"
        '
        'colLineEnabled
        '
        Me.colLineEnabled.DataPropertyName = "l_Enabled"
        Me.colLineEnabled.HeaderText = "Enabled"
        Me.colLineEnabled.Name = "colLineEnabled"
        Me.colLineEnabled.Width = 60
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.Label3.Size = New System.Drawing.Size(550, 22)
        Me.Label3.TabIndex = 14
        Me.Label3.Tag = "0168"
        Me.Label3.Text = " Search Rules"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(22, 339)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(540, 18)
        Me.Label5.TabIndex = 17
        Me.Label5.Tag = "0001"
        Me.Label5.Text = "(Message must match ALL of the following criteria to pass Rule)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRuleLines
        '
        Me.lblRuleLines.BackColor = System.Drawing.Color.DimGray
        Me.lblRuleLines.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRuleLines.ForeColor = System.Drawing.Color.White
        Me.lblRuleLines.Location = New System.Drawing.Point(12, 313)
        Me.lblRuleLines.Name = "lblRuleLines"
        Me.lblRuleLines.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.lblRuleLines.Size = New System.Drawing.Size(550, 22)
        Me.lblRuleLines.TabIndex = 16
        Me.lblRuleLines.Tag = "0167"
        Me.lblRuleLines.Text = " Rule Search Criteria"
        Me.lblRuleLines.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(579, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 24)
        Me.Label1.TabIndex = 19
        Me.Label1.Tag = "0241"
        Me.Label1.Text = "Whitelist Rules"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rtbHelp
        '
        Me.rtbHelp.BackColor = System.Drawing.SystemColors.Control
        Me.rtbHelp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbHelp.BulletIndent = 8
        Me.rtbHelp.DetectUrls = False
        Me.rtbHelp.Location = New System.Drawing.Point(579, 31)
        Me.rtbHelp.Name = "rtbHelp"
        Me.rtbHelp.ReadOnly = True
        Me.rtbHelp.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.rtbHelp.ShortcutsEnabled = False
        Me.rtbHelp.Size = New System.Drawing.Size(203, 497)
        Me.rtbHelp.TabIndex = 48
        Me.rtbHelp.TabStop = False
        Me.rtbHelp.Text = ""
        '
        'frmWhiteList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 575)
        Me.Controls.Add(Me.rtbHelp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblRuleLines)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dgvRuleLines)
        Me.Controls.Add(Me.dgvRules)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWhiteList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Smart IMF Manager - Whitelist Rules Editor"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TblRuleLinesBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblRulesBS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsWhitelistRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRules, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvRuleLines, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TblHeaderFieldsBS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        ' Mono's BindingSource finds the relation only once the rules' BindingSource and DataSet have ended their initialisation
        Me.TblRuleLinesBS.DataMember = "FK_tblRules_tblRuleLines"
        Me.TblRuleLinesBS.DataSource = Me.TblRulesBS

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DsWhitelistRules As SmartIMFManager.dsWhitelistRules
    Friend WithEvents TblRulesBS As System.Windows.Forms.BindingSource
    Friend WithEvents TblRuleLinesBS As System.Windows.Forms.BindingSource
    Friend WithEvents dgvRules As System.Windows.Forms.DataGridView
    Friend WithEvents dgvRuleLines As System.Windows.Forms.DataGridView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblRuleLines As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents colID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colEnabled As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TblHeaderFieldsBS As System.Windows.Forms.BindingSource
    Friend WithEvents colParentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colField As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents colSearchValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLineEnabled As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents rtbHelp As System.Windows.Forms.RichTextBox
End Class
