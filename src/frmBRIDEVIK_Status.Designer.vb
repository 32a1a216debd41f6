<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRIDEVIK_Status
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBRIDEVIK_Status))
        Me.ckSetPhyPC = New System.Windows.Forms.CheckBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.lblStatus_DONOTUSE = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cbExpFormat = New System.Windows.Forms.ComboBox()
        Me.lblExpFmt = New System.Windows.Forms.Label()
        Me.dgvIssues = New System.Windows.Forms.DataGridView()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colUID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colError = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusStrip.SuspendLayout()
        CType(Me.dgvIssues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ckSetPhyPC
        '
        Me.ckSetPhyPC.AutoSize = True
        Me.ckSetPhyPC.Location = New System.Drawing.Point(75, 8)
        Me.ckSetPhyPC.Name = "ckSetPhyPC"
        Me.ckSetPhyPC.Size = New System.Drawing.Size(199, 17)
        Me.ckSetPhyPC.TabIndex = 14
        Me.ckSetPhyPC.Text = "Set Physical %Compl = CAM %Compl"
        Me.ckSetPhyPC.UseVisualStyleBackColor = True
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(91, 36)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(195, 32)
        Me.btnRun.TabIndex = 15
        Me.btnRun.Text = "Import Status"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'lblStatus_DONOTUSE
        '
        Me.lblStatus_DONOTUSE.Name = "lblStatus_DONOTUSE"
        Me.lblStatus_DONOTUSE.Size = New System.Drawing.Size(0, 17)
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 80)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(367, 22)
        Me.StatusStrip.TabIndex = 20
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(0, 17)
        '
        'cbExpFormat
        '
        Me.cbExpFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExpFormat.FormattingEnabled = True
        Me.cbExpFormat.Items.AddRange(New Object() {"MPM", "BRIDEVIK"})
        Me.cbExpFormat.Location = New System.Drawing.Point(169, 9)
        Me.cbExpFormat.MaxDropDownItems = 2
        Me.cbExpFormat.Name = "cbExpFormat"
        Me.cbExpFormat.Size = New System.Drawing.Size(117, 21)
        Me.cbExpFormat.TabIndex = 21
        Me.cbExpFormat.Visible = False
        '
        'lblExpFmt
        '
        Me.lblExpFmt.AutoSize = True
        Me.lblExpFmt.Location = New System.Drawing.Point(88, 12)
        Me.lblExpFmt.Name = "lblExpFmt"
        Me.lblExpFmt.Size = New System.Drawing.Size(75, 13)
        Me.lblExpFmt.TabIndex = 22
        Me.lblExpFmt.Text = "Export Format:"
        '
        'dgvIssues
        '
        Me.dgvIssues.AllowUserToAddRows = False
        Me.dgvIssues.AllowUserToDeleteRows = False
        Me.dgvIssues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIssues.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colType, Me.colUID, Me.colError})
        Me.dgvIssues.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvIssues.Location = New System.Drawing.Point(12, 127)
        Me.dgvIssues.Name = "dgvIssues"
        Me.dgvIssues.ReadOnly = True
        Me.dgvIssues.RowHeadersWidth = 25
        Me.dgvIssues.Size = New System.Drawing.Size(547, 246)
        Me.dgvIssues.TabIndex = 23
        '
        'colType
        '
        Me.colType.HeaderText = "Task Type"
        Me.colType.Name = "colType"
        Me.colType.ReadOnly = True
        '
        'colUID
        '
        Me.colUID.HeaderText = "Unique ID"
        Me.colUID.Name = "colUID"
        Me.colUID.ReadOnly = True
        '
        'colError
        '
        Me.colError.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colError.HeaderText = "Error"
        Me.colError.Name = "colError"
        Me.colError.ReadOnly = True
        '
        'frmBRIDEVIK_Status
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(367, 102)
        Me.Controls.Add(Me.dgvIssues)
        Me.Controls.Add(Me.lblExpFmt)
        Me.Controls.Add(Me.cbExpFormat)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.ckSetPhyPC)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBRIDEVIK_Status"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import/Export Utility"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.dgvIssues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckSetPhyPC As System.Windows.Forms.CheckBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents lblStatus_DONOTUSE As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbExpFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblExpFmt As System.Windows.Forms.Label
    Friend WithEvents dgvIssues As System.Windows.Forms.DataGridView
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colUID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colError As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
