Imports MSO.MSOConstants
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.MSProject
Imports MSP = Microsoft.Office.Interop.MSProject
Imports excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmIPMDAR_Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents grpboxEVMS As System.Windows.Forms.GroupBox
    Friend WithEvents txtProjField10_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField5_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField9_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField1_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField4_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField8_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField3_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField7_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField2_Value As System.Windows.Forms.TextBox
    Friend WithEvents txtProjField6_Value As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each mapping combo box has a matching _Desc check box, except for cbDrivingPath,
    ''' cbCriticalPath and cbProfile.
    ''' </summary>
    Friend WithEvents chkTaskField2_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField1_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField10_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField5_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField9_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField4_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField8_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField3_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField7_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskField6_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents chkComments_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkSub_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkWP_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkIMP_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkCA_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkSOW_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkOBS_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkEVT_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkWBS_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlanningLevel_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaskSubtype_Desc As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents txtContractor_IDCode As System.Windows.Forms.TextBox
    Friend WithEvents cbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbDrivingPath As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents cbCriticalPath As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label

#Region "Dimensions"
    Private Const sApp As String = "IPMDAR - Settings"
    ''' <summary>
    ''' The trailing space is part of the prefix, so it is 9 characters long. "Profile: Alpha" with
    ''' the prefix removed leaves "Alpha".
    ''' </summary>
    Private Const PROFTAG As String = "Profile: "

    ''' <summary>
    ''' Application exists in both imported interop namespaces, Excel and Project. The MSP alias
    ''' selects Project's version. A bare Application here would be ambiguous.
    ''' </summary>
    Dim objProject As MSP.Application
    ''' <summary>
    ''' Class-level Dim fields are Private. Each of these Booleans starts False until the code sets
    ''' it.
    ''' </summary>
    Dim bSettingsSaved As Boolean
    ''' <summary>
    ''' This array is Nothing until it is allocated with ReDim. UBound or For Each on it before then
    ''' throws.
    ''' </summary>
    Dim mySavedControls() As MySavedControl
    Private Structure MySavedControl 'A saved control, its name and the value it was loaded or saved with
        ''' <summary>
        ''' Held as Object so that .Checked and .Value bind late for check boxes and date pickers.
        ''' </summary>
        Dim Control As Object
        Dim Name As String
        Dim Value As String
    End Structure
    Dim bForceClose As Boolean
    ''' <summary>
    ''' This is Nothing until assigned. String comparisons treat Nothing as equal to an empty
    ''' string, but calling a method on it throws.
    ''' </summary>
    Dim sCurrentProfile As String
    Dim fontRegular As System.Drawing.Font
    Dim fontItalic As System.Drawing.Font
    Dim bFirstProfileIndexChange As Boolean
    Dim bIgnoreComboBoxIndexChange As Boolean

    ''' <summary>
    ''' Like mySavedControls, this stays Nothing until it is allocated. Its elements start as
    ''' Nothing even after allocation, until each one is assigned a control.
    ''' </summary>
    Dim cbToPopulate() As System.Windows.Forms.ComboBox

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' The drop-downs are gathered and filled before the current profile is loaded into them, and
    ''' the snapshot is taken last so the loaded profile is the baseline for CheckForChanges. The
    ''' placeholder fonts come from a field textbox, which the designer sets in italics.
    ''' </summary>
    Private Sub frmIPMDAR_Settings_Load(sender As Object, e As EventArgs) Handles Me.Load
20100:  Const PROCEDURE_NAME As String = "frmIPMDAR_Settings_Load"

        Try
20110:      If objProject Is Nothing Then objProject = AddinModule.CurrentInstance.HostApplication
20120:      fontItalic = txtTaskField1_Name.Font
20130:      fontRegular = New System.Drawing.Font(fontItalic, System.Drawing.FontStyle.Regular)
20140:      GatherDropdowns(Me)
20150:      PopulateDropDowns()
20160:      ClearControlValues(Me)
            ' Selecting the profile in cbProfile must not count as a user's profile change.
