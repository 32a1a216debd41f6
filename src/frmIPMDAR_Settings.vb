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

End Class
