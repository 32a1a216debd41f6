<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRIDEVIK_ExportBCR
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblBCRNum = New System.Windows.Forms.Label()
        Me.txtBCRNum = New System.Windows.Forms.TextBox()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dgvIssues = New System.Windows.Forms.DataGridView()
        Me.Col_UID = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.Col_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_Cause = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StatusStrip.SuspendLayout()
        CType(Me.dgvIssues, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblBCRNum
        '
        Me.lblBCRNum.AutoSize = True
        Me.lblBCRNum.Location = New System.Drawing.Point(12, 15)
        Me.lblBCRNum.Name = "lblBCRNum"
        Me.lblBCRNum.Size = New System.Drawing.Size(42, 13)
        Me.lblBCRNum.TabIndex = 0
        Me.lblBCRNum.Text = "BCR #:"
        '
        'txtBCRNum
        '
        Me.txtBCRNum.Location = New System.Drawing.Point(60, 12)
        Me.txtBCRNum.Name = "txtBCRNum"
        Me.txtBCRNum.Size = New System.Drawing.Size(110, 20)
        Me.txtBCRNum.TabIndex = 1
        '
        'btnRun
        '
        Me.btnRun.Location = New System.Drawing.Point(180, 9)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(95, 25)
        Me.btnRun.TabIndex = 2
        Me.btnRun.Text = "Export BCR"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 48)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(287, 22)
        Me.StatusStrip.SizingGrip = False
        Me.StatusStrip.TabIndex = 4
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(0, 17)
        '
        'dgvIssues
        '
        Me.dgvIssues.AllowUserToAddRows = False
        Me.dgvIssues.AllowUserToDeleteRows = False
        Me.dgvIssues.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvIssues.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_UID, Me.Col_ID, Me.Col_Type, Me.Col_Cause})
        Me.dgvIssues.Location = New System.Drawing.Point(12, 45)
        Me.dgvIssues.Name = "dgvIssues"
        Me.dgvIssues.ReadOnly = True
        Me.dgvIssues.RowHeadersVisible = False
        Me.dgvIssues.Size = New System.Drawing.Size(610, 250)
        Me.dgvIssues.TabIndex = 3
        Me.dgvIssues.Visible = False
        '
        'Col_UID
        '
        Me.Col_UID.HeaderText = "UID"
        Me.Col_UID.Name = "Col_UID"
        Me.Col_UID.ReadOnly = True
        Me.Col_UID.Width = 60
        '
        'Col_ID
        '
        Me.Col_ID.HeaderText = "ID"
        Me.Col_ID.Name = "Col_ID"
        Me.Col_ID.ReadOnly = True
        Me.Col_ID.Width = 50
        '
        'Col_Type
        '
        Me.Col_Type.HeaderText = "Type"
        Me.Col_Type.Name = "Col_Type"
        Me.Col_Type.ReadOnly = True
        Me.Col_Type.Width = 70
        '
        'Col_Cause
        '
        Me.Col_Cause.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Col_Cause.HeaderText = "Cause"
        Me.Col_Cause.Name = "Col_Cause"
        Me.Col_Cause.ReadOnly = True
        '
        'frmBRIDEVIK_ExportBCR
        '
        Me.AcceptButton = Me.btnRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 70)
        Me.Controls.Add(Me.dgvIssues)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.txtBCRNum)
        Me.Controls.Add(Me.lblBCRNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBRIDEVIK_ExportBCR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export BCR"
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.dgvIssues, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblBCRNum As System.Windows.Forms.Label
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents Col_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Type As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Cause As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