20170:      bFirstProfileIndexChange = True
20180:      LoadSettingsToControls(Me, , True)
20190:      bFirstProfileIndexChange = False
20200:      sCurrentProfile = cbProfile.Text
20210:      GetSavedControls(Me, True)
20220:
        Catch ex As Exception
20230:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
20240:      bForceClose = True
20250:      Me.Close()
20260:
        End Try

    End Sub

    ''' <summary>
    ''' bForceClose skips the unsaved-changes prompt after an error path has already reported a
    ''' failure.
    ''' </summary>
    Private Sub frmIPMDAR_Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
20270:  Const PROCEDURE_NAME As String = "frmIPMDAR_Settings_FormClosing"

        Try
20280:      If Not bForceClose Then
20290:          If CheckForChanges() Then
20300:              If MessageUser.GetYesNo(Me, "You have unsaved changes that will be lost upon exiting. Save your changes now?", sApp) = System.Windows.Forms.DialogResult.Yes Then
20310:                  SaveSettings()
20320:
                    End If
20330:
                End If
20340:
            End If
20350:
        Catch ex As Exception
20360:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
20370:
        End Try

    End Sub

    Private Sub btnSaveSettings_Click(sender As Object, e As EventArgs) Handles btnSaveSettings.Click
        'If settings are successfully saved, close the form
        If SaveSettings() Then Me.Close()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        SaveSettings()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        'Exit the form by calling the closing sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' The new profile exists only in the drop-down until it is saved; the duplicate check looks at
    ''' the registry. Selecting it runs cbProfile_SelectedIndexChanged, which offers to save the
    ''' profile being left and loads the new, empty one.
    ''' </summary>
    Private Sub CreateNewProfileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateNewProfileToolStripMenuItem.Click
20380:  Dim sProfile As String
20390:  Const PROCEDURE_NAME As String = "CreateNewProfileTsmi"

        Try
20400:      sProfile = InputBox("Enter desired name for the new profile.", sApp, "Profile" & cbProfile.Items.Count + 1)
20410:      If sProfile = "" Then
20420:          Exit Sub
            End If
20430:      If IPMDAR_Common.ProfExists(sProfile) Then
20440:          MessageUser.ShowInfo(Me, "Cannot have duplicate profile names", sApp)
20450:          Exit Sub
            End If
20460:      cbProfile.Items.Add(sProfile)
20470:      cbProfile.SelectedIndex = cbProfile.Items.Count - 1
20480:
        Catch ex As Exception
20490:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
20500:      bForceClose = True
20510:      Me.Close()
20520:
        End Try

    End Sub

    ''' <summary>
    ''' The current values are first saved under the old name, as frmOthSettings does, then under
    ''' the new name, and the old registry section is deleted only after the copy exists. The names
    ''' are compared without case because the registry ignores it.
    ''' </summary>
    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
20530:  Dim sNewProfile As String
20540:  Dim sOldProfile As String
20550:  Const PROCEDURE_NAME As String = "RenameTsmi"

        Try
20560:      If StrComp(cbProfile.Text, "Default Profile", CompareMethod.Text) = 0 Then
20570:          MessageUser.ShowInfo(Me, "Cannot rename the default profile", sApp)
20580:          Exit Sub
            End If
20590:      sOldProfile = cbProfile.Text
20600:      sNewProfile = InputBox("Enter the new name for the selected list.", sApp, sOldProfile)
20610:      If sNewProfile = "" Then
20620:          Exit Sub
            End If
20630:      If IPMDAR_Common.ProfExists(sNewProfile) Then
20640:          MessageUser.ShowInfo(Me, "Cannot have duplicate profile names", sApp)
20650:          Exit Sub
            End If
20660:      If SaveSettings() Then
20670:          SaveSettings(sNewProfile)
20680:          DeleteSetting("IPMDAR_Settings", PROFTAG & sOldProfile)
20690:          sCurrentProfile = sNewProfile
20700:          cbProfile.Items(cbProfile.SelectedIndex) = sNewProfile
20710:
            End If
