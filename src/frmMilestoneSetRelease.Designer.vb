<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMilestoneSetRelease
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMilestoneSetRelease))
        Me.tabSetRelease = New System.Windows.Forms.TabControl()
        Me.tabSet = New System.Windows.Forms.TabPage()
        Me.btnSetMilestones = New System.Windows.Forms.Button()
        Me.cbConstField = New System.Windows.Forms.ComboBox()
        Me.cbTargetField = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabRelease = New System.Windows.Forms.TabPage()
        Me.btnReleaseMilestones = New System.Windows.Forms.Button()
        Me.lblStatus_DONOTUSE = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cbMSIDField = New System.Windows.Forms.ComboBox()
        Me.lblMilestoneField = New System.Windows.Forms.Label()
        Me.tabSetRelease.SuspendLayout()
        Me.tabSet.SuspendLayout()
        Me.tabRelease.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSetRelease
        '
        Me.tabSetRelease.Controls.Add(Me.tabSet)
        Me.tabSetRelease.Controls.Add(Me.tabRelease)
        Me.tabSetRelease.Location = New System.Drawing.Point(12, 62)
        Me.tabSetRelease.Name = "tabSetRelease"
        Me.tabSetRelease.SelectedIndex = 0
        Me.tabSetRelease.Size = New System.Drawing.Size(244, 197)
        Me.tabSetRelease.TabIndex = 2
        '
        'tabSet
        '
        Me.tabSet.Controls.Add(Me.btnSetMilestones)
        Me.tabSet.Controls.Add(Me.cbConstField)
        Me.tabSet.Controls.Add(Me.cbTargetField)
        Me.tabSet.Controls.Add(Me.Label3)
        Me.tabSet.Controls.Add(Me.Label2)
        Me.tabSet.Location = New System.Drawing.Point(4, 22)
        Me.tabSet.Name = "tabSet"
        Me.tabSet.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSet.Size = New System.Drawing.Size(236, 171)
        Me.tabSet.TabIndex = 0
        Me.tabSet.Text = "Set Milestones"
        Me.tabSet.UseVisualStyleBackColor = True
        '
        'btnSetMilestones
        '
        Me.btnSetMilestones.Location = New System.Drawing.Point(38, 116)
        Me.btnSetMilestones.Name = "btnSetMilestones"
        Me.btnSetMilestones.Size = New System.Drawing.Size(143, 37)
        Me.btnSetMilestones.TabIndex = 4
        Me.btnSetMilestones.Text = "Set Milestones"
        Me.btnSetMilestones.UseVisualStyleBackColor = True
        '
        'cbConstField
        '
        Me.cbConstField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbConstField.FormattingEnabled = True
        Me.cbConstField.Location = New System.Drawing.Point(16, 80)
        Me.cbConstField.MaxDropDownItems = 60
        Me.cbConstField.Name = "cbConstField"
        Me.cbConstField.Size = New System.Drawing.Size(200, 21)
        Me.cbConstField.TabIndex = 3
        '
        'cbTargetField
        '
        Me.cbTargetField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTargetField.FormattingEnabled = True
        Me.cbTargetField.Location = New System.Drawing.Point(16, 32)
        Me.cbTargetField.MaxDropDownItems = 60
        Me.cbTargetField.Name = "cbTargetField"
        Me.cbTargetField.Size = New System.Drawing.Size(200, 21)
        Me.cbTargetField.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(13, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Set to Constraint Type:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(13, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Set to Target Date:"
        '
        'tabRelease
        '
        Me.tabRelease.Controls.Add(Me.btnReleaseMilestones)
        Me.tabRelease.Location = New System.Drawing.Point(4, 22)
        Me.tabRelease.Name = "tabRelease"
        Me.tabRelease.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRelease.Size = New System.Drawing.Size(236, 171)
        Me.tabRelease.TabIndex = 1
        Me.tabRelease.Text = "Release Milestones"
        Me.tabRelease.UseVisualStyleBackColor = True
        '
        'btnReleaseMilestones
        '
        Me.btnReleaseMilestones.Location = New System.Drawing.Point(38, 116)
        Me.btnReleaseMilestones.Name = "btnReleaseMilestones"
        Me.btnReleaseMilestones.Size = New System.Drawing.Size(143, 37)
        Me.btnReleaseMilestones.TabIndex = 5
        Me.btnReleaseMilestones.Text = "Release Milestones"
        Me.btnReleaseMilestones.UseVisualStyleBackColor = True
        '
        'lblStatus_DONOTUSE
        '
        Me.lblStatus_DONOTUSE.Name = "lblStatus_DONOTUSE"
        Me.lblStatus_DONOTUSE.Size = New System.Drawing.Size(0, 17)
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslStatus})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 271)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(268, 22)
        Me.StatusStrip.TabIndex = 3
        '
        'tsslStatus
        '
        Me.tsslStatus.Name = "tsslStatus"
        Me.tsslStatus.Size = New System.Drawing.Size(0, 17)
        '
        'cbMSIDField
        '
        Me.cbMSIDField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMSIDField.FormattingEnabled = True
        Me.cbMSIDField.Location = New System.Drawing.Point(12, 26)
        Me.cbMSIDField.Name = "cbMSIDField"
        Me.cbMSIDField.Size = New System.Drawing.Size(244, 21)
        Me.cbMSIDField.TabIndex = 4
        '
        'lblMilestoneField
        '
        Me.lblMilestoneField.AutoSize = True
        Me.lblMilestoneField.Location = New System.Drawing.Point(13, 9)
        Me.lblMilestoneField.Name = "lblMilestoneField"
        Me.lblMilestoneField.Size = New System.Drawing.Size(77, 13)
        Me.lblMilestoneField.TabIndex = 5
        Me.lblMilestoneField.Text = "Milestone Field"
        '
        'frmMilestoneSetRelease
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(268, 293)
        Me.Controls.Add(Me.lblMilestoneField)
        Me.Controls.Add(Me.cbMSIDField)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.tabSetRelease)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMilestoneSetRelease"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Milestone Set/Release"
        Me.tabSetRelease.ResumeLayout(False)
        Me.tabSet.ResumeLayout(False)
        Me.tabRelease.ResumeLayout(False)
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabSetRelease As System.Windows.Forms.TabControl
    Friend WithEvents tabSet As System.Windows.Forms.TabPage
    Friend WithEvents tabRelease As System.Windows.Forms.TabPage
    Friend WithEvents btnSetMilestones As System.Windows.Forms.Button
    Friend WithEvents cbConstField As System.Windows.Forms.ComboBox
    Friend WithEvents cbTargetField As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnReleaseMilestones As System.Windows.Forms.Button
    Friend WithEvents lblStatus_DONOTUSE As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cbMSIDField As System.Windows.Forms.ComboBox
    Friend WithEvents lblMilestoneField As System.Windows.Forms.Label
End Class
