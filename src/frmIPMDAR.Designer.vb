<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIPMDAR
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIPMDAR))
        Me.lblProfile = New System.Windows.Forms.Label()
        Me.cbProfile = New System.Windows.Forms.ComboBox()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.lblReportingEndDate = New System.Windows.Forms.Label()
        Me.dtpReportingEndDate = New System.Windows.Forms.DateTimePicker()
        Me.grpboxDuration = New System.Windows.Forms.GroupBox()
        Me.rbDays = New System.Windows.Forms.RadioButton()
        Me.rbHours = New System.Windows.Forms.RadioButton()
        Me.lblOutputFolder = New System.Windows.Forms.Label()
        Me.txtOutputFolder = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.grpboxDuration.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblProfile
        '
        Me.lblProfile.AutoSize = True
        Me.lblProfile.Location = New System.Drawing.Point(12, 15)
        Me.lblProfile.Name = "lblProfile"
        Me.lblProfile.Size = New System.Drawing.Size(82, 13)
        Me.lblProfile.TabIndex = 0
        Me.lblProfile.Text = "Settings Profile:"
        '
        'cbProfile
        '
        Me.cbProfile.FormattingEnabled = True
        Me.cbProfile.Location = New System.Drawing.Point(130, 12)
        Me.cbProfile.Name = "cbProfile"
        Me.cbProfile.Size = New System.Drawing.Size(200, 21)
        Me.cbProfile.TabIndex = 1
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(336, 11)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(75, 23)
        Me.btnSettings.TabIndex = 2
        Me.btnSettings.Text = "Settings..."
        Me.btnSettings.UseVisualStyleBackColor = True
        '
        'lblReportingEndDate
        '
        Me.lblReportingEndDate.AutoSize = True
        Me.lblReportingEndDate.Location = New System.Drawing.Point(12, 45)
        Me.lblReportingEndDate.Name = "lblReportingEndDate"
        Me.lblReportingEndDate.Size = New System.Drawing.Size(112, 13)
        Me.lblReportingEndDate.TabIndex = 3
        Me.lblReportingEndDate.Text = "Reporting Period End:"
        '
        'dtpReportingEndDate
        '
        Me.dtpReportingEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpReportingEndDate.Location = New System.Drawing.Point(130, 42)
        Me.dtpReportingEndDate.Name = "dtpReportingEndDate"
        Me.dtpReportingEndDate.Size = New System.Drawing.Size(100, 20)
        Me.dtpReportingEndDate.TabIndex = 4
        '
        'grpboxDuration
        '
        Me.grpboxDuration.Controls.Add(Me.rbDays)
        Me.grpboxDuration.Controls.Add(Me.rbHours)
        Me.grpboxDuration.Location = New System.Drawing.Point(12, 70)
        Me.grpboxDuration.Name = "grpboxDuration"
        Me.grpboxDuration.Size = New System.Drawing.Size(218, 45)
        Me.grpboxDuration.TabIndex = 5
        Me.grpboxDuration.TabStop = False
        Me.grpboxDuration.Text = "Durations In"
        '
        'rbDays
        '
        Me.rbDays.AutoSize = True
        Me.rbDays.Checked = True
        Me.rbDays.Location = New System.Drawing.Point(15, 19)
        Me.rbDays.Name = "rbDays"
        Me.rbDays.Size = New System.Drawing.Size(49, 17)
        Me.rbDays.TabIndex = 0
        Me.rbDays.TabStop = True
        Me.rbDays.Text = "Days"
        Me.rbDays.UseVisualStyleBackColor = True
        '
        'rbHours
        '
        Me.rbHours.AutoSize = True
        Me.rbHours.Location = New System.Drawing.Point(110, 19)
        Me.rbHours.Name = "rbHours"
        Me.rbHours.Size = New System.Drawing.Size(53, 17)
        Me.rbHours.TabIndex = 1
        Me.rbHours.Text = "Hours"
        Me.rbHours.UseVisualStyleBackColor = True
        '
        'lblOutputFolder
        '
        Me.lblOutputFolder.AutoSize = True
        Me.lblOutputFolder.Location = New System.Drawing.Point(12, 128)
        Me.lblOutputFolder.Name = "lblOutputFolder"
        Me.lblOutputFolder.Size = New System.Drawing.Size(74, 13)
        Me.lblOutputFolder.TabIndex = 6
        Me.lblOutputFolder.Text = "Output Folder:"
        '
        'txtOutputFolder
        '
        Me.txtOutputFolder.Location = New System.Drawing.Point(130, 125)
        Me.txtOutputFolder.Name = "txtOutputFolder"
        Me.txtOutputFolder.Size = New System.Drawing.Size(248, 20)
        Me.txtOutputFolder.TabIndex = 7
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(384, 124)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(27, 22)
        Me.btnBrowse.TabIndex = 8
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(162, 158)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(100, 30)
        Me.btnExport.TabIndex = 9
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'frmIPMDAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 200)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtOutputFolder)
        Me.Controls.Add(Me.lblOutputFolder)
        Me.Controls.Add(Me.grpboxDuration)
        Me.Controls.Add(Me.dtpReportingEndDate)
        Me.Controls.Add(Me.lblReportingEndDate)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.cbProfile)
        Me.Controls.Add(Me.lblProfile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmIPMDAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export IPMDAR"
        Me.grpboxDuration.ResumeLayout(False)
        Me.grpboxDuration.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProfile As System.Windows.Forms.Label
    Friend WithEvents cbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents lblReportingEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpReportingEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpboxDuration As System.Windows.Forms.GroupBox
    Friend WithEvents rbDays As System.Windows.Forms.RadioButton
    Friend WithEvents rbHours As System.Windows.Forms.RadioButton
    Friend WithEvents lblOutputFolder As System.Windows.Forms.Label
    Friend WithEvents txtOutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
End Class
