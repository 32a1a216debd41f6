<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBRIDEVIK_Settings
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
        Me.lblWorkPackage = New System.Windows.Forms.Label()
        Me.cbWorkPackage = New System.Windows.Forms.ComboBox()
        Me.lblEVT = New System.Windows.Forms.Label()
        Me.cbEVT = New System.Windows.Forms.ComboBox()
        Me.lblMileID = New System.Windows.Forms.Label()
        Me.cbMileID = New System.Windows.Forms.ComboBox()
        Me.lblMileWgt = New System.Windows.Forms.Label()
        Me.cbMileWgt = New System.Windows.Forms.ComboBox()
        Me.lblCAMPC = New System.Windows.Forms.Label()
        Me.cbCAMPC = New System.Windows.Forms.ComboBox()
        Me.lblExemptions = New System.Windows.Forms.Label()
        Me.cbExemptions = New System.Windows.Forms.ComboBox()
        Me.lblCONTGRPING = New System.Windows.Forms.Label()
        Me.cbCONTGRPING = New System.Windows.Forms.ComboBox()
        Me.lblBaseWBS = New System.Windows.Forms.Label()
        Me.cbBaseWBS = New System.Windows.Forms.ComboBox()
        Me.lblBCR = New System.Windows.Forms.Label()
        Me.cbBCR = New System.Windows.Forms.ComboBox()
        Me.lblControlAccount = New System.Windows.Forms.Label()
        Me.cbControlAccount = New System.Windows.Forms.ComboBox()
        Me.lblRiskID = New System.Windows.Forms.Label()
        Me.cbRiskID = New System.Windows.Forms.ComboBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblWorkPackage
        '
        Me.lblWorkPackage.Location = New System.Drawing.Point(24, 18)
        Me.lblWorkPackage.Name = "lblWorkPackage"
        Me.lblWorkPackage.Size = New System.Drawing.Size(174, 13)
        Me.lblWorkPackage.TabIndex = 0
        Me.lblWorkPackage.Text = "Work Package:"
        '
        'cbWorkPackage
        '
        Me.cbWorkPackage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorkPackage.FormattingEnabled = True
        Me.cbWorkPackage.Location = New System.Drawing.Point(204, 15)
        Me.cbWorkPackage.MaxDropDownItems = 60
        Me.cbWorkPackage.Name = "cbWorkPackage"
        Me.cbWorkPackage.Size = New System.Drawing.Size(255, 21)
        Me.cbWorkPackage.TabIndex = 1
        '
        'lblEVT
        '
        Me.lblEVT.Location = New System.Drawing.Point(24, 45)
        Me.lblEVT.Name = "lblEVT"
        Me.lblEVT.Size = New System.Drawing.Size(174, 13)
        Me.lblEVT.TabIndex = 2
        Me.lblEVT.Text = "EVT:"
        '
        'cbEVT
        '
        Me.cbEVT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEVT.FormattingEnabled = True
        Me.cbEVT.Location = New System.Drawing.Point(204, 42)
        Me.cbEVT.MaxDropDownItems = 60
        Me.cbEVT.Name = "cbEVT"
        Me.cbEVT.Size = New System.Drawing.Size(255, 21)
        Me.cbEVT.TabIndex = 3
        '
        'lblMileID
        '
        Me.lblMileID.Location = New System.Drawing.Point(24, 72)
        Me.lblMileID.Name = "lblMileID"
        Me.lblMileID.Size = New System.Drawing.Size(174, 13)
        Me.lblMileID.TabIndex = 4
        Me.lblMileID.Text = "Milestone ID:"
        '
        'cbMileID
        '
        Me.cbMileID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMileID.FormattingEnabled = True
        Me.cbMileID.Location = New System.Drawing.Point(204, 69)
        Me.cbMileID.MaxDropDownItems = 60
        Me.cbMileID.Name = "cbMileID"
        Me.cbMileID.Size = New System.Drawing.Size(255, 21)
        Me.cbMileID.TabIndex = 5
        '
        'lblMileWgt
        '
        Me.lblMileWgt.Location = New System.Drawing.Point(24, 99)
        Me.lblMileWgt.Name = "lblMileWgt"
        Me.lblMileWgt.Size = New System.Drawing.Size(174, 13)
        Me.lblMileWgt.TabIndex = 6
        Me.lblMileWgt.Text = "Milestone Weight:"
        '
        'cbMileWgt
        '
        Me.cbMileWgt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMileWgt.FormattingEnabled = True
        Me.cbMileWgt.Location = New System.Drawing.Point(204, 96)
        Me.cbMileWgt.MaxDropDownItems = 60
        Me.cbMileWgt.Name = "cbMileWgt"
        Me.cbMileWgt.Size = New System.Drawing.Size(255, 21)
        Me.cbMileWgt.TabIndex = 7
        '
        'lblCAMPC
        '
        Me.lblCAMPC.Location = New System.Drawing.Point(24, 126)
        Me.lblCAMPC.Name = "lblCAMPC"
        Me.lblCAMPC.Size = New System.Drawing.Size(174, 13)
        Me.lblCAMPC.TabIndex = 8
        Me.lblCAMPC.Text = "CAM % Complete:"
        '
        'cbCAMPC
        '
        Me.cbCAMPC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCAMPC.FormattingEnabled = True
        Me.cbCAMPC.Location = New System.Drawing.Point(204, 123)
        Me.cbCAMPC.MaxDropDownItems = 60
        Me.cbCAMPC.Name = "cbCAMPC"
        Me.cbCAMPC.Size = New System.Drawing.Size(255, 21)
        Me.cbCAMPC.TabIndex = 9
        '
        'lblExemptions
        '
        Me.lblExemptions.Location = New System.Drawing.Point(24, 153)
        Me.lblExemptions.Name = "lblExemptions"
        Me.lblExemptions.Size = New System.Drawing.Size(174, 13)
        Me.lblExemptions.TabIndex = 10
        Me.lblExemptions.Text = "Exemptions:"
        '
        'cbExemptions
        '
        Me.cbExemptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbExemptions.FormattingEnabled = True
        Me.cbExemptions.Location = New System.Drawing.Point(204, 150)
        Me.cbExemptions.MaxDropDownItems = 60
        Me.cbExemptions.Name = "cbExemptions"
        Me.cbExemptions.Size = New System.Drawing.Size(255, 21)
        Me.cbExemptions.TabIndex = 11
        '
        'lblCONTGRPING
        '
        Me.lblCONTGRPING.Location = New System.Drawing.Point(24, 180)
        Me.lblCONTGRPING.Name = "lblCONTGRPING"
        Me.lblCONTGRPING.Size = New System.Drawing.Size(174, 13)
        Me.lblCONTGRPING.TabIndex = 12
        Me.lblCONTGRPING.Text = "Contract Grouping:"
        '
        'cbCONTGRPING
        '
        Me.cbCONTGRPING.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCONTGRPING.FormattingEnabled = True
        Me.cbCONTGRPING.Location = New System.Drawing.Point(204, 177)
        Me.cbCONTGRPING.MaxDropDownItems = 60
        Me.cbCONTGRPING.Name = "cbCONTGRPING"
        Me.cbCONTGRPING.Size = New System.Drawing.Size(255, 21)
        Me.cbCONTGRPING.TabIndex = 13
        '
        'lblBaseWBS
        '
        Me.lblBaseWBS.Location = New System.Drawing.Point(24, 207)
        Me.lblBaseWBS.Name = "lblBaseWBS"
        Me.lblBaseWBS.Size = New System.Drawing.Size(174, 13)
        Me.lblBaseWBS.TabIndex = 14
        Me.lblBaseWBS.Text = "Base WBS:"
        '
        'cbBaseWBS
        '
        Me.cbBaseWBS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaseWBS.FormattingEnabled = True
        Me.cbBaseWBS.Location = New System.Drawing.Point(204, 204)
        Me.cbBaseWBS.MaxDropDownItems = 60
        Me.cbBaseWBS.Name = "cbBaseWBS"
        Me.cbBaseWBS.Size = New System.Drawing.Size(255, 21)
        Me.cbBaseWBS.TabIndex = 15
        '
        'lblBCR
        '
        Me.lblBCR.Location = New System.Drawing.Point(24, 234)
        Me.lblBCR.Name = "lblBCR"
        Me.lblBCR.Size = New System.Drawing.Size(174, 13)
        Me.lblBCR.TabIndex = 16
        Me.lblBCR.Text = "BCR Number:"
        '
        'cbBCR
        '
        Me.cbBCR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBCR.FormattingEnabled = True
        Me.cbBCR.Location = New System.Drawing.Point(204, 231)
        Me.cbBCR.MaxDropDownItems = 60
        Me.cbBCR.Name = "cbBCR"
        Me.cbBCR.Size = New System.Drawing.Size(255, 21)
        Me.cbBCR.TabIndex = 17
        '
        'lblControlAccount
        '
        Me.lblControlAccount.Location = New System.Drawing.Point(24, 261)
        Me.lblControlAccount.Name = "lblControlAccount"
        Me.lblControlAccount.Size = New System.Drawing.Size(174, 13)
        Me.lblControlAccount.TabIndex = 18
        Me.lblControlAccount.Text = "Control Account:"
        '
        'cbControlAccount
        '
        Me.cbControlAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbControlAccount.FormattingEnabled = True
        Me.cbControlAccount.Location = New System.Drawing.Point(204, 258)
        Me.cbControlAccount.MaxDropDownItems = 60
        Me.cbControlAccount.Name = "cbControlAccount"
        Me.cbControlAccount.Size = New System.Drawing.Size(255, 21)
        Me.cbControlAccount.TabIndex = 19
        '
        'lblRiskID
        '
        Me.lblRiskID.Location = New System.Drawing.Point(24, 288)
        Me.lblRiskID.Name = "lblRiskID"
        Me.lblRiskID.Size = New System.Drawing.Size(174, 13)
        Me.lblRiskID.TabIndex = 20
        Me.lblRiskID.Text = "Risk ID:"
        '
        'cbRiskID
        '
        Me.cbRiskID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRiskID.FormattingEnabled = True
        Me.cbRiskID.Location = New System.Drawing.Point(204, 285)
        Me.cbRiskID.MaxDropDownItems = 60
        Me.cbRiskID.Name = "cbRiskID"
        Me.cbRiskID.Size = New System.Drawing.Size(255, 21)
        Me.cbRiskID.TabIndex = 21
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(354, 320)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(105, 29)
        Me.btnSave.TabIndex = 22
        Me.btnSave.Text = "Save Settings"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'frmBRIDEVIK_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(482, 364)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cbWorkPackage)
        Me.Controls.Add(Me.lblWorkPackage)
        Me.Controls.Add(Me.cbEVT)
        Me.Controls.Add(Me.lblEVT)
        Me.Controls.Add(Me.cbMileID)
        Me.Controls.Add(Me.lblMileID)
        Me.Controls.Add(Me.cbMileWgt)
        Me.Controls.Add(Me.lblMileWgt)
        Me.Controls.Add(Me.cbCAMPC)
        Me.Controls.Add(Me.lblCAMPC)
        Me.Controls.Add(Me.cbExemptions)
        Me.Controls.Add(Me.lblExemptions)
        Me.Controls.Add(Me.cbCONTGRPING)
        Me.Controls.Add(Me.lblCONTGRPING)
        Me.Controls.Add(Me.cbBaseWBS)
        Me.Controls.Add(Me.lblBaseWBS)
        Me.Controls.Add(Me.cbBCR)
        Me.Controls.Add(Me.lblBCR)
        Me.Controls.Add(Me.cbControlAccount)
        Me.Controls.Add(Me.lblControlAccount)
        Me.Controls.Add(Me.cbRiskID)
        Me.Controls.Add(Me.lblRiskID)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBRIDEVIK_Settings"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRIDEVIK Utilities Settings"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblWorkPackage As System.Windows.Forms.Label
    Friend WithEvents cbWorkPackage As System.Windows.Forms.ComboBox
    Friend WithEvents lblEVT As System.Windows.Forms.Label
    Friend WithEvents cbEVT As System.Windows.Forms.ComboBox
    Friend WithEvents lblMileID As System.Windows.Forms.Label
    Friend WithEvents cbMileID As System.Windows.Forms.ComboBox
    Friend WithEvents lblMileWgt As System.Windows.Forms.Label
    Friend WithEvents cbMileWgt As System.Windows.Forms.ComboBox
    Friend WithEvents lblCAMPC As System.Windows.Forms.Label
    Friend WithEvents cbCAMPC As System.Windows.Forms.ComboBox
    Friend WithEvents lblExemptions As System.Windows.Forms.Label
    Friend WithEvents cbExemptions As System.Windows.Forms.ComboBox
    Friend WithEvents lblCONTGRPING As System.Windows.Forms.Label
    Friend WithEvents cbCONTGRPING As System.Windows.Forms.ComboBox
    Friend WithEvents lblBaseWBS As System.Windows.Forms.Label
    Friend WithEvents cbBaseWBS As System.Windows.Forms.ComboBox
    Friend WithEvents lblBCR As System.Windows.Forms.Label
    Friend WithEvents cbBCR As System.Windows.Forms.ComboBox
    Friend WithEvents lblControlAccount As System.Windows.Forms.Label
    Friend WithEvents cbControlAccount As System.Windows.Forms.ComboBox
    Friend WithEvents lblRiskID As System.Windows.Forms.Label
    Friend WithEvents cbRiskID As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
