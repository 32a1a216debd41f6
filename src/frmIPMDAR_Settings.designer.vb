Partial Class frmIPMDAR_Settings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIPMDAR_Settings))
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
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.tabpgContractorInfo = New System.Windows.Forms.TabPage()
        Me.grpboxEVMS = New System.Windows.Forms.GroupBox()
        Me.datetimeEVMS = New System.Windows.Forms.DateTimePicker()
        Me.chkEVMS = New System.Windows.Forms.CheckBox()
        Me.grpboxPOC = New System.Windows.Forms.GroupBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtPOC_Email = New System.Windows.Forms.TextBox()
        Me.txtPOC_Name = New System.Windows.Forms.TextBox()
        Me.txtPOC_Title = New System.Windows.Forms.TextBox()
        Me.txtPOC_Phone = New System.Windows.Forms.TextBox()
        Me.GroupBox = New System.Windows.Forms.GroupBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtContractor_IDCode = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cbContractor_IDType = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtContractor_Street = New System.Windows.Forms.TextBox()
        Me.txtContractor_Name = New System.Windows.Forms.TextBox()
        Me.txtContractor_City = New System.Windows.Forms.TextBox()
        Me.txtContractor_State = New System.Windows.Forms.TextBox()
        Me.txtContractor_Country = New System.Windows.Forms.TextBox()
        Me.txtContractor_Zip = New System.Windows.Forms.TextBox()
        Me.grpboxDisclosure = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDistributionStatement = New System.Windows.Forms.TextBox()
        Me.cbSecurityMarking = New System.Windows.Forms.ComboBox()
        Me.grpboxProgram = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtProgram_Phase = New System.Windows.Forms.TextBox()
        Me.txtProgram_Name = New System.Windows.Forms.TextBox()
        Me.grpboxContract = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label = New System.Windows.Forms.Label()
        Me.txtContract_Number = New System.Windows.Forms.TextBox()
        Me.txtContract_Type = New System.Windows.Forms.TextBox()
        Me.txtContract_TaskName = New System.Windows.Forms.TextBox()
        Me.txtContract_Name = New System.Windows.Forms.TextBox()
        Me.tabpgCustProjFlds = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.txtProjField10_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField10_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField10_Name = New System.Windows.Forms.TextBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtProjField5_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField5_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField5_Name = New System.Windows.Forms.TextBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.txtProjField9_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField9_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField9_Name = New System.Windows.Forms.TextBox()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.txtProjField1_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField1_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField1_Name = New System.Windows.Forms.TextBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.txtProjField4_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField4_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField4_Name = New System.Windows.Forms.TextBox()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.txtProjField8_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField8_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField8_Name = New System.Windows.Forms.TextBox()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.txtProjField3_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField3_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField3_Name = New System.Windows.Forms.TextBox()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.txtProjField7_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField7_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField7_Name = New System.Windows.Forms.TextBox()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.txtProjField2_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField2_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField2_Name = New System.Windows.Forms.TextBox()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.txtProjField6_Value = New System.Windows.Forms.TextBox()
        Me.txtProjField6_Comments = New System.Windows.Forms.TextBox()
        Me.txtProjField6_Name = New System.Windows.Forms.TextBox()
        Me.tabpgCustomField = New System.Windows.Forms.TabPage()
        Me.tlpCustomFields = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.chkTaskField10_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField10_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField10_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField10_Field = New System.Windows.Forms.ComboBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.chkTaskField5_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField5_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField5_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField5_Field = New System.Windows.Forms.ComboBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chkTaskField9_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField9_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField9_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField9_Field = New System.Windows.Forms.ComboBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.chkTaskField4_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField4_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField4_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField4_Field = New System.Windows.Forms.ComboBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.chkTaskField8_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField8_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField8_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField8_Field = New System.Windows.Forms.ComboBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkTaskField3_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField3_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField3_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField3_Field = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkTaskField7_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField7_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField7_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField7_Field = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkTaskField2_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField2_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField2_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField2_Field = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkTaskField6_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField6_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField6_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField6_Field = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkTaskField1_Desc = New System.Windows.Forms.CheckBox()
        Me.txtTaskField1_Comments = New System.Windows.Forms.TextBox()
        Me.txtTaskField1_Name = New System.Windows.Forms.TextBox()
        Me.cbTaskField1_Field = New System.Windows.Forms.ComboBox()
        Me.tabpgFieldMapping = New System.Windows.Forms.TabPage()
        Me.cbDrivingPath = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.cbCriticalPath = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkComments_Desc = New System.Windows.Forms.CheckBox()
        Me.chkSub_Desc = New System.Windows.Forms.CheckBox()
        Me.chkWP_Desc = New System.Windows.Forms.CheckBox()
        Me.chkIMP_Desc = New System.Windows.Forms.CheckBox()
        Me.chkCA_Desc = New System.Windows.Forms.CheckBox()
        Me.chkSOW_Desc = New System.Windows.Forms.CheckBox()
        Me.chkOBS_Desc = New System.Windows.Forms.CheckBox()
        Me.chkEVT_Desc = New System.Windows.Forms.CheckBox()
        Me.chkWBS_Desc = New System.Windows.Forms.CheckBox()
        Me.chkPlanningLevel_Desc = New System.Windows.Forms.CheckBox()
        Me.chkTaskSubtype_Desc = New System.Windows.Forms.CheckBox()
        Me.cbWBS = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cbPlanningLevel = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbTaskSubtype = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cbComments = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbSub = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbWP = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbIMP = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbCA = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbSOW = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbOBS = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbEVT = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbProfile = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MenuStrip.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.tabpgContractorInfo.SuspendLayout()
        Me.grpboxEVMS.SuspendLayout()
        Me.grpboxPOC.SuspendLayout()
        Me.GroupBox.SuspendLayout()
        Me.grpboxDisclosure.SuspendLayout()
        Me.grpboxProgram.SuspendLayout()
        Me.grpboxContract.SuspendLayout()
        Me.tabpgCustProjFlds.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.tabpgCustomField.SuspendLayout()
        Me.tlpCustomFields.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabpgFieldMapping.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuiFile})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(902, 24)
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
        Me.btnSaveSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveSettings.Location = New System.Drawing.Point(375, 651)
        Me.btnSaveSettings.Name = "btnSaveSettings"
        Me.btnSaveSettings.Size = New System.Drawing.Size(152, 39)
        Me.btnSaveSettings.TabIndex = 23
        Me.btnSaveSettings.Text = "Save Settings"
        Me.btnSaveSettings.UseVisualStyleBackColor = True
        '
        'TabControl
        '
        Me.TabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl.Controls.Add(Me.tabpgContractorInfo)
        Me.TabControl.Controls.Add(Me.tabpgCustProjFlds)
        Me.TabControl.Controls.Add(Me.tabpgCustomField)
        Me.TabControl.Controls.Add(Me.tabpgFieldMapping)
        Me.TabControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl.ItemSize = New System.Drawing.Size(160, 22)
        Me.TabControl.Location = New System.Drawing.Point(12, 74)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(878, 568)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl.TabIndex = 77
        Me.TabControl.TabStop = False
        Me.TabControl.Tag = ""
        '
        'tabpgContractorInfo
        '
        Me.tabpgContractorInfo.Controls.Add(Me.grpboxEVMS)
        Me.tabpgContractorInfo.Controls.Add(Me.grpboxPOC)
        Me.tabpgContractorInfo.Controls.Add(Me.GroupBox)
        Me.tabpgContractorInfo.Controls.Add(Me.grpboxDisclosure)
        Me.tabpgContractorInfo.Controls.Add(Me.grpboxProgram)
        Me.tabpgContractorInfo.Controls.Add(Me.grpboxContract)
        Me.tabpgContractorInfo.Location = New System.Drawing.Point(4, 26)
        Me.tabpgContractorInfo.Name = "tabpgContractorInfo"
        Me.tabpgContractorInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpgContractorInfo.Size = New System.Drawing.Size(870, 538)
        Me.tabpgContractorInfo.TabIndex = 3
        Me.tabpgContractorInfo.Text = "Contractor Info"
        Me.tabpgContractorInfo.UseVisualStyleBackColor = True
        '
        'grpboxEVMS
        '
        Me.grpboxEVMS.Controls.Add(Me.datetimeEVMS)
        Me.grpboxEVMS.Controls.Add(Me.chkEVMS)
        Me.grpboxEVMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpboxEVMS.Location = New System.Drawing.Point(583, 399)
        Me.grpboxEVMS.Name = "grpboxEVMS"
        Me.grpboxEVMS.Size = New System.Drawing.Size(282, 120)
        Me.grpboxEVMS.TabIndex = 23
        Me.grpboxEVMS.TabStop = False
        Me.grpboxEVMS.Text = "EVMS"
        '
        'datetimeEVMS
        '
        Me.datetimeEVMS.CustomFormat = "MMMM dd, yyyy"
        Me.datetimeEVMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datetimeEVMS.Location = New System.Drawing.Point(56, 66)
        Me.datetimeEVMS.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.datetimeEVMS.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.datetimeEVMS.Name = "datetimeEVMS"
        Me.datetimeEVMS.Size = New System.Drawing.Size(175, 21)
        Me.datetimeEVMS.TabIndex = 22
        Me.datetimeEVMS.TabStop = False
        Me.datetimeEVMS.Tag = "SaveControlValue;Property:sEVMS_Date"
        '
        'chkEVMS
        '
        Me.chkEVMS.AutoSize = True
        Me.chkEVMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEVMS.Location = New System.Drawing.Point(73, 40)
        Me.chkEVMS.Name = "chkEVMS"
        Me.chkEVMS.Size = New System.Drawing.Size(143, 20)
        Me.chkEVMS.TabIndex = 21
        Me.chkEVMS.TabStop = False
        Me.chkEVMS.Tag = "SaveControlValue;Property:bEVMS_Accepted"
        Me.chkEVMS.Text = "EVMS accepted on"
        Me.chkEVMS.UseVisualStyleBackColor = True
        '
        'grpboxPOC
        '
        Me.grpboxPOC.Controls.Add(Me.Label30)
        Me.grpboxPOC.Controls.Add(Me.Label29)
        Me.grpboxPOC.Controls.Add(Me.Label28)
        Me.grpboxPOC.Controls.Add(Me.Label27)
        Me.grpboxPOC.Controls.Add(Me.txtPOC_Email)
        Me.grpboxPOC.Controls.Add(Me.txtPOC_Name)
        Me.grpboxPOC.Controls.Add(Me.txtPOC_Title)
        Me.grpboxPOC.Controls.Add(Me.txtPOC_Phone)
        Me.grpboxPOC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpboxPOC.Location = New System.Drawing.Point(14, 401)
        Me.grpboxPOC.Name = "grpboxPOC"
        Me.grpboxPOC.Size = New System.Drawing.Size(563, 118)
        Me.grpboxPOC.TabIndex = 25
        Me.grpboxPOC.TabStop = False
        Me.grpboxPOC.Text = "Point of Contact"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(339, 67)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(42, 16)
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "Email"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(339, 19)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(57, 16)
        Me.Label29.TabIndex = 21
        Me.Label29.Text = "Phone #"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(13, 66)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 16)
        Me.Label28.TabIndex = 20
        Me.Label28.Text = "Title"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(13, 19)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(45, 16)
        Me.Label27.TabIndex = 19
        Me.Label27.Text = "Name"
        '
        'txtPOC_Email
        '
        Me.txtPOC_Email.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOC_Email.Location = New System.Drawing.Point(342, 87)
        Me.txtPOC_Email.Name = "txtPOC_Email"
        Me.txtPOC_Email.Size = New System.Drawing.Size(215, 22)
        Me.txtPOC_Email.TabIndex = 20
        Me.txtPOC_Email.Tag = "SaveControlValue;Property:sPOC_Email"
        '
        'txtPOC_Name
        '
        Me.txtPOC_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOC_Name.Location = New System.Drawing.Point(13, 39)
        Me.txtPOC_Name.Name = "txtPOC_Name"
        Me.txtPOC_Name.Size = New System.Drawing.Size(312, 22)
        Me.txtPOC_Name.TabIndex = 17
        Me.txtPOC_Name.Tag = "SaveControlValue;Property:sPOC_Name"
        '
        'txtPOC_Title
        '
        Me.txtPOC_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOC_Title.Location = New System.Drawing.Point(13, 87)
        Me.txtPOC_Title.Name = "txtPOC_Title"
        Me.txtPOC_Title.Size = New System.Drawing.Size(312, 22)
        Me.txtPOC_Title.TabIndex = 18
        Me.txtPOC_Title.Tag = "SaveControlValue;Property:sPOC_Title"
        '
        'txtPOC_Phone
        '
        Me.txtPOC_Phone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPOC_Phone.Location = New System.Drawing.Point(342, 39)
        Me.txtPOC_Phone.Name = "txtPOC_Phone"
        Me.txtPOC_Phone.Size = New System.Drawing.Size(215, 22)
        Me.txtPOC_Phone.TabIndex = 19
        Me.txtPOC_Phone.Tag = "SaveControlValue;Property:sPOC_Phone"
        '
        'GroupBox
        '
        Me.GroupBox.Controls.Add(Me.Label34)
        Me.GroupBox.Controls.Add(Me.txtContractor_IDCode)
        Me.GroupBox.Controls.Add(Me.Label26)
        Me.GroupBox.Controls.Add(Me.Label25)
        Me.GroupBox.Controls.Add(Me.Label24)
        Me.GroupBox.Controls.Add(Me.Label23)
        Me.GroupBox.Controls.Add(Me.Label22)
        Me.GroupBox.Controls.Add(Me.cbContractor_IDType)
        Me.GroupBox.Controls.Add(Me.Label21)
        Me.GroupBox.Controls.Add(Me.Label20)
        Me.GroupBox.Controls.Add(Me.txtContractor_Street)
        Me.GroupBox.Controls.Add(Me.txtContractor_Name)
        Me.GroupBox.Controls.Add(Me.txtContractor_City)
        Me.GroupBox.Controls.Add(Me.txtContractor_State)
        Me.GroupBox.Controls.Add(Me.txtContractor_Country)
        Me.GroupBox.Controls.Add(Me.txtContractor_Zip)
        Me.GroupBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox.Location = New System.Drawing.Point(14, 273)
        Me.GroupBox.Name = "GroupBox"
        Me.GroupBox.Size = New System.Drawing.Size(851, 122)
        Me.GroupBox.TabIndex = 24
        Me.GroupBox.TabStop = False
        Me.GroupBox.Text = "Contractor"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(124, 68)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 16)
        Me.Label34.TabIndex = 23
        Me.Label34.Text = "ID Code"
        '
        'txtContractor_IDCode
        '
        Me.txtContractor_IDCode.Enabled = False
        Me.txtContractor_IDCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_IDCode.Location = New System.Drawing.Point(126, 88)
        Me.txtContractor_IDCode.Name = "txtContractor_IDCode"
        Me.txtContractor_IDCode.Size = New System.Drawing.Size(168, 22)
        Me.txtContractor_IDCode.TabIndex = 11
        Me.txtContractor_IDCode.Tag = "SaveControlValue;Property:sContractor_IDCode"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(760, 67)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(27, 16)
        Me.Label26.TabIndex = 21
        Me.Label26.Text = "Zip"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(640, 67)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 16)
        Me.Label25.TabIndex = 20
        Me.Label25.Text = "Country"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(518, 67)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(39, 16)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "State"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(310, 67)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(30, 16)
        Me.Label23.TabIndex = 18
        Me.Label23.Text = "City"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(13, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(92, 16)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "ID Code Type"
        '
        'cbContractor_IDType
        '
        Me.cbContractor_IDType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbContractor_IDType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbContractor_IDType.FormattingEnabled = True
        Me.cbContractor_IDType.Items.AddRange(New Object() {"DUNS", "DUNS+4", "CAGE"})
        Me.cbContractor_IDType.Location = New System.Drawing.Point(13, 88)
        Me.cbContractor_IDType.Name = "cbContractor_IDType"
        Me.cbContractor_IDType.Size = New System.Drawing.Size(92, 24)
        Me.cbContractor_IDType.TabIndex = 10
        Me.cbContractor_IDType.Tag = "SaveControlValue;Property:sContractor_IDCodeType"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(310, 20)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 16)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Street"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(13, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(45, 16)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Name"
        '
        'txtContractor_Street
        '
        Me.txtContractor_Street.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_Street.Location = New System.Drawing.Point(313, 40)
        Me.txtContractor_Street.Name = "txtContractor_Street"
        Me.txtContractor_Street.Size = New System.Drawing.Size(532, 22)
        Me.txtContractor_Street.TabIndex = 12
        Me.txtContractor_Street.Tag = "SaveControlValue;Property:sContractor_Street"
        '
        'txtContractor_Name
        '
        Me.txtContractor_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_Name.Location = New System.Drawing.Point(13, 40)
        Me.txtContractor_Name.Name = "txtContractor_Name"
        Me.txtContractor_Name.Size = New System.Drawing.Size(281, 22)
        Me.txtContractor_Name.TabIndex = 9
        Me.txtContractor_Name.Tag = "SaveControlValue;Property:sContractor_Name"
        '
        'txtContractor_City
        '
        Me.txtContractor_City.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_City.Location = New System.Drawing.Point(313, 87)
        Me.txtContractor_City.Name = "txtContractor_City"
        Me.txtContractor_City.Size = New System.Drawing.Size(202, 22)
        Me.txtContractor_City.TabIndex = 13
        Me.txtContractor_City.Tag = "SaveControlValue;Property:sContractor_City"
        '
        'txtContractor_State
        '
        Me.txtContractor_State.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_State.Location = New System.Drawing.Point(521, 87)
        Me.txtContractor_State.Name = "txtContractor_State"
        Me.txtContractor_State.Size = New System.Drawing.Size(115, 22)
        Me.txtContractor_State.TabIndex = 14
        Me.txtContractor_State.Tag = "SaveControlValue;Property:sContractor_State"
        '
        'txtContractor_Country
        '
        Me.txtContractor_Country.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_Country.Location = New System.Drawing.Point(642, 87)
        Me.txtContractor_Country.Name = "txtContractor_Country"
        Me.txtContractor_Country.Size = New System.Drawing.Size(115, 22)
        Me.txtContractor_Country.TabIndex = 15
        Me.txtContractor_Country.Tag = "SaveControlValue;Property:sContractor_Country"
        '
        'txtContractor_Zip
        '
        Me.txtContractor_Zip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContractor_Zip.Location = New System.Drawing.Point(763, 87)
        Me.txtContractor_Zip.Name = "txtContractor_Zip"
        Me.txtContractor_Zip.Size = New System.Drawing.Size(82, 22)
        Me.txtContractor_Zip.TabIndex = 16
        Me.txtContractor_Zip.Tag = "SaveControlValue;Property:sContractor_Zip"
        '
        'grpboxDisclosure
        '
        Me.grpboxDisclosure.Controls.Add(Me.Label19)
        Me.grpboxDisclosure.Controls.Add(Me.Label18)
        Me.grpboxDisclosure.Controls.Add(Me.txtDistributionStatement)
        Me.grpboxDisclosure.Controls.Add(Me.cbSecurityMarking)
        Me.grpboxDisclosure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpboxDisclosure.Location = New System.Drawing.Point(14, 134)
        Me.grpboxDisclosure.Name = "grpboxDisclosure"
        Me.grpboxDisclosure.Size = New System.Drawing.Size(851, 133)
        Me.grpboxDisclosure.TabIndex = 23
        Me.grpboxDisclosure.TabStop = False
        Me.grpboxDisclosure.Text = "Disclosure"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(150, 20)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(137, 16)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Distribution Statement"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(13, 20)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(107, 16)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Security Marking"
        '
        'txtDistributionStatement
        '
        Me.txtDistributionStatement.AcceptsReturn = True
        Me.txtDistributionStatement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDistributionStatement.Location = New System.Drawing.Point(153, 41)
        Me.txtDistributionStatement.Multiline = True
        Me.txtDistributionStatement.Name = "txtDistributionStatement"
        Me.txtDistributionStatement.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDistributionStatement.Size = New System.Drawing.Size(692, 86)
        Me.txtDistributionStatement.TabIndex = 8
        Me.txtDistributionStatement.Tag = "SaveControlValue;Property:sDisclosure_Statement"
        '
        'cbSecurityMarking
        '
        Me.cbSecurityMarking.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSecurityMarking.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSecurityMarking.FormattingEnabled = True
        Me.cbSecurityMarking.Items.AddRange(New Object() {"UNCLASSIFIED", "CLASSIFIED"})
        Me.cbSecurityMarking.Location = New System.Drawing.Point(13, 41)
        Me.cbSecurityMarking.Name = "cbSecurityMarking"
        Me.cbSecurityMarking.Size = New System.Drawing.Size(130, 24)
        Me.cbSecurityMarking.TabIndex = 7
        Me.cbSecurityMarking.Tag = "SaveControlValue;Property:sDisclosure_Security"
        '
        'grpboxProgram
        '
        Me.grpboxProgram.Controls.Add(Me.Label17)
        Me.grpboxProgram.Controls.Add(Me.Label16)
        Me.grpboxProgram.Controls.Add(Me.txtProgram_Phase)
        Me.grpboxProgram.Controls.Add(Me.txtProgram_Name)
        Me.grpboxProgram.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpboxProgram.Location = New System.Drawing.Point(583, 8)
        Me.grpboxProgram.Name = "grpboxProgram"
        Me.grpboxProgram.Size = New System.Drawing.Size(282, 120)
        Me.grpboxProgram.TabIndex = 22
        Me.grpboxProgram.TabStop = False
        Me.grpboxProgram.Text = "Program"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(11, 67)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(47, 16)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Phase"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(11, 22)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 16)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Name"
        '
        'txtProgram_Phase
        '
        Me.txtProgram_Phase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProgram_Phase.Location = New System.Drawing.Point(11, 87)
        Me.txtProgram_Phase.Name = "txtProgram_Phase"
        Me.txtProgram_Phase.Size = New System.Drawing.Size(265, 22)
        Me.txtProgram_Phase.TabIndex = 6
        Me.txtProgram_Phase.Tag = "SaveControlValue;Property:sProgram_Phase"
        '
        'txtProgram_Name
        '
        Me.txtProgram_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProgram_Name.Location = New System.Drawing.Point(11, 42)
        Me.txtProgram_Name.Name = "txtProgram_Name"
        Me.txtProgram_Name.Size = New System.Drawing.Size(265, 22)
        Me.txtProgram_Name.TabIndex = 5
        Me.txtProgram_Name.Tag = "SaveControlValue;Property:sProgram_Name"
        '
        'grpboxContract
        '
        Me.grpboxContract.Controls.Add(Me.Label15)
        Me.grpboxContract.Controls.Add(Me.Label14)
        Me.grpboxContract.Controls.Add(Me.Label13)
        Me.grpboxContract.Controls.Add(Me.Label)
        Me.grpboxContract.Controls.Add(Me.txtContract_Number)
        Me.grpboxContract.Controls.Add(Me.txtContract_Type)
        Me.grpboxContract.Controls.Add(Me.txtContract_TaskName)
        Me.grpboxContract.Controls.Add(Me.txtContract_Name)
        Me.grpboxContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpboxContract.Location = New System.Drawing.Point(14, 8)
        Me.grpboxContract.Name = "grpboxContract"
        Me.grpboxContract.Size = New System.Drawing.Size(563, 120)
        Me.grpboxContract.TabIndex = 21
        Me.grpboxContract.TabStop = False
        Me.grpboxContract.Text = "Contract"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(239, 67)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(113, 16)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "Task/Effort Name"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(13, 67)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 16)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Name"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(239, 22)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Number"
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label.Location = New System.Drawing.Point(13, 22)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(40, 16)
        Me.Label.TabIndex = 4
        Me.Label.Text = "Type"
        '
        'txtContract_Number
        '
        Me.txtContract_Number.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContract_Number.Location = New System.Drawing.Point(242, 42)
        Me.txtContract_Number.Name = "txtContract_Number"
        Me.txtContract_Number.Size = New System.Drawing.Size(315, 22)
        Me.txtContract_Number.TabIndex = 2
        Me.txtContract_Number.Tag = "SaveControlValue;Property:sContract_Number"
        '
        'txtContract_Type
        '
        Me.txtContract_Type.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContract_Type.Location = New System.Drawing.Point(13, 42)
        Me.txtContract_Type.Name = "txtContract_Type"
        Me.txtContract_Type.Size = New System.Drawing.Size(212, 22)
        Me.txtContract_Type.TabIndex = 1
        Me.txtContract_Type.Tag = "SaveControlValue;Property:sContract_Type"
        '
        'txtContract_TaskName
        '
        Me.txtContract_TaskName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContract_TaskName.Location = New System.Drawing.Point(242, 87)
        Me.txtContract_TaskName.Name = "txtContract_TaskName"
        Me.txtContract_TaskName.Size = New System.Drawing.Size(315, 22)
        Me.txtContract_TaskName.TabIndex = 4
        Me.txtContract_TaskName.Tag = "SaveControlValue;Property:sContract_TaskName"
        '
        'txtContract_Name
        '
        Me.txtContract_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContract_Name.Location = New System.Drawing.Point(13, 87)
        Me.txtContract_Name.Name = "txtContract_Name"
        Me.txtContract_Name.Size = New System.Drawing.Size(212, 22)
        Me.txtContract_Name.TabIndex = 3
        Me.txtContract_Name.Tag = "SaveControlValue;Property:sContract_Name"
        '
        'tabpgCustProjFlds
        '
        Me.tabpgCustProjFlds.Controls.Add(Me.TableLayoutPanel1)
        Me.tabpgCustProjFlds.Location = New System.Drawing.Point(4, 26)
        Me.tabpgCustProjFlds.Name = "tabpgCustProjFlds"
        Me.tabpgCustProjFlds.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpgCustProjFlds.Size = New System.Drawing.Size(870, 538)
        Me.tabpgCustProjFlds.TabIndex = 0
        Me.tabpgCustProjFlds.Text = "Custom Project Fields"
        Me.tabpgCustProjFlds.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel11, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel12, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel13, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel20, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel14, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel15, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel16, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel17, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel18, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel19, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(864, 532)
        Me.TableLayoutPanel1.TabIndex = 31
        '
        'Panel11
        '
        Me.Panel11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel11.Controls.Add(Me.txtProjField10_Value)
        Me.Panel11.Controls.Add(Me.txtProjField10_Comments)
        Me.Panel11.Controls.Add(Me.txtProjField10_Name)
        Me.Panel11.Location = New System.Drawing.Point(435, 427)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(426, 102)
        Me.Panel11.TabIndex = 9
        '
        'txtProjField10_Value
        '
        Me.txtProjField10_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField10_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField10_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField10_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField10_Value.Name = "txtProjField10_Value"
        Me.txtProjField10_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField10_Value.TabIndex = 7
        Me.txtProjField10_Value.Tag = "SaveControlValue;Property:sProjField10_Value;"
        Me.txtProjField10_Value.Text = "Project Field Value"
        '
        'txtProjField10_Comments
        '
        Me.txtProjField10_Comments.AcceptsReturn = True
        Me.txtProjField10_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField10_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField10_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField10_Comments.Location = New System.Drawing.Point(3, 33)
        Me.txtProjField10_Comments.Multiline = True
        Me.txtProjField10_Comments.Name = "txtProjField10_Comments"
        Me.txtProjField10_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField10_Comments.Size = New System.Drawing.Size(420, 66)
        Me.txtProjField10_Comments.TabIndex = 5
        Me.txtProjField10_Comments.Tag = "SaveControlValue;Property:sProjField10_Comments;"
        Me.txtProjField10_Comments.Text = "Project Field Comments"
        '
        'txtProjField10_Name
        '
        Me.txtProjField10_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField10_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField10_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField10_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField10_Name.Name = "txtProjField10_Name"
        Me.txtProjField10_Name.Size = New System.Drawing.Size(150, 22)
        Me.txtProjField10_Name.TabIndex = 3
        Me.txtProjField10_Name.Tag = "SaveControlValue;Property:sProjField10_Name;"
        Me.txtProjField10_Name.Text = "Project Field Name"
        '
        'Panel12
        '
        Me.Panel12.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel12.Controls.Add(Me.txtProjField5_Value)
        Me.Panel12.Controls.Add(Me.txtProjField5_Comments)
        Me.Panel12.Controls.Add(Me.txtProjField5_Name)
        Me.Panel12.Location = New System.Drawing.Point(3, 427)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(426, 102)
        Me.Panel12.TabIndex = 8
        '
        'txtProjField5_Value
        '
        Me.txtProjField5_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField5_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField5_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField5_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField5_Value.Name = "txtProjField5_Value"
        Me.txtProjField5_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField5_Value.TabIndex = 7
        Me.txtProjField5_Value.Tag = "SaveControlValue;Property:sProjField5_Value;"
        Me.txtProjField5_Value.Text = "Project Field Value"
        '
        'txtProjField5_Comments
        '
        Me.txtProjField5_Comments.AcceptsReturn = True
        Me.txtProjField5_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField5_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField5_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField5_Comments.Location = New System.Drawing.Point(2, 33)
        Me.txtProjField5_Comments.Multiline = True
        Me.txtProjField5_Comments.Name = "txtProjField5_Comments"
        Me.txtProjField5_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField5_Comments.Size = New System.Drawing.Size(421, 66)
        Me.txtProjField5_Comments.TabIndex = 5
        Me.txtProjField5_Comments.Tag = "SaveControlValue;Property:sProjField5_Comments;"
        Me.txtProjField5_Comments.Text = "Project Field Comments"
        '
        'txtProjField5_Name
        '
        Me.txtProjField5_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField5_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField5_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField5_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField5_Name.Name = "txtProjField5_Name"
        Me.txtProjField5_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtProjField5_Name.TabIndex = 3
        Me.txtProjField5_Name.Tag = "SaveControlValue;Property:sProjField5_Name;"
        Me.txtProjField5_Name.Text = "Project Field Name"
        '
        'Panel13
        '
        Me.Panel13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel13.Controls.Add(Me.txtProjField9_Value)
        Me.Panel13.Controls.Add(Me.txtProjField9_Comments)
        Me.Panel13.Controls.Add(Me.txtProjField9_Name)
        Me.Panel13.Location = New System.Drawing.Point(435, 321)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(426, 100)
        Me.Panel13.TabIndex = 7
        '
        'txtProjField9_Value
        '
        Me.txtProjField9_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField9_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField9_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField9_Value.Location = New System.Drawing.Point(160, 3)
        Me.txtProjField9_Value.Name = "txtProjField9_Value"
        Me.txtProjField9_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField9_Value.TabIndex = 7
        Me.txtProjField9_Value.Tag = "SaveControlValue;Property:sProjField9_Value;"
        Me.txtProjField9_Value.Text = "Project Field Value"
        '
        'txtProjField9_Comments
        '
        Me.txtProjField9_Comments.AcceptsReturn = True
        Me.txtProjField9_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField9_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField9_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField9_Comments.Location = New System.Drawing.Point(3, 31)
        Me.txtProjField9_Comments.Multiline = True
        Me.txtProjField9_Comments.Name = "txtProjField9_Comments"
        Me.txtProjField9_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField9_Comments.Size = New System.Drawing.Size(420, 66)
        Me.txtProjField9_Comments.TabIndex = 5
        Me.txtProjField9_Comments.Tag = "SaveControlValue;Property:sProjField9_Comments;"
        Me.txtProjField9_Comments.Text = "Project Field Comments"
        '
        'txtProjField9_Name
        '
        Me.txtProjField9_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField9_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField9_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField9_Name.Location = New System.Drawing.Point(3, 3)
        Me.txtProjField9_Name.Name = "txtProjField9_Name"
        Me.txtProjField9_Name.Size = New System.Drawing.Size(150, 22)
        Me.txtProjField9_Name.TabIndex = 3
        Me.txtProjField9_Name.Tag = "SaveControlValue;Property:sProjField9_Name;"
        Me.txtProjField9_Name.Text = "Project Field Name"
        '
        'Panel20
        '
        Me.Panel20.Controls.Add(Me.txtProjField1_Value)
        Me.Panel20.Controls.Add(Me.txtProjField1_Comments)
        Me.Panel20.Controls.Add(Me.txtProjField1_Name)
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel20.Location = New System.Drawing.Point(3, 3)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(426, 100)
        Me.Panel20.TabIndex = 0
        '
        'txtProjField1_Value
        '
        Me.txtProjField1_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField1_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField1_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField1_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField1_Value.Name = "txtProjField1_Value"
        Me.txtProjField1_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField1_Value.TabIndex = 6
        Me.txtProjField1_Value.Tag = "SaveControlValue;Property:sProjField1_Value;"
        Me.txtProjField1_Value.Text = "Project Field Value"
        '
        'txtProjField1_Comments
        '
        Me.txtProjField1_Comments.AcceptsReturn = True
        Me.txtProjField1_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField1_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField1_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField1_Comments.Location = New System.Drawing.Point(1, 31)
        Me.txtProjField1_Comments.Multiline = True
        Me.txtProjField1_Comments.Name = "txtProjField1_Comments"
        Me.txtProjField1_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField1_Comments.Size = New System.Drawing.Size(422, 66)
        Me.txtProjField1_Comments.TabIndex = 5
        Me.txtProjField1_Comments.Tag = "SaveControlValue;Property:sProjField1_Comments;"
        Me.txtProjField1_Comments.Text = "Project Field Comments"
        '
        'txtProjField1_Name
        '
        Me.txtProjField1_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField1_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField1_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField1_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField1_Name.Name = "txtProjField1_Name"
        Me.txtProjField1_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtProjField1_Name.TabIndex = 3
        Me.txtProjField1_Name.Tag = "SaveControlValue;Property:sProjField1_Name;"
        Me.txtProjField1_Name.Text = "Project Field Name"
        '
        'Panel14
        '
        Me.Panel14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel14.Controls.Add(Me.txtProjField4_Value)
        Me.Panel14.Controls.Add(Me.txtProjField4_Comments)
        Me.Panel14.Controls.Add(Me.txtProjField4_Name)
        Me.Panel14.Location = New System.Drawing.Point(3, 321)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(426, 100)
        Me.Panel14.TabIndex = 6
        '
        'txtProjField4_Value
        '
        Me.txtProjField4_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField4_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField4_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField4_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField4_Value.Name = "txtProjField4_Value"
        Me.txtProjField4_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField4_Value.TabIndex = 7
        Me.txtProjField4_Value.Tag = "SaveControlValue;Property:sProjField4_Value;"
        Me.txtProjField4_Value.Text = "Project Field Value"
        '
        'txtProjField4_Comments
        '
        Me.txtProjField4_Comments.AcceptsReturn = True
        Me.txtProjField4_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField4_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField4_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField4_Comments.Location = New System.Drawing.Point(2, 31)
        Me.txtProjField4_Comments.Multiline = True
        Me.txtProjField4_Comments.Name = "txtProjField4_Comments"
        Me.txtProjField4_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField4_Comments.Size = New System.Drawing.Size(421, 66)
        Me.txtProjField4_Comments.TabIndex = 5
        Me.txtProjField4_Comments.Tag = "SaveControlValue;Property:sProjField4_Comments;"
        Me.txtProjField4_Comments.Text = "Project Field Comments"
        '
        'txtProjField4_Name
        '
        Me.txtProjField4_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField4_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField4_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField4_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField4_Name.Name = "txtProjField4_Name"
        Me.txtProjField4_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtProjField4_Name.TabIndex = 3
        Me.txtProjField4_Name.Tag = "SaveControlValue;Property:sProjField4_Name;"
        Me.txtProjField4_Name.Text = "Project Field Name"
        '
        'Panel15
        '
        Me.Panel15.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel15.Controls.Add(Me.txtProjField8_Value)
        Me.Panel15.Controls.Add(Me.txtProjField8_Comments)
        Me.Panel15.Controls.Add(Me.txtProjField8_Name)
        Me.Panel15.Location = New System.Drawing.Point(435, 215)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(426, 100)
        Me.Panel15.TabIndex = 5
        '
        'txtProjField8_Value
        '
        Me.txtProjField8_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField8_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField8_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField8_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField8_Value.Name = "txtProjField8_Value"
        Me.txtProjField8_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField8_Value.TabIndex = 7
        Me.txtProjField8_Value.Tag = "SaveControlValue;Property:sProjField8_Value;"
        Me.txtProjField8_Value.Text = "Project Field Value"
        '
        'txtProjField8_Comments
        '
        Me.txtProjField8_Comments.AcceptsReturn = True
        Me.txtProjField8_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField8_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField8_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField8_Comments.Location = New System.Drawing.Point(3, 31)
        Me.txtProjField8_Comments.Multiline = True
        Me.txtProjField8_Comments.Name = "txtProjField8_Comments"
        Me.txtProjField8_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField8_Comments.Size = New System.Drawing.Size(420, 66)
        Me.txtProjField8_Comments.TabIndex = 5
        Me.txtProjField8_Comments.Tag = "SaveControlValue;Property:sProjField8_Comments;"
        Me.txtProjField8_Comments.Text = "Project Field Comments"
        '
        'txtProjField8_Name
        '
        Me.txtProjField8_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField8_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField8_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField8_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField8_Name.Name = "txtProjField8_Name"
        Me.txtProjField8_Name.Size = New System.Drawing.Size(150, 22)
        Me.txtProjField8_Name.TabIndex = 3
        Me.txtProjField8_Name.Tag = "SaveControlValue;Property:sProjField8_Name;"
        Me.txtProjField8_Name.Text = "Project Field Name"
        '
        'Panel16
        '
        Me.Panel16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel16.Controls.Add(Me.txtProjField3_Value)
        Me.Panel16.Controls.Add(Me.txtProjField3_Comments)
        Me.Panel16.Controls.Add(Me.txtProjField3_Name)
        Me.Panel16.Location = New System.Drawing.Point(3, 215)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(426, 100)
        Me.Panel16.TabIndex = 4
        '
        'txtProjField3_Value
        '
        Me.txtProjField3_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField3_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField3_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField3_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField3_Value.Name = "txtProjField3_Value"
        Me.txtProjField3_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField3_Value.TabIndex = 7
        Me.txtProjField3_Value.Tag = "SaveControlValue;Property:sProjField3_Value;"
        Me.txtProjField3_Value.Text = "Project Field Value"
        '
        'txtProjField3_Comments
        '
        Me.txtProjField3_Comments.AcceptsReturn = True
        Me.txtProjField3_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField3_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField3_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField3_Comments.Location = New System.Drawing.Point(2, 31)
        Me.txtProjField3_Comments.Multiline = True
        Me.txtProjField3_Comments.Name = "txtProjField3_Comments"
        Me.txtProjField3_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField3_Comments.Size = New System.Drawing.Size(421, 66)
        Me.txtProjField3_Comments.TabIndex = 5
        Me.txtProjField3_Comments.Tag = "SaveControlValue;Property:sProjField3_Comments;"
        Me.txtProjField3_Comments.Text = "Project Field Comments"
        '
        'txtProjField3_Name
        '
        Me.txtProjField3_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField3_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField3_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField3_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField3_Name.Name = "txtProjField3_Name"
        Me.txtProjField3_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtProjField3_Name.TabIndex = 3
        Me.txtProjField3_Name.Tag = "SaveControlValue;Property:sProjField3_Name;"
        Me.txtProjField3_Name.Text = "Project Field Name"
        '
        'Panel17
        '
        Me.Panel17.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel17.Controls.Add(Me.txtProjField7_Value)
        Me.Panel17.Controls.Add(Me.txtProjField7_Comments)
        Me.Panel17.Controls.Add(Me.txtProjField7_Name)
        Me.Panel17.Location = New System.Drawing.Point(435, 109)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(426, 100)
        Me.Panel17.TabIndex = 3
        Me.Panel17.Tag = ""
        '
        'txtProjField7_Value
        '
        Me.txtProjField7_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField7_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField7_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField7_Value.Location = New System.Drawing.Point(160, 3)
        Me.txtProjField7_Value.Name = "txtProjField7_Value"
        Me.txtProjField7_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField7_Value.TabIndex = 7
        Me.txtProjField7_Value.Tag = "SaveControlValue;Property:sProjField7_Value;"
        Me.txtProjField7_Value.Text = "Project Field Value"
        '
        'txtProjField7_Comments
        '
        Me.txtProjField7_Comments.AcceptsReturn = True
        Me.txtProjField7_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField7_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField7_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField7_Comments.Location = New System.Drawing.Point(3, 31)
        Me.txtProjField7_Comments.Multiline = True
        Me.txtProjField7_Comments.Name = "txtProjField7_Comments"
        Me.txtProjField7_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField7_Comments.Size = New System.Drawing.Size(420, 66)
        Me.txtProjField7_Comments.TabIndex = 5
        Me.txtProjField7_Comments.Tag = "SaveControlValue;Property:sProjField7_Comments;"
        Me.txtProjField7_Comments.Text = "Project Field Comments"
        '
        'txtProjField7_Name
        '
        Me.txtProjField7_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField7_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField7_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField7_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField7_Name.Name = "txtProjField7_Name"
        Me.txtProjField7_Name.Size = New System.Drawing.Size(150, 22)
        Me.txtProjField7_Name.TabIndex = 3
        Me.txtProjField7_Name.Tag = "SaveControlValue;Property:sProjField7_Name;"
        Me.txtProjField7_Name.Text = "Project Field Name"
        '
        'Panel18
        '
        Me.Panel18.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel18.Controls.Add(Me.txtProjField2_Value)
        Me.Panel18.Controls.Add(Me.txtProjField2_Comments)
        Me.Panel18.Controls.Add(Me.txtProjField2_Name)
        Me.Panel18.Location = New System.Drawing.Point(3, 109)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(426, 100)
        Me.Panel18.TabIndex = 2
        '
        'txtProjField2_Value
        '
        Me.txtProjField2_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField2_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField2_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField2_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField2_Value.Name = "txtProjField2_Value"
        Me.txtProjField2_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField2_Value.TabIndex = 7
        Me.txtProjField2_Value.Tag = "SaveControlValue;Property:sProjField2_Value;"
        Me.txtProjField2_Value.Text = "Project Field Value"
        '
        'txtProjField2_Comments
        '
        Me.txtProjField2_Comments.AcceptsReturn = True
        Me.txtProjField2_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField2_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField2_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField2_Comments.Location = New System.Drawing.Point(2, 31)
        Me.txtProjField2_Comments.Multiline = True
        Me.txtProjField2_Comments.Name = "txtProjField2_Comments"
        Me.txtProjField2_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField2_Comments.Size = New System.Drawing.Size(421, 66)
        Me.txtProjField2_Comments.TabIndex = 5
        Me.txtProjField2_Comments.Tag = "SaveControlValue;Property:sProjField2_Comments;"
        Me.txtProjField2_Comments.Text = "Project Field Comments"
        '
        'txtProjField2_Name
        '
        Me.txtProjField2_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField2_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField2_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField2_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField2_Name.Name = "txtProjField2_Name"
        Me.txtProjField2_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtProjField2_Name.TabIndex = 3
        Me.txtProjField2_Name.Tag = "SaveControlValue;Property:sProjField2_Name;"
        Me.txtProjField2_Name.Text = "Project Field Name"
        '
        'Panel19
        '
        Me.Panel19.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel19.Controls.Add(Me.txtProjField6_Value)
        Me.Panel19.Controls.Add(Me.txtProjField6_Comments)
        Me.Panel19.Controls.Add(Me.txtProjField6_Name)
        Me.Panel19.Location = New System.Drawing.Point(435, 3)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(426, 100)
        Me.Panel19.TabIndex = 1
        '
        'txtProjField6_Value
        '
        Me.txtProjField6_Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField6_Value.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField6_Value.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField6_Value.Location = New System.Drawing.Point(160, 4)
        Me.txtProjField6_Value.Name = "txtProjField6_Value"
        Me.txtProjField6_Value.Size = New System.Drawing.Size(263, 22)
        Me.txtProjField6_Value.TabIndex = 7
        Me.txtProjField6_Value.Tag = "SaveControlValue;Property:sProjField6_Value;"
        Me.txtProjField6_Value.Text = "Project Field Value"
        '
        'txtProjField6_Comments
        '
        Me.txtProjField6_Comments.AcceptsReturn = True
        Me.txtProjField6_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField6_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField6_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField6_Comments.Location = New System.Drawing.Point(3, 31)
        Me.txtProjField6_Comments.Multiline = True
        Me.txtProjField6_Comments.Name = "txtProjField6_Comments"
        Me.txtProjField6_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProjField6_Comments.Size = New System.Drawing.Size(420, 66)
        Me.txtProjField6_Comments.TabIndex = 5
        Me.txtProjField6_Comments.Tag = "SaveControlValue;Property:sProjField6_Comments;"
        Me.txtProjField6_Comments.Text = "Project Field Comments"
        '
        'txtProjField6_Name
        '
        Me.txtProjField6_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProjField6_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProjField6_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtProjField6_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtProjField6_Name.Name = "txtProjField6_Name"
        Me.txtProjField6_Name.Size = New System.Drawing.Size(150, 22)
        Me.txtProjField6_Name.TabIndex = 3
        Me.txtProjField6_Name.Tag = "SaveControlValue;Property:sProjField6_Name;"
        Me.txtProjField6_Name.Text = "Project Field Name"
        '
        'tabpgCustomField
        '
        Me.tabpgCustomField.Controls.Add(Me.tlpCustomFields)
        Me.tabpgCustomField.Location = New System.Drawing.Point(4, 26)
        Me.tabpgCustomField.Name = "tabpgCustomField"
        Me.tabpgCustomField.Size = New System.Drawing.Size(870, 538)
        Me.tabpgCustomField.TabIndex = 2
        Me.tabpgCustomField.Text = "Custom Task Fields"
        Me.tabpgCustomField.UseVisualStyleBackColor = True
        '
        'tlpCustomFields
        '
        Me.tlpCustomFields.ColumnCount = 2
        Me.tlpCustomFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCustomFields.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpCustomFields.Controls.Add(Me.Panel10, 1, 4)
        Me.tlpCustomFields.Controls.Add(Me.Panel9, 0, 4)
        Me.tlpCustomFields.Controls.Add(Me.Panel8, 1, 3)
        Me.tlpCustomFields.Controls.Add(Me.Panel7, 0, 3)
        Me.tlpCustomFields.Controls.Add(Me.Panel6, 1, 2)
        Me.tlpCustomFields.Controls.Add(Me.Panel5, 0, 2)
        Me.tlpCustomFields.Controls.Add(Me.Panel4, 1, 1)
        Me.tlpCustomFields.Controls.Add(Me.Panel3, 0, 1)
        Me.tlpCustomFields.Controls.Add(Me.Panel2, 1, 0)
        Me.tlpCustomFields.Controls.Add(Me.Panel1, 0, 0)
        Me.tlpCustomFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCustomFields.Location = New System.Drawing.Point(0, 0)
        Me.tlpCustomFields.Name = "tlpCustomFields"
        Me.tlpCustomFields.RowCount = 5
        Me.tlpCustomFields.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpCustomFields.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpCustomFields.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpCustomFields.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpCustomFields.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpCustomFields.Size = New System.Drawing.Size(870, 538)
        Me.tlpCustomFields.TabIndex = 30
        '
        'Panel10
        '
        Me.Panel10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.chkTaskField10_Desc)
        Me.Panel10.Controls.Add(Me.txtTaskField10_Comments)
        Me.Panel10.Controls.Add(Me.txtTaskField10_Name)
        Me.Panel10.Controls.Add(Me.cbTaskField10_Field)
        Me.Panel10.Location = New System.Drawing.Point(438, 431)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(429, 104)
        Me.Panel10.TabIndex = 9
        '
        'chkTaskField10_Desc
        '
        Me.chkTaskField10_Desc.AutoSize = True
        Me.chkTaskField10_Desc.Enabled = False
        Me.chkTaskField10_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField10_Desc.Location = New System.Drawing.Point(288, 29)
        Me.chkTaskField10_Desc.Name = "chkTaskField10_Desc"
        Me.chkTaskField10_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField10_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField10_Desc.TabIndex = 8
        Me.chkTaskField10_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField10_Desc.Text = "Use Lookup Description"
        Me.chkTaskField10_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField10_Comments
        '
        Me.txtTaskField10_Comments.AcceptsReturn = True
        Me.txtTaskField10_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField10_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField10_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField10_Comments.Location = New System.Drawing.Point(3, 48)
        Me.txtTaskField10_Comments.Multiline = True
        Me.txtTaskField10_Comments.Name = "txtTaskField10_Comments"
        Me.txtTaskField10_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField10_Comments.Size = New System.Drawing.Size(421, 51)
        Me.txtTaskField10_Comments.TabIndex = 5
        Me.txtTaskField10_Comments.Tag = "SaveControlValue;Property:sTaskField10_Comments;"
        Me.txtTaskField10_Comments.Text = "Task Field Comments"
        '
        'txtTaskField10_Name
        '
        Me.txtTaskField10_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField10_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField10_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField10_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField10_Name.Name = "txtTaskField10_Name"
        Me.txtTaskField10_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField10_Name.TabIndex = 3
        Me.txtTaskField10_Name.Tag = "SaveControlValue;Property:sTaskField10_Name;"
        Me.txtTaskField10_Name.Text = "Task Field Name"
        '
        'cbTaskField10_Field
        '
        Me.cbTaskField10_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField10_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField10_Field.FormattingEnabled = True
        Me.cbTaskField10_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField10_Field.Name = "cbTaskField10_Field"
        Me.cbTaskField10_Field.Size = New System.Drawing.Size(258, 24)
        Me.cbTaskField10_Field.TabIndex = 4
        Me.cbTaskField10_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField1" &
    "0_Field;"
        '
        'Panel9
        '
        Me.Panel9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.chkTaskField5_Desc)
        Me.Panel9.Controls.Add(Me.txtTaskField5_Comments)
        Me.Panel9.Controls.Add(Me.txtTaskField5_Name)
        Me.Panel9.Controls.Add(Me.cbTaskField5_Field)
        Me.Panel9.Location = New System.Drawing.Point(3, 431)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(429, 104)
        Me.Panel9.TabIndex = 8
        '
        'chkTaskField5_Desc
        '
        Me.chkTaskField5_Desc.AutoSize = True
        Me.chkTaskField5_Desc.Enabled = False
        Me.chkTaskField5_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField5_Desc.Location = New System.Drawing.Point(287, 29)
        Me.chkTaskField5_Desc.Name = "chkTaskField5_Desc"
        Me.chkTaskField5_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField5_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField5_Desc.TabIndex = 10
        Me.chkTaskField5_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField5_Desc.Text = "Use Lookup Description"
        Me.chkTaskField5_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField5_Comments
        '
        Me.txtTaskField5_Comments.AcceptsReturn = True
        Me.txtTaskField5_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField5_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField5_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField5_Comments.Location = New System.Drawing.Point(2, 48)
        Me.txtTaskField5_Comments.Multiline = True
        Me.txtTaskField5_Comments.Name = "txtTaskField5_Comments"
        Me.txtTaskField5_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField5_Comments.Size = New System.Drawing.Size(422, 51)
        Me.txtTaskField5_Comments.TabIndex = 5
        Me.txtTaskField5_Comments.Tag = "SaveControlValue;Property:sTaskField5_Comments;"
        Me.txtTaskField5_Comments.Text = "Task Field Comments"
        '
        'txtTaskField5_Name
        '
        Me.txtTaskField5_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField5_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField5_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField5_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField5_Name.Name = "txtTaskField5_Name"
        Me.txtTaskField5_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField5_Name.TabIndex = 3
        Me.txtTaskField5_Name.Tag = "SaveControlValue;Property:sTaskField5_Name;"
        Me.txtTaskField5_Name.Text = "Task Field Name"
        '
        'cbTaskField5_Field
        '
        Me.cbTaskField5_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField5_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField5_Field.FormattingEnabled = True
        Me.cbTaskField5_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField5_Field.Name = "cbTaskField5_Field"
        Me.cbTaskField5_Field.Size = New System.Drawing.Size(259, 24)
        Me.cbTaskField5_Field.TabIndex = 4
        Me.cbTaskField5_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField5" &
    "_Field;"
        '
        'Panel8
        '
        Me.Panel8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.chkTaskField9_Desc)
        Me.Panel8.Controls.Add(Me.txtTaskField9_Comments)
        Me.Panel8.Controls.Add(Me.txtTaskField9_Name)
        Me.Panel8.Controls.Add(Me.cbTaskField9_Field)
        Me.Panel8.Location = New System.Drawing.Point(438, 324)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(429, 101)
        Me.Panel8.TabIndex = 7
        '
        'chkTaskField9_Desc
        '
        Me.chkTaskField9_Desc.AutoSize = True
        Me.chkTaskField9_Desc.Enabled = False
        Me.chkTaskField9_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField9_Desc.Location = New System.Drawing.Point(288, 29)
        Me.chkTaskField9_Desc.Name = "chkTaskField9_Desc"
        Me.chkTaskField9_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField9_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField9_Desc.TabIndex = 8
        Me.chkTaskField9_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField9_Desc.Text = "Use Lookup Description"
        Me.chkTaskField9_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField9_Comments
        '
        Me.txtTaskField9_Comments.AcceptsReturn = True
        Me.txtTaskField9_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField9_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField9_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField9_Comments.Location = New System.Drawing.Point(3, 49)
        Me.txtTaskField9_Comments.Multiline = True
        Me.txtTaskField9_Comments.Name = "txtTaskField9_Comments"
        Me.txtTaskField9_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField9_Comments.Size = New System.Drawing.Size(421, 47)
        Me.txtTaskField9_Comments.TabIndex = 5
        Me.txtTaskField9_Comments.Tag = "SaveControlValue;Property:sTaskField9_Comments;"
        Me.txtTaskField9_Comments.Text = "Task Field Comments"
        '
        'txtTaskField9_Name
        '
        Me.txtTaskField9_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField9_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField9_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField9_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField9_Name.Name = "txtTaskField9_Name"
        Me.txtTaskField9_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField9_Name.TabIndex = 3
        Me.txtTaskField9_Name.Tag = "SaveControlValue;Property:sTaskField9_Name;"
        Me.txtTaskField9_Name.Text = "Task Field Name"
        '
        'cbTaskField9_Field
        '
        Me.cbTaskField9_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField9_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField9_Field.FormattingEnabled = True
        Me.cbTaskField9_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField9_Field.Name = "cbTaskField9_Field"
        Me.cbTaskField9_Field.Size = New System.Drawing.Size(258, 24)
        Me.cbTaskField9_Field.TabIndex = 4
        Me.cbTaskField9_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField9" &
    "_Field;"
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.chkTaskField4_Desc)
        Me.Panel7.Controls.Add(Me.txtTaskField4_Comments)
        Me.Panel7.Controls.Add(Me.txtTaskField4_Name)
        Me.Panel7.Controls.Add(Me.cbTaskField4_Field)
        Me.Panel7.Location = New System.Drawing.Point(3, 324)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(429, 101)
        Me.Panel7.TabIndex = 6
        '
        'chkTaskField4_Desc
        '
        Me.chkTaskField4_Desc.AutoSize = True
        Me.chkTaskField4_Desc.Enabled = False
        Me.chkTaskField4_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField4_Desc.Location = New System.Drawing.Point(287, 29)
        Me.chkTaskField4_Desc.Name = "chkTaskField4_Desc"
        Me.chkTaskField4_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField4_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField4_Desc.TabIndex = 9
        Me.chkTaskField4_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField4_Desc.Text = "Use Lookup Description"
        Me.chkTaskField4_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField4_Comments
        '
        Me.txtTaskField4_Comments.AcceptsReturn = True
        Me.txtTaskField4_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField4_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField4_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField4_Comments.Location = New System.Drawing.Point(2, 49)
        Me.txtTaskField4_Comments.Multiline = True
        Me.txtTaskField4_Comments.Name = "txtTaskField4_Comments"
        Me.txtTaskField4_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField4_Comments.Size = New System.Drawing.Size(422, 47)
        Me.txtTaskField4_Comments.TabIndex = 5
        Me.txtTaskField4_Comments.Tag = "SaveControlValue;Property:sTaskField4_Comments;"
        Me.txtTaskField4_Comments.Text = "Task Field Comments"
        '
        'txtTaskField4_Name
        '
        Me.txtTaskField4_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField4_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField4_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField4_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField4_Name.Name = "txtTaskField4_Name"
        Me.txtTaskField4_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField4_Name.TabIndex = 3
        Me.txtTaskField4_Name.Tag = "SaveControlValue;Property:sTaskField4_Name;"
        Me.txtTaskField4_Name.Text = "Task Field Name"
        '
        'cbTaskField4_Field
        '
        Me.cbTaskField4_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField4_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField4_Field.FormattingEnabled = True
        Me.cbTaskField4_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField4_Field.Name = "cbTaskField4_Field"
        Me.cbTaskField4_Field.Size = New System.Drawing.Size(259, 24)
        Me.cbTaskField4_Field.TabIndex = 4
        Me.cbTaskField4_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField4" &
    "_Field;"
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.chkTaskField8_Desc)
        Me.Panel6.Controls.Add(Me.txtTaskField8_Comments)
        Me.Panel6.Controls.Add(Me.txtTaskField8_Name)
        Me.Panel6.Controls.Add(Me.cbTaskField8_Field)
        Me.Panel6.Location = New System.Drawing.Point(438, 217)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(429, 101)
        Me.Panel6.TabIndex = 5
        '
        'chkTaskField8_Desc
        '
        Me.chkTaskField8_Desc.AutoSize = True
        Me.chkTaskField8_Desc.Enabled = False
        Me.chkTaskField8_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField8_Desc.Location = New System.Drawing.Point(288, 30)
        Me.chkTaskField8_Desc.Name = "chkTaskField8_Desc"
        Me.chkTaskField8_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField8_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField8_Desc.TabIndex = 8
        Me.chkTaskField8_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField8_Desc.Text = "Use Lookup Description"
        Me.chkTaskField8_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField8_Comments
        '
        Me.txtTaskField8_Comments.AcceptsReturn = True
        Me.txtTaskField8_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField8_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField8_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField8_Comments.Location = New System.Drawing.Point(3, 49)
        Me.txtTaskField8_Comments.Multiline = True
        Me.txtTaskField8_Comments.Name = "txtTaskField8_Comments"
        Me.txtTaskField8_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField8_Comments.Size = New System.Drawing.Size(421, 47)
        Me.txtTaskField8_Comments.TabIndex = 5
        Me.txtTaskField8_Comments.Tag = "SaveControlValue;Property:sTaskField8_Comments;"
        Me.txtTaskField8_Comments.Text = "Task Field Comments"
        '
        'txtTaskField8_Name
        '
        Me.txtTaskField8_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField8_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField8_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField8_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField8_Name.Name = "txtTaskField8_Name"
        Me.txtTaskField8_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField8_Name.TabIndex = 3
        Me.txtTaskField8_Name.Tag = "SaveControlValue;Property:sTaskField8_Name;"
        Me.txtTaskField8_Name.Text = "Task Field Name"
        '
        'cbTaskField8_Field
        '
        Me.cbTaskField8_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField8_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField8_Field.FormattingEnabled = True
        Me.cbTaskField8_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField8_Field.Name = "cbTaskField8_Field"
        Me.cbTaskField8_Field.Size = New System.Drawing.Size(258, 24)
        Me.cbTaskField8_Field.TabIndex = 4
        Me.cbTaskField8_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField8" &
    "_Field;"
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.chkTaskField3_Desc)
        Me.Panel5.Controls.Add(Me.txtTaskField3_Comments)
        Me.Panel5.Controls.Add(Me.txtTaskField3_Name)
        Me.Panel5.Controls.Add(Me.cbTaskField3_Field)
        Me.Panel5.Location = New System.Drawing.Point(3, 217)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(429, 101)
        Me.Panel5.TabIndex = 4
        '
        'chkTaskField3_Desc
        '
        Me.chkTaskField3_Desc.AutoSize = True
        Me.chkTaskField3_Desc.Enabled = False
        Me.chkTaskField3_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField3_Desc.Location = New System.Drawing.Point(287, 30)
        Me.chkTaskField3_Desc.Name = "chkTaskField3_Desc"
        Me.chkTaskField3_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField3_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField3_Desc.TabIndex = 8
        Me.chkTaskField3_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField3_Desc.Text = "Use Lookup Description"
        Me.chkTaskField3_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField3_Comments
        '
        Me.txtTaskField3_Comments.AcceptsReturn = True
        Me.txtTaskField3_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField3_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField3_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField3_Comments.Location = New System.Drawing.Point(3, 49)
        Me.txtTaskField3_Comments.Multiline = True
        Me.txtTaskField3_Comments.Name = "txtTaskField3_Comments"
        Me.txtTaskField3_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField3_Comments.Size = New System.Drawing.Size(422, 47)
        Me.txtTaskField3_Comments.TabIndex = 5
        Me.txtTaskField3_Comments.Tag = "SaveControlValue;Property:sTaskField3_Comments;"
        Me.txtTaskField3_Comments.Text = "Task Field Comments"
        '
        'txtTaskField3_Name
        '
        Me.txtTaskField3_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField3_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField3_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField3_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField3_Name.Name = "txtTaskField3_Name"
        Me.txtTaskField3_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField3_Name.TabIndex = 3
        Me.txtTaskField3_Name.Tag = "SaveControlValue;Property:sTaskField3_Name;"
        Me.txtTaskField3_Name.Text = "Task Field Name"
        '
        'cbTaskField3_Field
        '
        Me.cbTaskField3_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField3_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField3_Field.FormattingEnabled = True
        Me.cbTaskField3_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField3_Field.Name = "cbTaskField3_Field"
        Me.cbTaskField3_Field.Size = New System.Drawing.Size(259, 24)
        Me.cbTaskField3_Field.TabIndex = 4
        Me.cbTaskField3_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField3" &
    "_Field;"
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.chkTaskField7_Desc)
        Me.Panel4.Controls.Add(Me.txtTaskField7_Comments)
        Me.Panel4.Controls.Add(Me.txtTaskField7_Name)
        Me.Panel4.Controls.Add(Me.cbTaskField7_Field)
        Me.Panel4.Location = New System.Drawing.Point(438, 110)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(429, 101)
        Me.Panel4.TabIndex = 3
        '
        'chkTaskField7_Desc
        '
        Me.chkTaskField7_Desc.AutoSize = True
        Me.chkTaskField7_Desc.Enabled = False
        Me.chkTaskField7_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField7_Desc.Location = New System.Drawing.Point(288, 30)
        Me.chkTaskField7_Desc.Name = "chkTaskField7_Desc"
        Me.chkTaskField7_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField7_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField7_Desc.TabIndex = 8
        Me.chkTaskField7_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField7_Desc.Text = "Use Lookup Description"
        Me.chkTaskField7_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField7_Comments
        '
        Me.txtTaskField7_Comments.AcceptsReturn = True
        Me.txtTaskField7_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField7_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField7_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField7_Comments.Location = New System.Drawing.Point(3, 49)
        Me.txtTaskField7_Comments.Multiline = True
        Me.txtTaskField7_Comments.Name = "txtTaskField7_Comments"
        Me.txtTaskField7_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField7_Comments.Size = New System.Drawing.Size(421, 47)
        Me.txtTaskField7_Comments.TabIndex = 5
        Me.txtTaskField7_Comments.Tag = "SaveControlValue;Property:sTaskField7_Comments;"
        Me.txtTaskField7_Comments.Text = "Task Field Comments"
        '
        'txtTaskField7_Name
        '
        Me.txtTaskField7_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField7_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField7_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField7_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField7_Name.Name = "txtTaskField7_Name"
        Me.txtTaskField7_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField7_Name.TabIndex = 3
        Me.txtTaskField7_Name.Tag = "SaveControlValue;Property:sTaskField7_Name;"
        Me.txtTaskField7_Name.Text = "Task Field Name"
        '
        'cbTaskField7_Field
        '
        Me.cbTaskField7_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField7_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField7_Field.FormattingEnabled = True
        Me.cbTaskField7_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField7_Field.Name = "cbTaskField7_Field"
        Me.cbTaskField7_Field.Size = New System.Drawing.Size(258, 24)
        Me.cbTaskField7_Field.TabIndex = 4
        Me.cbTaskField7_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField7" &
    "_Field;"
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkTaskField2_Desc)
        Me.Panel3.Controls.Add(Me.txtTaskField2_Comments)
        Me.Panel3.Controls.Add(Me.txtTaskField2_Name)
        Me.Panel3.Controls.Add(Me.cbTaskField2_Field)
        Me.Panel3.Location = New System.Drawing.Point(3, 110)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(429, 101)
        Me.Panel3.TabIndex = 2
        '
        'chkTaskField2_Desc
        '
        Me.chkTaskField2_Desc.AutoSize = True
        Me.chkTaskField2_Desc.Enabled = False
        Me.chkTaskField2_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField2_Desc.Location = New System.Drawing.Point(288, 30)
        Me.chkTaskField2_Desc.Name = "chkTaskField2_Desc"
        Me.chkTaskField2_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField2_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField2_Desc.TabIndex = 6
        Me.chkTaskField2_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField2_Desc.Text = "Use Lookup Description"
        Me.chkTaskField2_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField2_Comments
        '
        Me.txtTaskField2_Comments.AcceptsReturn = True
        Me.txtTaskField2_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField2_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField2_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField2_Comments.Location = New System.Drawing.Point(2, 49)
        Me.txtTaskField2_Comments.Multiline = True
        Me.txtTaskField2_Comments.Name = "txtTaskField2_Comments"
        Me.txtTaskField2_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField2_Comments.Size = New System.Drawing.Size(422, 47)
        Me.txtTaskField2_Comments.TabIndex = 5
        Me.txtTaskField2_Comments.Tag = "SaveControlValue;Property:sTaskField2_Comments;"
        Me.txtTaskField2_Comments.Text = "Task Field Comments"
        '
        'txtTaskField2_Name
        '
        Me.txtTaskField2_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField2_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField2_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField2_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField2_Name.Name = "txtTaskField2_Name"
        Me.txtTaskField2_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField2_Name.TabIndex = 3
        Me.txtTaskField2_Name.Tag = "SaveControlValue;Property:sTaskField2_Name;"
        Me.txtTaskField2_Name.Text = "Task Field Name"
        '
        'cbTaskField2_Field
        '
        Me.cbTaskField2_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField2_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField2_Field.FormattingEnabled = True
        Me.cbTaskField2_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField2_Field.Name = "cbTaskField2_Field"
        Me.cbTaskField2_Field.Size = New System.Drawing.Size(259, 24)
        Me.cbTaskField2_Field.TabIndex = 4
        Me.cbTaskField2_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField2" &
    "_Field;"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.chkTaskField6_Desc)
        Me.Panel2.Controls.Add(Me.txtTaskField6_Comments)
        Me.Panel2.Controls.Add(Me.txtTaskField6_Name)
        Me.Panel2.Controls.Add(Me.cbTaskField6_Field)
        Me.Panel2.Location = New System.Drawing.Point(438, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(429, 101)
        Me.Panel2.TabIndex = 1
        '
        'chkTaskField6_Desc
        '
        Me.chkTaskField6_Desc.AutoSize = True
        Me.chkTaskField6_Desc.Enabled = False
        Me.chkTaskField6_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField6_Desc.Location = New System.Drawing.Point(288, 29)
        Me.chkTaskField6_Desc.Name = "chkTaskField6_Desc"
        Me.chkTaskField6_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField6_Desc.Size = New System.Drawing.Size(137, 17)
        Me.chkTaskField6_Desc.TabIndex = 8
        Me.chkTaskField6_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField6_Desc.Text = "Use Lookup Description"
        Me.chkTaskField6_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField6_Comments
        '
        Me.txtTaskField6_Comments.AcceptsReturn = True
        Me.txtTaskField6_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField6_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField6_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField6_Comments.Location = New System.Drawing.Point(3, 49)
        Me.txtTaskField6_Comments.Multiline = True
        Me.txtTaskField6_Comments.Name = "txtTaskField6_Comments"
        Me.txtTaskField6_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField6_Comments.Size = New System.Drawing.Size(421, 47)
        Me.txtTaskField6_Comments.TabIndex = 5
        Me.txtTaskField6_Comments.Tag = "SaveControlValue;Property:sTaskField6_Comments;"
        Me.txtTaskField6_Comments.Text = "Task Field Comments"
        '
        'txtTaskField6_Name
        '
        Me.txtTaskField6_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField6_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField6_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField6_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField6_Name.Name = "txtTaskField6_Name"
        Me.txtTaskField6_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField6_Name.TabIndex = 3
        Me.txtTaskField6_Name.Tag = "SaveControlValue;Property:sTaskField6_Name;"
        Me.txtTaskField6_Name.Text = "Task Field Name"
        '
        'cbTaskField6_Field
        '
        Me.cbTaskField6_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField6_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField6_Field.FormattingEnabled = True
        Me.cbTaskField6_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField6_Field.Name = "cbTaskField6_Field"
        Me.cbTaskField6_Field.Size = New System.Drawing.Size(258, 24)
        Me.cbTaskField6_Field.TabIndex = 4
        Me.cbTaskField6_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField6" &
    "_Field;"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkTaskField1_Desc)
        Me.Panel1.Controls.Add(Me.txtTaskField1_Comments)
        Me.Panel1.Controls.Add(Me.txtTaskField1_Name)
        Me.Panel1.Controls.Add(Me.cbTaskField1_Field)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(429, 101)
        Me.Panel1.TabIndex = 0
        '
        'chkTaskField1_Desc
        '
        Me.chkTaskField1_Desc.Enabled = False
        Me.chkTaskField1_Desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTaskField1_Desc.Location = New System.Drawing.Point(275, 29)
        Me.chkTaskField1_Desc.Name = "chkTaskField1_Desc"
        Me.chkTaskField1_Desc.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTaskField1_Desc.Size = New System.Drawing.Size(150, 17)
        Me.chkTaskField1_Desc.TabIndex = 7
        Me.chkTaskField1_Desc.Tag = "SaveControlValue;"
        Me.chkTaskField1_Desc.Text = "Use Lookup Description"
        Me.chkTaskField1_Desc.UseVisualStyleBackColor = True
        '
        'txtTaskField1_Comments
        '
        Me.txtTaskField1_Comments.AcceptsReturn = True
        Me.txtTaskField1_Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField1_Comments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField1_Comments.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField1_Comments.Location = New System.Drawing.Point(2, 49)
        Me.txtTaskField1_Comments.Multiline = True
        Me.txtTaskField1_Comments.Name = "txtTaskField1_Comments"
        Me.txtTaskField1_Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTaskField1_Comments.Size = New System.Drawing.Size(423, 47)
        Me.txtTaskField1_Comments.TabIndex = 5
        Me.txtTaskField1_Comments.Tag = "SaveControlValue;Property:sTaskField1_Comments;"
        Me.txtTaskField1_Comments.Text = "Task Field Comments"
        '
        'txtTaskField1_Name
        '
        Me.txtTaskField1_Name.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTaskField1_Name.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskField1_Name.ForeColor = System.Drawing.Color.DarkGray
        Me.txtTaskField1_Name.Location = New System.Drawing.Point(3, 4)
        Me.txtTaskField1_Name.Name = "txtTaskField1_Name"
        Me.txtTaskField1_Name.Size = New System.Drawing.Size(151, 22)
        Me.txtTaskField1_Name.TabIndex = 3
        Me.txtTaskField1_Name.Tag = "SaveControlValue;Property:sTaskField1_Name;"
        Me.txtTaskField1_Name.Text = "Task Field Name"
        '
        'cbTaskField1_Field
        '
        Me.cbTaskField1_Field.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTaskField1_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskField1_Field.FormattingEnabled = True
        Me.cbTaskField1_Field.Location = New System.Drawing.Point(166, 3)
        Me.cbTaskField1_Field.Name = "cbTaskField1_Field"
        Me.cbTaskField1_Field.Size = New System.Drawing.Size(259, 24)
        Me.cbTaskField1_Field.TabIndex = 4
        Me.cbTaskField1_Field.Tag = "SaveControlValue;Populate:Text,Number,Date,Outline Code,Flag;Property:sTaskField1" &
    "_Field;"
        '
        'tabpgFieldMapping
        '
        Me.tabpgFieldMapping.Controls.Add(Me.cbDrivingPath)
        Me.tabpgFieldMapping.Controls.Add(Me.Label36)
        Me.tabpgFieldMapping.Controls.Add(Me.cbCriticalPath)
        Me.tabpgFieldMapping.Controls.Add(Me.Label35)
        Me.tabpgFieldMapping.Controls.Add(Me.Label33)
        Me.tabpgFieldMapping.Controls.Add(Me.Label32)
        Me.tabpgFieldMapping.Controls.Add(Me.Label31)
        Me.tabpgFieldMapping.Controls.Add(Me.chkComments_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkSub_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkWP_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkIMP_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkCA_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkSOW_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkOBS_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkEVT_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkWBS_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkPlanningLevel_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.chkTaskSubtype_Desc)
        Me.tabpgFieldMapping.Controls.Add(Me.cbWBS)
        Me.tabpgFieldMapping.Controls.Add(Me.Label12)
        Me.tabpgFieldMapping.Controls.Add(Me.cbPlanningLevel)
        Me.tabpgFieldMapping.Controls.Add(Me.Label11)
        Me.tabpgFieldMapping.Controls.Add(Me.cbTaskSubtype)
        Me.tabpgFieldMapping.Controls.Add(Me.Label10)
        Me.tabpgFieldMapping.Controls.Add(Me.cbComments)
        Me.tabpgFieldMapping.Controls.Add(Me.Label7)
        Me.tabpgFieldMapping.Controls.Add(Me.cbSub)
        Me.tabpgFieldMapping.Controls.Add(Me.Label9)
        Me.tabpgFieldMapping.Controls.Add(Me.cbWP)
        Me.tabpgFieldMapping.Controls.Add(Me.Label6)
        Me.tabpgFieldMapping.Controls.Add(Me.cbIMP)
        Me.tabpgFieldMapping.Controls.Add(Me.Label5)
        Me.tabpgFieldMapping.Controls.Add(Me.cbCA)
        Me.tabpgFieldMapping.Controls.Add(Me.Label4)
        Me.tabpgFieldMapping.Controls.Add(Me.cbSOW)
        Me.tabpgFieldMapping.Controls.Add(Me.Label3)
        Me.tabpgFieldMapping.Controls.Add(Me.cbOBS)
        Me.tabpgFieldMapping.Controls.Add(Me.Label2)
        Me.tabpgFieldMapping.Controls.Add(Me.cbEVT)
        Me.tabpgFieldMapping.Controls.Add(Me.Label1)
        Me.tabpgFieldMapping.Location = New System.Drawing.Point(4, 26)
        Me.tabpgFieldMapping.Name = "tabpgFieldMapping"
        Me.tabpgFieldMapping.Padding = New System.Windows.Forms.Padding(3)
        Me.tabpgFieldMapping.Size = New System.Drawing.Size(870, 538)
        Me.tabpgFieldMapping.TabIndex = 1
        Me.tabpgFieldMapping.Text = "Core Field Mappings"
        Me.tabpgFieldMapping.UseVisualStyleBackColor = True
        '
        'cbDrivingPath
        '
        Me.cbDrivingPath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDrivingPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDrivingPath.FormattingEnabled = True
        Me.cbDrivingPath.Location = New System.Drawing.Point(270, 489)
        Me.cbDrivingPath.MaxDropDownItems = 60
        Me.cbDrivingPath.Name = "cbDrivingPath"
        Me.cbDrivingPath.Size = New System.Drawing.Size(340, 24)
        Me.cbDrivingPath.TabIndex = 116
        Me.cbDrivingPath.Tag = "SaveControlValue;Populate:Flag;Property:sField_DrivingPath;"
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(100, 492)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(164, 18)
        Me.Label36.TabIndex = 117
        Me.Label36.Text = "On Driving Path:"
        '
        'cbCriticalPath
        '
        Me.cbCriticalPath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCriticalPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCriticalPath.FormattingEnabled = True
        Me.cbCriticalPath.Location = New System.Drawing.Point(270, 453)
        Me.cbCriticalPath.MaxDropDownItems = 60
        Me.cbCriticalPath.Name = "cbCriticalPath"
        Me.cbCriticalPath.Size = New System.Drawing.Size(340, 24)
        Me.cbCriticalPath.TabIndex = 113
        Me.cbCriticalPath.Tag = "SaveControlValue;Populate:Flag;Property:sField_CriticalPath;"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(100, 456)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(164, 18)
        Me.Label35.TabIndex = 114
        Me.Label35.Text = "On Critical Path:"
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(616, 26)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(154, 18)
        Me.Label33.TabIndex = 112
        Me.Label33.Text = "Use Lookup Description"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(270, 26)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(340, 18)
        Me.Label32.TabIndex = 111
        Me.Label32.Text = "Field Mapping"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(103, 26)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(161, 18)
        Me.Label31.TabIndex = 110
        Me.Label31.Text = "IPMDAR Field"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkComments_Desc
        '
        Me.chkComments_Desc.AutoSize = True
        Me.chkComments_Desc.Enabled = False
        Me.chkComments_Desc.Location = New System.Drawing.Point(687, 419)
        Me.chkComments_Desc.Name = "chkComments_Desc"
        Me.chkComments_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkComments_Desc.TabIndex = 109
        Me.chkComments_Desc.Tag = "SaveControlValue;"
        Me.chkComments_Desc.Text = " "
        Me.chkComments_Desc.UseVisualStyleBackColor = True
        '
        'chkSub_Desc
        '
        Me.chkSub_Desc.AutoSize = True
        Me.chkSub_Desc.Enabled = False
        Me.chkSub_Desc.Location = New System.Drawing.Point(687, 383)
        Me.chkSub_Desc.Name = "chkSub_Desc"
        Me.chkSub_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkSub_Desc.TabIndex = 108
        Me.chkSub_Desc.Tag = "SaveControlValue;"
        Me.chkSub_Desc.Text = " "
        Me.chkSub_Desc.UseVisualStyleBackColor = True
        '
        'chkWP_Desc
        '
        Me.chkWP_Desc.AutoSize = True
        Me.chkWP_Desc.Enabled = False
        Me.chkWP_Desc.Location = New System.Drawing.Point(687, 347)
        Me.chkWP_Desc.Name = "chkWP_Desc"
        Me.chkWP_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkWP_Desc.TabIndex = 107
        Me.chkWP_Desc.Tag = "SaveControlValue;"
        Me.chkWP_Desc.Text = " "
        Me.chkWP_Desc.UseVisualStyleBackColor = True
        '
        'chkIMP_Desc
        '
        Me.chkIMP_Desc.AutoSize = True
        Me.chkIMP_Desc.Enabled = False
        Me.chkIMP_Desc.Location = New System.Drawing.Point(687, 311)
        Me.chkIMP_Desc.Name = "chkIMP_Desc"
        Me.chkIMP_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkIMP_Desc.TabIndex = 106
        Me.chkIMP_Desc.Tag = "SaveControlValue;"
        Me.chkIMP_Desc.Text = " "
        Me.chkIMP_Desc.UseVisualStyleBackColor = True
        '
        'chkCA_Desc
        '
        Me.chkCA_Desc.AutoSize = True
        Me.chkCA_Desc.Enabled = False
        Me.chkCA_Desc.Location = New System.Drawing.Point(687, 275)
        Me.chkCA_Desc.Name = "chkCA_Desc"
        Me.chkCA_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkCA_Desc.TabIndex = 105
        Me.chkCA_Desc.Tag = "SaveControlValue;"
        Me.chkCA_Desc.Text = " "
        Me.chkCA_Desc.UseVisualStyleBackColor = True
        '
        'chkSOW_Desc
        '
        Me.chkSOW_Desc.AutoSize = True
        Me.chkSOW_Desc.Enabled = False
        Me.chkSOW_Desc.Location = New System.Drawing.Point(687, 239)
        Me.chkSOW_Desc.Name = "chkSOW_Desc"
        Me.chkSOW_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkSOW_Desc.TabIndex = 104
        Me.chkSOW_Desc.Tag = "SaveControlValue;"
        Me.chkSOW_Desc.Text = " "
        Me.chkSOW_Desc.UseVisualStyleBackColor = True
        '
        'chkOBS_Desc
        '
        Me.chkOBS_Desc.AutoSize = True
        Me.chkOBS_Desc.Enabled = False
        Me.chkOBS_Desc.Location = New System.Drawing.Point(687, 203)
        Me.chkOBS_Desc.Name = "chkOBS_Desc"
        Me.chkOBS_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkOBS_Desc.TabIndex = 103
        Me.chkOBS_Desc.Tag = "SaveControlValue;"
        Me.chkOBS_Desc.Text = " "
        Me.chkOBS_Desc.UseVisualStyleBackColor = True
        '
        'chkEVT_Desc
        '
        Me.chkEVT_Desc.AutoSize = True
        Me.chkEVT_Desc.Enabled = False
        Me.chkEVT_Desc.Location = New System.Drawing.Point(687, 167)
        Me.chkEVT_Desc.Name = "chkEVT_Desc"
        Me.chkEVT_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkEVT_Desc.TabIndex = 102
        Me.chkEVT_Desc.Tag = "SaveControlValue;"
        Me.chkEVT_Desc.Text = " "
        Me.chkEVT_Desc.UseVisualStyleBackColor = True
        '
        'chkWBS_Desc
        '
        Me.chkWBS_Desc.AutoSize = True
        Me.chkWBS_Desc.Enabled = False
        Me.chkWBS_Desc.Location = New System.Drawing.Point(687, 131)
        Me.chkWBS_Desc.Name = "chkWBS_Desc"
        Me.chkWBS_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkWBS_Desc.TabIndex = 101
        Me.chkWBS_Desc.Tag = "SaveControlValue;"
        Me.chkWBS_Desc.Text = " "
        Me.chkWBS_Desc.UseVisualStyleBackColor = True
        '
        'chkPlanningLevel_Desc
        '
        Me.chkPlanningLevel_Desc.AutoSize = True
        Me.chkPlanningLevel_Desc.Enabled = False
        Me.chkPlanningLevel_Desc.Location = New System.Drawing.Point(687, 95)
        Me.chkPlanningLevel_Desc.Name = "chkPlanningLevel_Desc"
        Me.chkPlanningLevel_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkPlanningLevel_Desc.TabIndex = 100
        Me.chkPlanningLevel_Desc.Tag = "SaveControlValue;"
        Me.chkPlanningLevel_Desc.Text = " "
        Me.chkPlanningLevel_Desc.UseVisualStyleBackColor = True
        '
        'chkTaskSubtype_Desc
        '
        Me.chkTaskSubtype_Desc.AutoSize = True
        Me.chkTaskSubtype_Desc.Enabled = False
        Me.chkTaskSubtype_Desc.Location = New System.Drawing.Point(687, 59)
        Me.chkTaskSubtype_Desc.Name = "chkTaskSubtype_Desc"
        Me.chkTaskSubtype_Desc.Size = New System.Drawing.Size(30, 20)
        Me.chkTaskSubtype_Desc.TabIndex = 99
        Me.chkTaskSubtype_Desc.Tag = "SaveControlValue;"
        Me.chkTaskSubtype_Desc.Text = " "
        Me.chkTaskSubtype_Desc.UseVisualStyleBackColor = True
        '
        'cbWBS
        '
        Me.cbWBS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWBS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbWBS.FormattingEnabled = True
        Me.cbWBS.Location = New System.Drawing.Point(270, 129)
        Me.cbWBS.MaxDropDownItems = 60
        Me.cbWBS.Name = "cbWBS"
        Me.cbWBS.Size = New System.Drawing.Size(340, 24)
        Me.cbWBS.TabIndex = 97
        Me.cbWBS.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_WBS;"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(100, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(164, 18)
        Me.Label12.TabIndex = 98
        Me.Label12.Text = "WBS Element:"
        '
        'cbPlanningLevel
        '
        Me.cbPlanningLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPlanningLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbPlanningLevel.FormattingEnabled = True
        Me.cbPlanningLevel.Location = New System.Drawing.Point(270, 93)
        Me.cbPlanningLevel.MaxDropDownItems = 60
        Me.cbPlanningLevel.Name = "cbPlanningLevel"
        Me.cbPlanningLevel.Size = New System.Drawing.Size(340, 24)
        Me.cbPlanningLevel.TabIndex = 95
        Me.cbPlanningLevel.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_PlanningLevel;"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(100, 96)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(164, 18)
        Me.Label11.TabIndex = 96
        Me.Label11.Text = "Task Planning Level:"
        '
        'cbTaskSubtype
        '
        Me.cbTaskSubtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTaskSubtype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTaskSubtype.FormattingEnabled = True
        Me.cbTaskSubtype.Location = New System.Drawing.Point(270, 57)
        Me.cbTaskSubtype.MaxDropDownItems = 60
        Me.cbTaskSubtype.Name = "cbTaskSubtype"
        Me.cbTaskSubtype.Size = New System.Drawing.Size(340, 24)
        Me.cbTaskSubtype.TabIndex = 93
        Me.cbTaskSubtype.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_TaskSubtype;"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(100, 60)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(164, 18)
        Me.Label10.TabIndex = 94
        Me.Label10.Text = "Task Subtype:"
        '
        'cbComments
        '
        Me.cbComments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbComments.FormattingEnabled = True
        Me.cbComments.Location = New System.Drawing.Point(270, 417)
        Me.cbComments.MaxDropDownItems = 60
        Me.cbComments.Name = "cbComments"
        Me.cbComments.Size = New System.Drawing.Size(340, 24)
        Me.cbComments.TabIndex = 91
        Me.cbComments.Tag = "SaveControlValue;Populate:Notes,Text,Number,Outline Code;Property:sField_Comments" &
    ";"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(100, 420)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(164, 18)
        Me.Label7.TabIndex = 92
        Me.Label7.Text = "IPMDAR Comments:"
        '
        'cbSub
        '
        Me.cbSub.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSub.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSub.FormattingEnabled = True
        Me.cbSub.Location = New System.Drawing.Point(270, 381)
        Me.cbSub.MaxDropDownItems = 60
        Me.cbSub.Name = "cbSub"
        Me.cbSub.Size = New System.Drawing.Size(340, 24)
        Me.cbSub.TabIndex = 89
        Me.cbSub.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_Subcontractor;"
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(100, 384)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(164, 18)
        Me.Label9.TabIndex = 90
        Me.Label9.Text = "Subcontractor:"
        '
        'cbWP
        '
        Me.cbWP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbWP.FormattingEnabled = True
        Me.cbWP.Location = New System.Drawing.Point(270, 345)
        Me.cbWP.MaxDropDownItems = 60
        Me.cbWP.Name = "cbWP"
        Me.cbWP.Size = New System.Drawing.Size(340, 24)
        Me.cbWP.TabIndex = 87
        Me.cbWP.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_WPID;"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(100, 348)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(164, 18)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "Work Package ID:"
        '
        'cbIMP
        '
        Me.cbIMP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbIMP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbIMP.FormattingEnabled = True
        Me.cbIMP.Location = New System.Drawing.Point(270, 309)
        Me.cbIMP.MaxDropDownItems = 60
        Me.cbIMP.Name = "cbIMP"
        Me.cbIMP.Size = New System.Drawing.Size(340, 24)
        Me.cbIMP.TabIndex = 85
        Me.cbIMP.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_IMP;"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(100, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(164, 18)
        Me.Label5.TabIndex = 86
        Me.Label5.Text = "IMP Element:"
        '
        'cbCA
        '
        Me.cbCA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCA.FormattingEnabled = True
        Me.cbCA.Location = New System.Drawing.Point(270, 273)
        Me.cbCA.MaxDropDownItems = 60
        Me.cbCA.Name = "cbCA"
        Me.cbCA.Size = New System.Drawing.Size(340, 24)
        Me.cbCA.TabIndex = 83
        Me.cbCA.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_CA;"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(100, 276)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 18)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "Control Account:"
        '
        'cbSOW
        '
        Me.cbSOW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSOW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbSOW.FormattingEnabled = True
        Me.cbSOW.Location = New System.Drawing.Point(270, 237)
        Me.cbSOW.MaxDropDownItems = 60
        Me.cbSOW.Name = "cbSOW"
        Me.cbSOW.Size = New System.Drawing.Size(340, 24)
        Me.cbSOW.TabIndex = 81
        Me.cbSOW.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_SOW;"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(100, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 18)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "SOW Reference:"
        '
        'cbOBS
        '
        Me.cbOBS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbOBS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbOBS.FormattingEnabled = True
        Me.cbOBS.Location = New System.Drawing.Point(270, 201)
        Me.cbOBS.MaxDropDownItems = 60
        Me.cbOBS.Name = "cbOBS"
        Me.cbOBS.Size = New System.Drawing.Size(340, 24)
        Me.cbOBS.TabIndex = 79
        Me.cbOBS.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_OBS;"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(100, 204)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 18)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "OBS Assignment:"
        '
        'cbEVT
        '
        Me.cbEVT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbEVT.FormattingEnabled = True
        Me.cbEVT.Location = New System.Drawing.Point(270, 165)
        Me.cbEVT.MaxDropDownItems = 60
        Me.cbEVT.Name = "cbEVT"
        Me.cbEVT.Size = New System.Drawing.Size(340, 24)
        Me.cbEVT.TabIndex = 77
        Me.cbEVT.Tag = "SaveControlValue;Populate:Text,Number,Outline Code;Property:sField_EVT;"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(100, 168)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 18)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Earned Value Technique:"
        '
        'cbProfile
        '
        Me.cbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProfile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbProfile.FormattingEnabled = True
        Me.cbProfile.Location = New System.Drawing.Point(376, 40)
        Me.cbProfile.MaxDropDownItems = 60
        Me.cbProfile.Name = "cbProfile"
        Me.cbProfile.Size = New System.Drawing.Size(250, 24)
        Me.cbProfile.TabIndex = 57
        Me.cbProfile.Tag = ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(276, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 20)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "Profile Name:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmIPMDAR_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(902, 702)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.btnSaveSettings)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cbProfile)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(702, 568)
        Me.Name = "frmIPMDAR_Settings"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IPMDAR Settings"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.TabControl.ResumeLayout(False)
        Me.tabpgContractorInfo.ResumeLayout(False)
        Me.grpboxEVMS.ResumeLayout(False)
        Me.grpboxEVMS.PerformLayout()
        Me.grpboxPOC.ResumeLayout(False)
        Me.grpboxPOC.PerformLayout()
        Me.GroupBox.ResumeLayout(False)
        Me.GroupBox.PerformLayout()
        Me.grpboxDisclosure.ResumeLayout(False)
        Me.grpboxDisclosure.PerformLayout()
        Me.grpboxProgram.ResumeLayout(False)
        Me.grpboxProgram.PerformLayout()
        Me.grpboxContract.ResumeLayout(False)
        Me.grpboxContract.PerformLayout()
        Me.tabpgCustProjFlds.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel19.PerformLayout()
        Me.tabpgCustomField.ResumeLayout(False)
        Me.tlpCustomFields.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabpgFieldMapping.ResumeLayout(False)
        Me.tabpgFieldMapping.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
