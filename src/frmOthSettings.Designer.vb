<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOthSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOthSettings))
        Me.GroupBox_OtrSets = New System.Windows.Forms.GroupBox()
        Me.ckAlwaysDisplayNavTasks = New System.Windows.Forms.CheckBox()
        Me.ckRestoreFilter = New System.Windows.Forms.CheckBox()
        Me.cbMjrEvents = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblCAMPctComp = New System.Windows.Forms.Label()
        Me.cbCAMPC = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbTag = New System.Windows.Forms.ComboBox()
        Me.cbProfile = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuiFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateNewProfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSaveSettings = New System.Windows.Forms.Button()
        Me.cbEVT = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbEmptyDate = New System.Windows.Forms.ComboBox()
        Me.cbExempt = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox_OtrSets.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox_OtrSets
        '
        Me.GroupBox_OtrSets.Controls.Add(Me.ckAlwaysDisplayNavTasks)
        Me.GroupBox_OtrSets.Controls.Add(Me.ckRestoreFilter)
        Me.GroupBox_OtrSets.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox_OtrSets.Location = New System.Drawing.Point(21, 247)
        Me.GroupBox_OtrSets.Name = "GroupBox_OtrSets"
        Me.GroupBox_OtrSets.Size = New System.Drawing.Size(441, 74)
        Me.GroupBox_OtrSets.TabIndex = 50
        Me.GroupBox_OtrSets.TabStop = False
        Me.GroupBox_OtrSets.Text = "Other Options"
        '
        'ckAlwaysDisplayNavTasks
        '
        Me.ckAlwaysDisplayNavTasks.AutoSize = True
        Me.ckAlwaysDisplayNavTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckAlwaysDisplayNavTasks.Location = New System.Drawing.Point(9, 44)
        Me.ckAlwaysDisplayNavTasks.Name = "ckAlwaysDisplayNavTasks"
        Me.ckAlwaysDisplayNavTasks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckAlwaysDisplayNavTasks.Size = New System.Drawing.Size(341, 17)
        Me.ckAlwaysDisplayNavTasks.TabIndex = 16
        Me.ckAlwaysDisplayNavTasks.Tag = "SaveIndex"
        Me.ckAlwaysDisplayNavTasks.Text = "Always Display Navigate Tasks (Restricts direct Project interaction)"
        Me.ckAlwaysDisplayNavTasks.UseVisualStyleBackColor = True
        '
        'ckRestoreFilter
        '
        Me.ckRestoreFilter.AutoSize = True
        Me.ckRestoreFilter.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckRestoreFilter.Location = New System.Drawing.Point(9, 21)
        Me.ckRestoreFilter.Name = "ckRestoreFilter"
        Me.ckRestoreFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ckRestoreFilter.Size = New System.Drawing.Size(276, 17)
        Me.ckRestoreFilter.TabIndex = 15
        Me.ckRestoreFilter.Tag = "SaveIndex"
        Me.ckRestoreFilter.Text = "Restore user filter after Inspect Schedule runs/closes"
        Me.ckRestoreFilter.UseVisualStyleBackColor = True
        '
        'cbMjrEvents
        '
        Me.cbMjrEvents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMjrEvents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMjrEvents.FormattingEnabled = True
        Me.cbMjrEvents.Location = New System.Drawing.Point(204, 155)
        Me.cbMjrEvents.MaxDropDownItems = 60
        Me.cbMjrEvents.Name = "cbMjrEvents"
        Me.cbMjrEvents.Size = New System.Drawing.Size(255, 21)
        Me.cbMjrEvents.TabIndex = 53
        Me.cbMjrEvents.Tag = "SaveIndex"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(24, 158)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(118, 13)
        Me.Label11.TabIndex = 56
        Me.Label11.Text = "Major Events:"
        '
        'lblCAMPctComp
        '
        Me.lblCAMPctComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCAMPctComp.Location = New System.Drawing.Point(24, 80)
        Me.lblCAMPctComp.Name = "lblCAMPctComp"
        Me.lblCAMPctComp.Size = New System.Drawing.Size(113, 13)
        Me.lblCAMPctComp.TabIndex = 54
        Me.lblCAMPctComp.Text = "CAM % Complete:"
        '
        'cbCAMPC
        '
        Me.cbCAMPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCAMPC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCAMPC.FormattingEnabled = True
        Me.cbCAMPC.Location = New System.Drawing.Point(204, 77)
        Me.cbCAMPC.MaxDropDownItems = 60
        Me.cbCAMPC.Name = "cbCAMPC"
        Me.cbCAMPC.Size = New System.Drawing.Size(255, 21)
        Me.cbCAMPC.TabIndex = 51
        Me.cbCAMPC.Tag = "SaveIndex"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(24, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 13)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Empty Text Field:"
        '
        'cbTag
        '
        Me.cbTag.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTag.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTag.FormattingEnabled = True
        Me.cbTag.Location = New System.Drawing.Point(204, 103)
        Me.cbTag.MaxDropDownItems = 60
        Me.cbTag.Name = "cbTag"
        Me.cbTag.Size = New System.Drawing.Size(255, 21)
        Me.cbTag.TabIndex = 52
        Me.cbTag.Tag = "SaveIndex"
        '
        'cbProfile
        '
        Me.cbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProfile.FormattingEnabled = True
        Me.cbProfile.Location = New System.Drawing.Point(204, 38)
        Me.cbProfile.MaxDropDownItems = 60
        Me.cbProfile.Name = "cbProfile"
        Me.cbProfile.Size = New System.Drawing.Size(255, 21)
        Me.cbProfile.TabIndex = 57
        Me.cbProfile.Tag = "Profile"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(24, 36)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 20)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Profile Name:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuiFile})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(482, 24)
        Me.MenuStrip.TabIndex = 59
        Me.MenuStrip.Text = "mnuOthSettings"
        '
        'mnuiFile
        '
        Me.mnuiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateNewProfileToolStripMenuItem, Me.RenameToolStripMenuItem, Me.SaveToolStripMenuItem, Me.ToolStripSeparator2, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.mnuiFile.Name = "mnuiFile"
        Me.mnuiFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuiFile.Text = "File"
        '
        'CreateNewProfileToolStripMenuItem
        '
        Me.CreateNewProfileToolStripMenuItem.Image = My.Resources.Resources.OthSettings_Create
        Me.CreateNewProfileToolStripMenuItem.Name = "CreateNewProfileToolStripMenuItem"
        Me.CreateNewProfileToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.CreateNewProfileToolStripMenuItem.Text = "Create New Profile"
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Image = My.Resources.Resources.OthSettings_Rename
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = My.Resources.Resources.OthSettings_Save
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(169, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = My.Resources.Resources.OthSettings_Delete
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(169, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = My.Resources.Resources.OthSettings_Exit
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'btnSaveSettings
        '
        Me.btnSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSettings.Location = New System.Drawing.Point(186, 331)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(111, 39)
        Me.btnSaveSettings.TabIndex = 60
        Me.btnSaveSettings.Text = "Save Settings"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'cbEVT
        '
        Me.cbEVT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEVT.FormattingEnabled = True
        Me.cbEVT.Location = New System.Drawing.Point(204, 181)
        Me.cbEVT.MaxDropDownItems = 60
        Me.cbEVT.Name = "cbEVT"
        Me.cbEVT.Size = New System.Drawing.Size(255, 21)
        Me.cbEVT.TabIndex = 61
        Me.cbEVT.Tag = "SaveIndex"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 18)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Earned Value Technique:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 13)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Empty Date Field:"
        '
        'cbEmptyDate
        '
        Me.cbEmptyDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEmptyDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEmptyDate.FormattingEnabled = True
        Me.cbEmptyDate.Location = New System.Drawing.Point(204, 129)
        Me.cbEmptyDate.MaxDropDownItems = 60
        Me.cbEmptyDate.Name = "cbEmptyDate"
        Me.cbEmptyDate.Size = New System.Drawing.Size(255, 21)
        Me.cbEmptyDate.TabIndex = 63
        Me.cbEmptyDate.Tag = "SaveIndex"
        '
        'cbExempt
        '
        Me.cbExempt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExempt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbExempt.FormattingEnabled = True
        Me.cbExempt.Location = New System.Drawing.Point(204, 207)
        Me.cbExempt.MaxDropDownItems = 60
        Me.cbExempt.Name = "cbExempt"
        Me.cbExempt.Size = New System.Drawing.Size(255, 21)
        Me.cbExempt.TabIndex = 65
        Me.cbExempt.Tag = "SaveIndex"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 210)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(174, 18)
        Me.Label3.TabIndex = 66
        Me.Label3.Text = "Exemptions (DCMA/DECM):"
        '
        'frmOthSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 381)
        Me.Controls.Add(Me.cbExempt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbEmptyDate)
        Me.Controls.Add(Me.cbEVT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSaveSettings)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbProfile)
        Me.Controls.Add(Me.cbMjrEvents)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lblCAMPctComp)
        Me.Controls.Add(Me.cbCAMPC)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cbTag)
        Me.Controls.Add(Me.GroupBox_OtrSets)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOthSettings"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Other Utility Settings"
        Me.GroupBox_OtrSets.ResumeLayout(False)
        Me.GroupBox_OtrSets.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox_OtrSets As System.Windows.Forms.GroupBox
    Friend WithEvents ckRestoreFilter As System.Windows.Forms.CheckBox
    Friend WithEvents cbMjrEvents As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblCAMPctComp As System.Windows.Forms.Label
    Friend WithEvents cbCAMPC As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbTag As System.Windows.Forms.ComboBox
    Friend WithEvents cbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Private WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuiFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateNewProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveSettings As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cbEVT As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbEmptyDate As System.Windows.Forms.ComboBox
    Friend WithEvents cbExempt As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ckAlwaysDisplayNavTasks As System.Windows.Forms.CheckBox
End Class