20720:
        Catch ex As Exception
20730:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
20740:      bForceClose = True
20750:      Me.Close()
20760:
        End Try

    End Sub

    ''' <summary>
    ''' The snapshot is dropped before the entry is removed, so the switch to the default profile
    ''' does not offer to save the deleted one again.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
20770:  Const PROCEDURE_NAME As String = "DeleteTsmi"

        Try
20780:      If MessageUser.GetYesNo(Me, "Are you sure you want to delete this profile?", sApp) = System.Windows.Forms.DialogResult.Yes Then
20790:          If StrComp(cbProfile.Text, "Default Profile", CompareMethod.Text) <> 0 Then
20800:              DeleteSetting("IPMDAR_Settings", PROFTAG & cbProfile.Text)
20810:              mySavedControls = Nothing
20820:              cbProfile.Items.Remove(cbProfile.SelectedItem)
20830:              cbProfile.SelectedIndex = cbProfile.FindStringExact("Default Profile")
20840:
                Else
20850:              MessageUser.ShowInfo(Me, "Cannot delete the default profile.", sApp)
20860:
                End If
20870:
            End If
20880:
        Catch ex As Exception
20890:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
20900:      bForceClose = True
20910:      Me.Close()
20920:
        End Try

    End Sub

    ''' <summary>
    ''' Also fires when code selects a profile. While the form loads, and when no profile is
    ''' selected (an entry was just removed), nothing happens. Otherwise unsaved edits may be saved
    ''' under sCurrentProfile, which still names the profile being left, and the chosen profile is
    ''' always loaded.
    ''' </summary>
    Private Sub cbProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbProfile.SelectedIndexChanged
20930:  Const PROCEDURE_NAME As String = "cbProfile_SelectedIndexChanged"

        Try
20940:      If bFirstProfileIndexChange Or cbProfile.SelectedIndex = -1 Then
20950:          Exit Sub
            End If
20960:      If CheckForChanges() Then
20970:          If MessageUser.GetYesNo(Me, "You have unsaved changes in the current profile. Would you like to save now?", sApp) = System.Windows.Forms.DialogResult.Yes Then
20980:              SaveSettings(sCurrentProfile)
20990:
                End If
21000:
            End If
21010:      SaveSetting("IPMDAR_Settings", "LastUsedProf", "LastUsedProf", cbProfile.Text)
21020:      sCurrentProfile = cbProfile.Text
21030:      ClearControlValues(Me)
21040:      LoadSettingsToControls(Me, sCurrentProfile)
21050:      GetSavedControls(Me, True)
21060:
        Catch ex As Exception
21070:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
21080:      bForceClose = True
21090:      Me.Close()
21100:
        End Try

    End Sub

    ''' <summary>
    ''' A mapping's "use lookup description" box (cbEVT has chkEVT_Desc, cbTaskField1_Field has
    ''' chkTaskField1_Desc, in the same container) is enabled only for a field with a value list,
    ''' and is unchecked otherwise so that a disabled box never saves True.
    ''' </summary>
    Private Sub cbMapping_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCA.SelectedIndexChanged, cbEVT.SelectedIndexChanged, cbIMP.SelectedIndexChanged, cbOBS.SelectedIndexChanged, cbPlanningLevel.SelectedIndexChanged, cbSOW.SelectedIndexChanged, cbSub.SelectedIndexChanged, cbTaskField1_Field.SelectedIndexChanged, cbTaskField2_Field.SelectedIndexChanged, cbTaskField3_Field.SelectedIndexChanged, cbTaskField4_Field.SelectedIndexChanged, cbTaskField5_Field.SelectedIndexChanged, cbTaskField6_Field.SelectedIndexChanged, cbTaskField7_Field.SelectedIndexChanged, cbTaskField8_Field.SelectedIndexChanged, cbTaskField9_Field.SelectedIndexChanged, cbTaskField10_Field.SelectedIndexChanged, cbTaskSubtype.SelectedIndexChanged, cbWBS.SelectedIndexChanged, cbWP.SelectedIndexChanged
