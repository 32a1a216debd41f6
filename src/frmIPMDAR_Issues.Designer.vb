<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIPMDAR_Issues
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
    Me.dgvIssues = New System.Windows.Forms.DataGridView()
    Me.dgvcolCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.dgvcolSeverity = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.dgvcolFilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.dgvcolDescription = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Panel_Top = New System.Windows.Forms.Panel()
    Me.Panel_Bot = New System.Windows.Forms.Panel()
    Me.btnCopyToClip = New System.Windows.Forms.Button()
    CType(Me.dgvIssues, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel_Top.SuspendLayout()
    Me.Panel_Bot.SuspendLayout()
    Me.SuspendLayout()
    '
    'dgvIssues
    '
    Me.dgvIssues.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
    Me.dgvIssues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvIssues.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcolCount, Me.dgvcolSeverity, Me.dgvcolFilename, Me.dgvcolDescription})
    Me.dgvIssues.Dock = System.Windows.Forms.DockStyle.Fill
    Me.dgvIssues.Location = New System.Drawing.Point(0, 0)
    Me.dgvIssues.Name = "dgvIssues"
    Me.dgvIssues.ReadOnly = True
    Me.dgvIssues.Size = New System.Drawing.Size(494, 181)
    Me.dgvIssues.TabIndex = 0
    '
    'dgvcolCount
    '
    Me.dgvcolCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
    Me.dgvcolCount.Frozen = True
    Me.dgvcolCount.HeaderText = "Count"
    Me.dgvcolCount.Name = "dgvcolCount"
    Me.dgvcolCount.ReadOnly = True
    Me.dgvcolCount.ToolTipText = "An autonumbered list identifying each row of the issues display grid."
    Me.dgvcolCount.Width = 50
    '
    'dgvcolSeverity
    '
    Me.dgvcolSeverity.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
    Me.dgvcolSeverity.Frozen = True
    Me.dgvcolSeverity.HeaderText = "Issue Severity"
    Me.dgvcolSeverity.Name = "dgvcolSeverity"
    Me.dgvcolSeverity.ReadOnly = True
    Me.dgvcolSeverity.ToolTipText = "A value of 'ERROR' indicates an error that must be resolved. A 'WARNING' is a po" & _
    "tential problem, but will not prevent the final export."
    Me.dgvcolSeverity.Width = 90
    '
    'dgvcolFilename
    '
    Me.dgvcolFilename.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
    Me.dgvcolFilename.Frozen = True
    Me.dgvcolFilename.HeaderText = "Export File"
    Me.dgvcolFilename.Name = "dgvcolFilename"
    Me.dgvcolFilename.ReadOnly = True
    Me.dgvcolFilename.ToolTipText = "The IPMDAR export file name that this issue pertains to."
    Me.dgvcolFilename.Width = 75
    '
    'dgvcolDescription
    '
    Me.dgvcolDescription.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.dgvcolDescription.HeaderText = "Issue Description"
    Me.dgvcolDescription.Name = "dgvcolDescription"
    Me.dgvcolDescription.ReadOnly = True
    Me.dgvcolDescription.ToolTipText = "A description of the error and its cause."
    '
    'Panel_Top
    '
    Me.Panel_Top.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Panel_Top.Controls.Add(Me.dgvIssues)
    Me.Panel_Top.Location = New System.Drawing.Point(0, 0)
    Me.Panel_Top.Name = "Panel_Top"
    Me.Panel_Top.Size = New System.Drawing.Size(494, 181)
    Me.Panel_Top.TabIndex = 1
    '
    'Panel_Bot
    '
    Me.Panel_Bot.Controls.Add(Me.btnCopyToClip)
    Me.Panel_Bot.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.Panel_Bot.Location = New System.Drawing.Point(0, 187)
    Me.Panel_Bot.Name = "Panel_Bot"
    Me.Panel_Bot.Size = New System.Drawing.Size(494, 49)
    Me.Panel_Bot.TabIndex = 3
    '
    'btnCopyToClip
    '
    Me.btnCopyToClip.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.btnCopyToClip.Location = New System.Drawing.Point(194, 13)
    Me.btnCopyToClip.Name = "btnCopyToClip"
    Me.btnCopyToClip.Size = New System.Drawing.Size(107, 23)
    Me.btnCopyToClip.TabIndex = 3
    Me.btnCopyToClip.Text = "Copy To Clipboard"
    Me.btnCopyToClip.UseVisualStyleBackColor = True
    '
    'frmIPMDAR_Issues
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(494, 236)
    Me.Controls.Add(Me.Panel_Bot)
    Me.Controls.Add(Me.Panel_Top)
    Me.MinimumSize = New System.Drawing.Size(510, 275)
    Me.Name = "frmIPMDAR_Issues"
    Me.Text = "IPMDAR Error/Warning Display"
    CType(Me.dgvIssues, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel_Top.ResumeLayout(False)
    Me.Panel_Bot.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents dgvIssues As System.Windows.Forms.DataGridView
  Friend WithEvents Panel_Top As System.Windows.Forms.Panel
  Friend WithEvents dgvcolCount As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents dgvcolSeverity As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents dgvcolFilename As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents dgvcolDescription As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Panel_Bot As System.Windows.Forms.Panel
  Friend WithEvents btnCopyToClip As System.Windows.Forms.Button
End Class