21110:  Dim cb As ComboBox = CType(sender, ComboBox)
21120:  Dim chk As CheckBox
21130:  Dim sField As String
21140:  Const PROCEDURE_NAME As String = "cbMapping_SelectedIndexChanged"

        Try
21150:      If bIgnoreComboBoxIndexChange Then
21160:          Exit Sub
            End If
21170:      chk = CType(cb.Parent.Controls(Replace(Split(cb.Name, "_")(0), "cb", "chk") & "_Desc"), CheckBox)
21180:      sField = cb.Text
21190:      If InStr(sField, " (") Then
21200:          sField = Strings.Left(sField, InStr(sField, " (") - 1)
            End If
21210:      chk.Enabled = IPMDAR_Common.ProjectFieldExists(objProject, sField) AndAlso IsLookupField(objProject, objProject.FieldNameToFieldConstant(sField))
21220:      If Not chk.Enabled Then
21230:          chk.Checked = False
            End If
21240:
        Catch ex As Exception
21250:      MessageUser.ShowRuntimeError(Me, sApp, PROCEDURE_NAME, Erl, Err.Number, Err.Description)
21260:      bForceClose = True
21270:      Me.Close()
21280:
        End Try

    End Sub

    Private Sub cbContractor_IDType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbContractor_IDType.SelectedIndexChanged
        'An ID code is entered only for an ID type other than "None"
        txtContractor_IDCode.Enabled = (cbContractor_IDType.Text <> "None") And (cbContractor_IDType.Text <> "")
    End Sub

    Private Sub chkEVMS_CheckStateChanged(sender As Object, e As EventArgs) Handles chkEVMS.CheckStateChanged
        'The acceptance date applies only when EVMS is accepted
        datetimeEVMS.Enabled = chkEVMS.Checked
    End Sub
#End Region

#Region "Helper Functions"
    ''' <summary>
    ''' Returns the field name with the custom name in brackets when one is set, for example "Text1
    ''' (EVT)", or the plain field name. A name Project cannot resolve gives "ERROR".
    ''' </summary>
    Private Function GetFieldDisplayText(ByVal sField As String) As String
21290:  Dim sTemp As String

        Try
21300:      sTemp = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))
21310:      If sTemp <> "" Then
21320:          GetFieldDisplayText = sField & " (" & sTemp & ")"
21330:      Else
21340:          GetFieldDisplayText = sField
21350:      End If

21360:  Catch ex As NullReferenceException
21370:      GetFieldDisplayText = "ERROR"
21380:  Catch ex As System.Runtime.InteropServices.COMException
21390:      GetFieldDisplayText = "ERROR"
21400:  Catch ex As Exception
21410:      MessageUser.ShowRuntimeError(Me, sApp, "GetFieldDisplayText", Erl, Err.Number, Err.Description)
21420:      bForceClose = True
21430:      Me.Close()
21440:  End Try

    End Function

    ''' <summary>
    ''' True for the placeholder texts the field textboxes show while empty.
    ''' </summary>
    Private Function IsDefaultTxtBoxValue(ByVal sText As String) As Boolean
        Select Case sText
            Case IPMDAR_Common.STARTTEXT_TASK_NAME, IPMDAR_Common.STARTTEXT_TASK_COMMENTS,
                 IPMDAR_Common.STARTTEXT_PROJ_NAME, IPMDAR_Common.STARTTEXT_PROJ_COMMENTS, IPMDAR_Common.STARTTEXT_PROJ_VALUE
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The field types listed after "Populate:" in a control's Tag, for example
    ''' "SaveControlValue;Populate:Text,Flag;Property:sField_WBS;" gives {"Text", "Flag"}. Nothing
    ''' when the Tag has no such part.
    ''' </summary>
    Private Function GetPopTypesFromTag(ByVal sTag As String) As String()
        For Each sPart As String In Split(sTag, ";")
            If InStr(sPart, "Populate:") = 1 Then
                Return Split(Mid(sPart, Len("Populate:") + 1), ",")
            End If
        Next
        Return Nothing
    End Function
#End Region

End Class
