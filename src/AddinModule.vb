Imports System.Windows.Forms
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileSystem
Imports System.Text
Imports System.IO
Imports AddinExpress.MSO
Imports AddinExpress.ADXOfficeHostItems
Imports System.Windows.Forms.Control


''' <summary>
''' Changing this Guid or ProgId gives the add-in a new COM identity, so an existing registration
''' would no longer match it.
''' </summary>
<Guid("25D4459A-362E-4BB6-A145-7D56CB8E7C88"), ProgId("BRIDEVIK.AddinModule")> _
Public Class AddinModule
    Inherits ADXAddinModule
    ''' <summary>
    ''' These flags decide whether a click creates a new modeless form or activates the one already
    ''' held in the matching field below. This class only reads them.
    ''' </summary>
    Public bUIDOpen As Boolean = False
    ''' <summary>
    ''' One flag covers the split button and all four of its menu items, so while it is True any of
    ''' them only activates the existing Inspect Schedule form, whatever configuration was picked.
    ''' </summary>
    Public bInspectSchedOpen As Boolean = False
    ''' <summary>
    ''' The Navigate Tasks handler checks this before choosing modal or modeless display, so an
    ''' already open navigator is activated whatever the profile option says.
    ''' </summary>
    Public bNavTaskOpen As Boolean = False
    Public bExportBCROpen As Boolean = False
    Public bIPMDAROpen As Boolean = False
    ''' <summary>
    ''' Each reference is set only when its handler creates a new form, and it is the instance
    ''' Activate is called on while the matching flag is True. This class does not reset them when a
    ''' form closes.
    ''' </summary>
    Private oNavForm As frmNavTasks
    Private oSchedForm As frmInspectSched
    Private oUIDForm As frmUID
    Private oBCRForm As frmBRIDEVIK_ExportBCR
    Private oIPMDARForm As frmIPMDAR
    ''' <summary>
    ''' Declared As Object, so every member access on the activation object is late bound and
    ''' resolved at run time.
    ''' </summary>
    Private objActv As Object
    ''' <summary>
    ''' Starts False, so the first gated command in a session triggers CheckActivation. Only that
    ''' method assigns it.
    ''' </summary>
    Private bActivated As Boolean = False
    ''' <summary>
    ''' Also used as the download target when the update check reports the legacy installer name.
    ''' </summary>
    Public HELPURL As String = "https://help.example/bridevikWiki/doku.php?id=msproject_addin"
    ''' <summary>
    ''' Registry application names for GetSetting. Settings stored under one name are not visible
    ''' under another.
    ''' </summary>
    Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"
    ''' <summary>
    ''' Section used with IPMSETTINGS_SAVE for values that apply across profiles, such as the update
    ''' reminder read in CheckActivation.
    ''' </summary>
    Private Const ALLPROFILE As String = "AllProfiles"
    ''' <summary>
    ''' Passed to the activation object as its application name.
    ''' </summary>
    Private Const UtilsAppName As String = "QuasaVia2020"
    Public HRES_ACTOBJ64 As Integer = &H80131500

#Region " Add-in Express automatic code "

    ' Required by Add-in Express - do not modify
    ' the methods within this region
    Friend WithEvents AdxRibbonTab As AddinExpress.MSO.ADXRibbonTab
    ''' <summary>
    ''' The command bar, its popups and the main menu items repeat the ribbon commands. The handlers
    ''' below are attached to the ribbon controls and the keyboard shortcut.
    ''' </summary>
    Friend WithEvents AdxCommandBar1 As AddinExpress.MSO.ADXCommandBar
    Friend WithEvents rbngrp_BRIDEVIK As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents rbngrp_OtherUtils As AddinExpress.MSO.ADXRibbonGroup
    ''' <summary>
    ''' Each utility is declared up to three times: as a ribbon button (rbnbtn_), a command bar
    ''' button (cmdbtn_) and a main menu item (btn_).
    ''' </summary>
    Friend WithEvents rbnbtn_BRIDEVIK_ImportBaselineEV As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbnbtn_BRIDEVIK_ExportCalendars As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbnbtn_BRIDEVIK_ImportStatus As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbnbtn_BRIDEVIK_ExportStatus As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbnbtn_OPD_SetReleaseMilestones As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbnbtn_OPD_FindUID As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents rbnbtn_OPD_InitializeProject As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents cmdbtn_BRIDEVIK_ImportStatus As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbtn_BRIDEVIK_ExportCalendars As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbtn_BRIDEVIK_ExportStatus As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbtn_BRIDEVIK_ImportBaselineEV As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents AdxCommandBarPopup5 As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents cmdbtn_OPD_SetReleaseMilestones As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbtn_OPD_FindUID As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbtn_OPD_InitializeSchedule As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents AdxCommandBarPopup6 As AddinExpress.MSO.ADXCommandBarPopup
    ''' <summary>
    ''' Raises WindowActivate, used to enable or disable commands by task count, and
    ''' ApplicationBeforeClose, used to close leftover forms.
    ''' </summary>
    Friend WithEvents adxProjectEvents As AddinExpress.MSO.ADXProjectAppEvents
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Configured with the text Ctrl+Shift+F for Project only. The module's HandleShortcuts is set
    ''' True in InitializeComponent, which Add-in Express needs before it raises the Action event.
    ''' </summary>
    Friend WithEvents AdxShortcut_Ctrl_Shift_F As AddinExpress.MSO.ADXKeyboardShortcut
    Friend WithEvents rbnbtn_BRIDEVIK_Settings As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents cmdbtn_BRIDEVIK_Settings As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents cmdbtn_OPD_InspSched As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents rbnbtn_Help As ADXRibbonButton
    Friend WithEvents cmdbtn_Help As ADXCommandBarButton
    Friend WithEvents AdxCommandBarPopup1 As ADXCommandBarPopup
    Friend WithEvents btn_Help As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_Settings As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_ImportStatus As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_ExportStatus As ADXCommandBarButton
    Friend WithEvents btn_OPD_InspSched As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_ImportBaselineEV As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_ExportCalendars As ADXCommandBarButton
    Friend WithEvents AdxCommandBarPopup3 As ADXCommandBarPopup
    Friend WithEvents btn_OPD_FindUID As ADXCommandBarButton
    Friend WithEvents btn_OPD_InitializeSchedule As ADXCommandBarButton
    Friend WithEvents btn_OPD_SetReleaseMilestones As ADXCommandBarButton
    Friend WithEvents AdxMainMenu As ADXMainMenu
    Friend WithEvents rbnbtn_OPD_NavTasks As ADXRibbonButton
    Friend WithEvents cmdbtn_OPD_NavTasks As ADXCommandBarButton
    Friend WithEvents btn_OPD_NavTasks As ADXCommandBarButton
    Friend WithEvents rbngrp_Info As ADXRibbonGroup
    Friend WithEvents rbnbtn_About As ADXRibbonButton
    Friend WithEvents rbnbtn_Update As ADXRibbonButton
    Friend WithEvents AdxCommandBarPopup2 As ADXCommandBarPopup
    Friend WithEvents btn_About As ADXCommandBarButton
    Friend WithEvents btn_Update As ADXCommandBarButton
    Friend WithEvents AdxCommandBarPopup7 As ADXCommandBarPopup
    Friend WithEvents cmdbtn_About As ADXCommandBarButton
    Friend WithEvents cmdbtn_Update As ADXCommandBarButton
    Friend WithEvents rbnbtn_BRIDEVIK_ExportBCR As ADXRibbonButton
    Friend WithEvents cmdbtn_BRIDEVIK_ExportBCR As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_ExportBCR As ADXCommandBarButton
    Friend WithEvents rbnbtn_BRIDEVIK_MLtoPNG As ADXRibbonButton
    Friend WithEvents cmdbtn_BRIDEVIK_MLtoPNG As ADXCommandBarButton
    Friend WithEvents btn_BRIDEVIK_MLtoPNG As ADXCommandBarButton
    Friend WithEvents rbnbtn_OPD_OthSettings As ADXRibbonButton
    Friend WithEvents cmdbtn_OPD_OthSettings As ADXCommandBarButton
    Friend WithEvents btn_OPD_OthSettings As ADXCommandBarButton
    ''' <summary>
    ''' A split button. Its main part and each of the four items in AdxRibbonMenu1 have separate
    ''' OnClick handlers, which differ only in the Configuration string given to frmInspectSched.
    ''' </summary>
    Friend WithEvents rbnbtn_OPD_InspSched As ADXRibbonSplitButton
    Friend WithEvents AdxRibbonMenu1 As ADXRibbonMenu
    Friend WithEvents rbnbtn_OPD_InspSched_BRIDEVIK As ADXRibbonButton
    Friend WithEvents rbnbtn_OPD_InspSched_DCMA As ADXRibbonButton
    Friend WithEvents rbnbtn_OPD_InspSched_DECM As ADXRibbonButton
    Friend WithEvents rbnbtn_OPD_InspSched_ALL As ADXRibbonButton
    Friend WithEvents rbnbtn_IPMDAR_Main As ADXRibbonButton
#End Region

#Region " Add-in Express automatic code "
    ''' <summary>
    ''' Passed to every component constructor in InitializeComponent, making it their owner.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.AdxRibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.rbngrp_BRIDEVIK = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rbnbtn_BRIDEVIK_Settings = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_BRIDEVIK_ImportStatus = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_BRIDEVIK_ExportStatus = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_BRIDEVIK_ExportBCR = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_BRIDEVIK_MLtoPNG = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_BRIDEVIK_ImportBaselineEV = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_BRIDEVIK_ExportCalendars = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_IPMDAR_Main = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbngrp_OtherUtils = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rbnbtn_OPD_OthSettings = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_InspSched = New AddinExpress.MSO.ADXRibbonSplitButton(Me.components)
        Me.AdxRibbonMenu1 = New AddinExpress.MSO.ADXRibbonMenu(Me.components)
        Me.rbnbtn_OPD_InspSched_BRIDEVIK = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_InspSched_DCMA = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_InspSched_DECM = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_InspSched_ALL = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_NavTasks = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_FindUID = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_SetReleaseMilestones = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_OPD_InitializeProject = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbngrp_Info = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.rbnbtn_Help = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_About = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.rbnbtn_Update = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.AdxCommandBar1 = New AddinExpress.MSO.ADXCommandBar(Me.components)
        Me.AdxCommandBarPopup6 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.cmdbtn_BRIDEVIK_Settings = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_BRIDEVIK_ImportStatus = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_BRIDEVIK_ExportStatus = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_BRIDEVIK_ExportBCR = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_BRIDEVIK_MLtoPNG = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_BRIDEVIK_ExportCalendars = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarPopup5 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.cmdbtn_OPD_OthSettings = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_OPD_InspSched = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_OPD_NavTasks = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_OPD_FindUID = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_OPD_SetReleaseMilestones = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_OPD_InitializeSchedule = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarPopup7 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.cmdbtn_Help = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_About = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.cmdbtn_Update = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.adxProjectEvents = New AddinExpress.MSO.ADXProjectAppEvents(Me.components)
        Me.AdxShortcut_Ctrl_Shift_F = New AddinExpress.MSO.ADXKeyboardShortcut(Me.components)
        Me.AdxCommandBarPopup1 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.btn_BRIDEVIK_Settings = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_BRIDEVIK_ImportStatus = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_BRIDEVIK_ExportStatus = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_BRIDEVIK_ExportBCR = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_BRIDEVIK_MLtoPNG = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_BRIDEVIK_ImportBaselineEV = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_BRIDEVIK_ExportCalendars = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarPopup3 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.btn_OPD_OthSettings = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_OPD_InspSched = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_OPD_NavTasks = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_OPD_FindUID = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_OPD_InitializeSchedule = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_OPD_SetReleaseMilestones = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarPopup2 = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.btn_Help = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_About = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.btn_Update = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxMainMenu = New AddinExpress.MSO.ADXMainMenu(Me.components)
        '
        'AdxRibbonTab
        '
        Me.AdxRibbonTab.Caption = "OBTEREL"
        Me.AdxRibbonTab.Controls.Add(Me.rbngrp_BRIDEVIK)
        Me.AdxRibbonTab.Controls.Add(Me.rbngrp_OtherUtils)
        Me.AdxRibbonTab.Controls.Add(Me.rbngrp_Info)
        Me.AdxRibbonTab.Id = "adxRibbonTab_9eefbd9c90a0499bb32d17946b19ccfd"
        Me.AdxRibbonTab.InsertAfterIdMso = "TabFormat"
        Me.AdxRibbonTab.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.AdxRibbonTab.Shared = True
        '
        'rbngrp_BRIDEVIK
        '
        Me.rbngrp_BRIDEVIK.Caption = "BRIDEVIK Utilities"
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_Settings)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_ImportStatus)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_ExportStatus)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_ExportBCR)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_IPMDAR_Main)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_ImportBaselineEV)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_MLtoPNG)
        Me.rbngrp_BRIDEVIK.Controls.Add(Me.rbnbtn_BRIDEVIK_ExportCalendars)
        Me.rbngrp_BRIDEVIK.Id = "adxRibbonGroup_78a5fc2498ea42bba392e80aa2d0a0a7"
        Me.rbngrp_BRIDEVIK.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbngrp_BRIDEVIK.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_BRIDEVIK_Settings
        '
        Me.rbnbtn_BRIDEVIK_Settings.Caption = "BRIDEVIK Settings"
        Me.rbnbtn_BRIDEVIK_Settings.Id = "adxRibbonButton_ba338e5b4a3049b0b502262b5adbf49b"
        Me.rbnbtn_BRIDEVIK_Settings.ImageMso = "PageMenu"
        Me.rbnbtn_BRIDEVIK_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_Settings.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_BRIDEVIK_Settings.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbnbtn_BRIDEVIK_ImportStatus
        '
        Me.rbnbtn_BRIDEVIK_ImportStatus.Caption = "Import Status"
        Me.rbnbtn_BRIDEVIK_ImportStatus.Id = "adxRibbonButton_2ac765fab78b452a9499dc5a3f7b8a2b"
        Me.rbnbtn_BRIDEVIK_ImportStatus.ImageMso = "CopyToPersonalTaskList"
        Me.rbnbtn_BRIDEVIK_ImportStatus.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_ImportStatus.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_BRIDEVIK_ImportStatus.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbnbtn_BRIDEVIK_ExportStatus
        '
        Me.rbnbtn_BRIDEVIK_ExportStatus.Caption = "Export Status"
        Me.rbnbtn_BRIDEVIK_ExportStatus.Id = "adxRibbonButton_a6298da4c5a6426d9e58665de48c7409"
        Me.rbnbtn_BRIDEVIK_ExportStatus.ImageMso = "ReturnToTaskList"
        Me.rbnbtn_BRIDEVIK_ExportStatus.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_ExportStatus.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_BRIDEVIK_ExportStatus.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbnbtn_BRIDEVIK_ExportBCR
        '
        Me.rbnbtn_BRIDEVIK_ExportBCR.Caption = "Export BCR"
        Me.rbnbtn_BRIDEVIK_ExportBCR.Id = "adxRibbonButton_46a33351f8554cbaad1904e3b8ad744e"
        Me.rbnbtn_BRIDEVIK_ExportBCR.ImageMso = "ReadingViewTrackChanges"
        Me.rbnbtn_BRIDEVIK_ExportBCR.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_ExportBCR.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_BRIDEVIK_ExportBCR.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbnbtn_BRIDEVIK_MLtoPNG
        '
        Me.rbnbtn_BRIDEVIK_MLtoPNG.Caption = "MilestonesPro to PNG"
        Me.rbnbtn_BRIDEVIK_MLtoPNG.Id = "adxRibbonButton_58d6377006b041d5aa577f0804fc7ad7"
        Me.rbnbtn_BRIDEVIK_MLtoPNG.ImageMso = "PictureSwapMenu"
        Me.rbnbtn_BRIDEVIK_MLtoPNG.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_MLtoPNG.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_BRIDEVIK_ImportBaselineEV
        '
        Me.rbnbtn_BRIDEVIK_ImportBaselineEV.Caption = "Import Baseline EV Data"
        Me.rbnbtn_BRIDEVIK_ImportBaselineEV.Id = "adxRibbonButton_0028addfa8d441f3ad195dd980925202"
        Me.rbnbtn_BRIDEVIK_ImportBaselineEV.ImageMso = "PivotTableGrandTotalsOnForRowsOnly"
        Me.rbnbtn_BRIDEVIK_ImportBaselineEV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_ImportBaselineEV.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_BRIDEVIK_ExportCalendars
        '
        Me.rbnbtn_BRIDEVIK_ExportCalendars.Caption = "Export Calendars"
        Me.rbnbtn_BRIDEVIK_ExportCalendars.Id = "adxRibbonButton_92316677c48244fda5355d54630735ba"
        Me.rbnbtn_BRIDEVIK_ExportCalendars.ImageMso = "CopyToPersonalCalendar"
        Me.rbnbtn_BRIDEVIK_ExportCalendars.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_BRIDEVIK_ExportCalendars.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_IPMDAR_Main
        '
        Me.rbnbtn_IPMDAR_Main.Caption = "Export IPMDAR"
        Me.rbnbtn_IPMDAR_Main.Id = "adxRibbonButton_1493dc344c3740f784edea2ed3f73359"
        Me.rbnbtn_IPMDAR_Main.ImageMso = "BuildingBlocksCreateTableOfAuthorities"
        Me.rbnbtn_IPMDAR_Main.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_IPMDAR_Main.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_IPMDAR_Main.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbngrp_OtherUtils
        '
        Me.rbngrp_OtherUtils.Caption = "Other Utilities"
        Me.rbngrp_OtherUtils.Controls.Add(Me.rbnbtn_OPD_OthSettings)
        Me.rbngrp_OtherUtils.Controls.Add(Me.rbnbtn_OPD_InspSched)
        Me.rbngrp_OtherUtils.Controls.Add(Me.rbnbtn_OPD_NavTasks)
        Me.rbngrp_OtherUtils.Controls.Add(Me.rbnbtn_OPD_FindUID)
        Me.rbngrp_OtherUtils.Controls.Add(Me.rbnbtn_OPD_SetReleaseMilestones)
        Me.rbngrp_OtherUtils.Controls.Add(Me.rbnbtn_OPD_InitializeProject)
        Me.rbngrp_OtherUtils.Id = "adxRibbonGroup_dd37fcb1b6404877b9ee4415f4a970a0"
        Me.rbngrp_OtherUtils.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbngrp_OtherUtils.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_OthSettings
        '
        Me.rbnbtn_OPD_OthSettings.Caption = "Other Utility Settings"
        Me.rbnbtn_OPD_OthSettings.Id = "adxRibbonButton_a94ddf7b81004156b6bb2f4715fa1a83"
        Me.rbnbtn_OPD_OthSettings.ImageMso = "DefinePrintStyles"
        Me.rbnbtn_OPD_OthSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_OthSettings.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_OPD_OthSettings.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbnbtn_OPD_InspSched
        '
        Me.rbnbtn_OPD_InspSched.Caption = "Inspect Schedule"
        Me.rbnbtn_OPD_InspSched.Controls.Add(Me.AdxRibbonMenu1)
        Me.rbnbtn_OPD_InspSched.Id = "adxRibbonSplitButton_83bc52443437429ab475f6622c24833c"
        Me.rbnbtn_OPD_InspSched.ImageMso = "FileWorkflowTasks"
        Me.rbnbtn_OPD_InspSched.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_InspSched.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_OPD_InspSched.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'AdxRibbonMenu1
        '
        Me.AdxRibbonMenu1.Caption = "Inspect Schedule Options"
        Me.AdxRibbonMenu1.Controls.Add(Me.rbnbtn_OPD_InspSched_BRIDEVIK)
        Me.AdxRibbonMenu1.Controls.Add(Me.rbnbtn_OPD_InspSched_DCMA)
        Me.AdxRibbonMenu1.Controls.Add(Me.rbnbtn_OPD_InspSched_DECM)
        Me.AdxRibbonMenu1.Controls.Add(Me.rbnbtn_OPD_InspSched_ALL)
        Me.AdxRibbonMenu1.Id = "adxRibbonMenu_6c5dd7536cc44e38a37176f860acd0ec"
        Me.AdxRibbonMenu1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonMenu1.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_InspSched_BRIDEVIK
        '
        Me.rbnbtn_OPD_InspSched_BRIDEVIK.Caption = "BRIDEVIK"
        Me.rbnbtn_OPD_InspSched_BRIDEVIK.Id = "adxRibbonButton_ca01dc77a3ee45ed9199734a8e485b5e"
        Me.rbnbtn_OPD_InspSched_BRIDEVIK.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_InspSched_BRIDEVIK.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_InspSched_DCMA
        '
        Me.rbnbtn_OPD_InspSched_DCMA.Caption = "DCMA 14-Point"
        Me.rbnbtn_OPD_InspSched_DCMA.Id = "adxRibbonButton_a55bb61f7f0c4ad38f36ac3584a1567b"
        Me.rbnbtn_OPD_InspSched_DCMA.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_InspSched_DCMA.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_InspSched_DECM
        '
        Me.rbnbtn_OPD_InspSched_DECM.Caption = "DECM"
        Me.rbnbtn_OPD_InspSched_DECM.Id = "adxRibbonButton_8448b1f9c4c54a108e47a163ee720431"
        Me.rbnbtn_OPD_InspSched_DECM.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_InspSched_DECM.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_InspSched_ALL
        '
        Me.rbnbtn_OPD_InspSched_ALL.Caption = "ALL"
        Me.rbnbtn_OPD_InspSched_ALL.Id = "adxRibbonButton_85d76445d29345bba783ed94d32f51dc"
        Me.rbnbtn_OPD_InspSched_ALL.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_InspSched_ALL.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_NavTasks
        '
        Me.rbnbtn_OPD_NavTasks.Caption = "Navigate Tasks"
        Me.rbnbtn_OPD_NavTasks.Id = "adxRibbonButton_e3c863cd142f42a5bba4d053ec9e8b78"
        Me.rbnbtn_OPD_NavTasks.ImageMso = "ProjectManageDependenciesOnDeliverables"
        Me.rbnbtn_OPD_NavTasks.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_NavTasks.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_OPD_NavTasks.Size = AddinExpress.MSO.ADXRibbonXControlSize.ADXRibbonXControlSizeLarge
        '
        'rbnbtn_OPD_FindUID
        '
        Me.rbnbtn_OPD_FindUID.Caption = "Find UID"
        Me.rbnbtn_OPD_FindUID.Id = "adxRibbonButton_7ee1776555ca410e9c98330798e029de"
        Me.rbnbtn_OPD_FindUID.ImageMso = "FindDialog"
        Me.rbnbtn_OPD_FindUID.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_FindUID.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_SetReleaseMilestones
        '
        Me.rbnbtn_OPD_SetReleaseMilestones.Caption = "Set/Release Milestones"
        Me.rbnbtn_OPD_SetReleaseMilestones.Id = "adxRibbonButton_3aa49eca2198473f818666d42fde2957"
        Me.rbnbtn_OPD_SetReleaseMilestones.ImageMso = "OrganizationChartLayoutLeftHanging"
        Me.rbnbtn_OPD_SetReleaseMilestones.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_SetReleaseMilestones.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_OPD_InitializeProject
        '
        Me.rbnbtn_OPD_InitializeProject.Caption = "Initialize Project"
        Me.rbnbtn_OPD_InitializeProject.Id = "adxRibbonButton_dc8369258e464bda80d2bde8b612c911"
        Me.rbnbtn_OPD_InitializeProject.ImageMso = "PivotExpandField"
        Me.rbnbtn_OPD_InitializeProject.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_OPD_InitializeProject.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbngrp_Info
        '
        Me.rbngrp_Info.Caption = "Utilities Info"
        Me.rbngrp_Info.Controls.Add(Me.rbnbtn_Help)
        Me.rbngrp_Info.Controls.Add(Me.rbnbtn_About)
        Me.rbngrp_Info.Controls.Add(Me.rbnbtn_Update)
        Me.rbngrp_Info.Id = "adxRibbonGroup_3cfe9c3d6c6c485594f6d77d9c21e0d8"
        Me.rbngrp_Info.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbngrp_Info.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_Help
        '
        Me.rbnbtn_Help.Caption = "Help"
        Me.rbnbtn_Help.Id = "adxRibbonButton_bcd5a308bcff4e199d75b035add7ac1e"
        Me.rbnbtn_Help.ImageMso = "Help"
        Me.rbnbtn_Help.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_Help.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        Me.rbnbtn_Help.ScreenTip = "Launches the BRIDEVIK Wiki in your default browser."
        '
        'rbnbtn_About
        '
        Me.rbnbtn_About.Caption = "About"
        Me.rbnbtn_About.Id = "adxRibbonButton_665fc5f9844041c28eef63540b39ecb4"
        Me.rbnbtn_About.ImageMso = "Info"
        Me.rbnbtn_About.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_About.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'rbnbtn_Update
        '
        Me.rbnbtn_Update.Caption = "Check for Update"
        Me.rbnbtn_Update.Id = "adxRibbonButton_9f2cc855299a4f37a98005e2b5e81b95"
        Me.rbnbtn_Update.ImageMso = "ProductUpdates"
        Me.rbnbtn_Update.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.rbnbtn_Update.Ribbons = CType(((AddinExpress.MSO.ADXRibbons.ADXRibbon_Project)), AddinExpress.MSO.ADXRibbons)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "About.ico")
        Me.ImageList1.Images.SetKeyName(1, "ExportCalendars.ico")
        Me.ImageList1.Images.SetKeyName(2, "ExportStatus.ico")
        Me.ImageList1.Images.SetKeyName(3, "ImportStatus.ico")
        Me.ImageList1.Images.SetKeyName(4, "DownloadUpdate.ico")
        Me.ImageList1.Images.SetKeyName(5, "Help.ico")
        Me.ImageList1.Images.SetKeyName(6, "NavigateTasks.ico")
        Me.ImageList1.Images.SetKeyName(7, "FindUID.ico")
        Me.ImageList1.Images.SetKeyName(8, "InspectSchedule.ico")
        Me.ImageList1.Images.SetKeyName(9, "SetRelMS.ico")
        Me.ImageList1.Images.SetKeyName(10, "Settings.ico")
        Me.ImageList1.Images.SetKeyName(11, "NewTask.ico")
        Me.ImageList1.Images.SetKeyName(12, "IniProj.ico")
        Me.ImageList1.Images.SetKeyName(13, "ImportBSLEV.ico")
        Me.ImageList1.Images.SetKeyName(14, "ExportBCR.ico")
        Me.ImageList1.Images.SetKeyName(15, "MilestonesProtoPNG.ico")
        Me.ImageList1.Images.SetKeyName(16, "DefinePrintStyles.ico")
        '
        'AdxCommandBar1
        '
        Me.AdxCommandBar1.CommandBarName = "OBTEREL BRIDEVIK"
        Me.AdxCommandBar1.CommandBarTag = "85e07188-42b1-440a-a6ee-cc9770be240f"
        Me.AdxCommandBar1.Controls.Add(Me.AdxCommandBarPopup6)
        Me.AdxCommandBar1.Controls.Add(Me.AdxCommandBarPopup5)
        Me.AdxCommandBar1.Controls.Add(Me.AdxCommandBarPopup7)
        Me.AdxCommandBar1.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaProject
        Me.AdxCommandBar1.UpdateCounter = 28
        '
        'AdxCommandBarPopup6
        '
        Me.AdxCommandBarPopup6.BeginGroup = True
        Me.AdxCommandBarPopup6.Caption = "BRIDEVIK"
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_Settings)
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_ImportStatus)
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_ExportStatus)
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_ExportBCR)
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_MLtoPNG)
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_ImportBaselineEV)
        Me.AdxCommandBarPopup6.Controls.Add(Me.cmdbtn_BRIDEVIK_ExportCalendars)
        Me.AdxCommandBarPopup6.ControlTag = "9e4085fe-e2d6-4a27-9613-45851dee54a6"
        Me.AdxCommandBarPopup6.UpdateCounter = 2
        '
        'cmdbtn_BRIDEVIK_Settings
        '
        Me.cmdbtn_BRIDEVIK_Settings.Caption = "Settings"
        Me.cmdbtn_BRIDEVIK_Settings.ControlTag = "02b1bb3a-3cb8-4b0a-8b49-5b71e0a1c9d0"
        Me.cmdbtn_BRIDEVIK_Settings.Image = 10
        Me.cmdbtn_BRIDEVIK_Settings.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_BRIDEVIK_Settings.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_BRIDEVIK_Settings.UpdateCounter = 6
        '
        'cmdbtn_BRIDEVIK_ImportStatus
        '
        Me.cmdbtn_BRIDEVIK_ImportStatus.Caption = "Import Status"
        Me.cmdbtn_BRIDEVIK_ImportStatus.ControlTag = "9d36ea1d-19fc-4838-a0be-4bba2f859b3c"
        Me.cmdbtn_BRIDEVIK_ImportStatus.Image = 3
        Me.cmdbtn_BRIDEVIK_ImportStatus.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_ImportStatus.ImageTransparentColor = System.Drawing.Color.White
        Me.cmdbtn_BRIDEVIK_ImportStatus.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_BRIDEVIK_ImportStatus.UpdateCounter = 25
        '
        'cmdbtn_BRIDEVIK_ExportStatus
        '
        Me.cmdbtn_BRIDEVIK_ExportStatus.Caption = "Export Status"
        Me.cmdbtn_BRIDEVIK_ExportStatus.ControlTag = "7e919335-99ad-4561-b25e-011f4d55ff58"
        Me.cmdbtn_BRIDEVIK_ExportStatus.Image = 2
        Me.cmdbtn_BRIDEVIK_ExportStatus.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_ExportStatus.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_BRIDEVIK_ExportStatus.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_BRIDEVIK_ExportStatus.UpdateCounter = 11
        '
        'cmdbtn_BRIDEVIK_ExportBCR
        '
        Me.cmdbtn_BRIDEVIK_ExportBCR.Caption = "Export BCR"
        Me.cmdbtn_BRIDEVIK_ExportBCR.ControlTag = "8c6cf500-94e1-48eb-a7e0-8edb1fe05dac"
        Me.cmdbtn_BRIDEVIK_ExportBCR.Image = 14
        Me.cmdbtn_BRIDEVIK_ExportBCR.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_ExportBCR.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_BRIDEVIK_ExportBCR.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_BRIDEVIK_ExportBCR.UpdateCounter = 6
        '
        'cmdbtn_BRIDEVIK_MLtoPNG
        '
        Me.cmdbtn_BRIDEVIK_MLtoPNG.Caption = "MilestonesPro to PNG"
        Me.cmdbtn_BRIDEVIK_MLtoPNG.ControlTag = "eb3f46d9-d639-4b48-879e-a88630509688"
        Me.cmdbtn_BRIDEVIK_MLtoPNG.Image = 15
        Me.cmdbtn_BRIDEVIK_MLtoPNG.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_MLtoPNG.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_BRIDEVIK_MLtoPNG.UpdateCounter = 5
        '
        'cmdbtn_BRIDEVIK_ImportBaselineEV
        '
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.Caption = "Import Baseline EV Data"
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.ControlTag = "f39b8398-a78b-495a-81e8-f5dc0417743f"
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.Image = 13
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_BRIDEVIK_ImportBaselineEV.UpdateCounter = 16
        '
        'cmdbtn_BRIDEVIK_ExportCalendars
        '
        Me.cmdbtn_BRIDEVIK_ExportCalendars.Caption = "Export Calendars"
        Me.cmdbtn_BRIDEVIK_ExportCalendars.ControlTag = "f2586e4f-8263-41b3-accd-fbdce6aa0d20"
        Me.cmdbtn_BRIDEVIK_ExportCalendars.Image = 1
        Me.cmdbtn_BRIDEVIK_ExportCalendars.ImageList = Me.ImageList1
        Me.cmdbtn_BRIDEVIK_ExportCalendars.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_BRIDEVIK_ExportCalendars.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_BRIDEVIK_ExportCalendars.UpdateCounter = 14
        '
        'AdxCommandBarPopup5
        '
        Me.AdxCommandBarPopup5.BeginGroup = True
        Me.AdxCommandBarPopup5.Caption = "Other Utilities"
        Me.AdxCommandBarPopup5.Controls.Add(Me.cmdbtn_OPD_OthSettings)
        Me.AdxCommandBarPopup5.Controls.Add(Me.cmdbtn_OPD_InspSched)
        Me.AdxCommandBarPopup5.Controls.Add(Me.cmdbtn_OPD_NavTasks)
        Me.AdxCommandBarPopup5.Controls.Add(Me.cmdbtn_OPD_FindUID)
        Me.AdxCommandBarPopup5.Controls.Add(Me.cmdbtn_OPD_SetReleaseMilestones)
        Me.AdxCommandBarPopup5.Controls.Add(Me.cmdbtn_OPD_InitializeSchedule)
        Me.AdxCommandBarPopup5.ControlTag = "315138b0-68f4-46f0-a885-a4fe7ec0047d"
        Me.AdxCommandBarPopup5.UpdateCounter = 4
        '
        'cmdbtn_OPD_OthSettings
        '
        Me.cmdbtn_OPD_OthSettings.Caption = "Other Utility Settings"
        Me.cmdbtn_OPD_OthSettings.ControlTag = "dc4f0caf-36b7-46c5-8a08-05a7f7f154f9"
        Me.cmdbtn_OPD_OthSettings.Image = 16
        Me.cmdbtn_OPD_OthSettings.ImageList = Me.ImageList1
        Me.cmdbtn_OPD_OthSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_OPD_OthSettings.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_OPD_OthSettings.UpdateCounter = 5
        '
        'cmdbtn_OPD_InspSched
        '
        Me.cmdbtn_OPD_InspSched.Caption = "Inspect Schedule"
        Me.cmdbtn_OPD_InspSched.ControlTag = "54650318-638c-4c28-95cf-53a3299a72e9"
        Me.cmdbtn_OPD_InspSched.Image = 8
        Me.cmdbtn_OPD_InspSched.ImageList = Me.ImageList1
        Me.cmdbtn_OPD_InspSched.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_OPD_InspSched.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_OPD_InspSched.UpdateCounter = 14
        '
        'cmdbtn_OPD_NavTasks
        '
        Me.cmdbtn_OPD_NavTasks.Caption = "Navigate Tasks"
        Me.cmdbtn_OPD_NavTasks.ControlTag = "8a2f3f44-755a-430b-9655-484e6ff7f9be"
        Me.cmdbtn_OPD_NavTasks.Image = 6
        Me.cmdbtn_OPD_NavTasks.ImageList = Me.ImageList1
        Me.cmdbtn_OPD_NavTasks.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_OPD_NavTasks.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_OPD_NavTasks.UpdateCounter = 7
        '
        'cmdbtn_OPD_FindUID
        '
        Me.cmdbtn_OPD_FindUID.Caption = "Find UID"
        Me.cmdbtn_OPD_FindUID.ControlTag = "c03173da-68b6-4774-b4b3-37b5bc9ecfc9"
        Me.cmdbtn_OPD_FindUID.Image = 7
        Me.cmdbtn_OPD_FindUID.ImageList = Me.ImageList1
        Me.cmdbtn_OPD_FindUID.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_OPD_FindUID.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_OPD_FindUID.UpdateCounter = 6
        '
        'cmdbtn_OPD_SetReleaseMilestones
        '
        Me.cmdbtn_OPD_SetReleaseMilestones.Caption = "Set/Release Milestones"
        Me.cmdbtn_OPD_SetReleaseMilestones.ControlTag = "6f21ec7c-5cb5-4b6a-ba90-16c25d9a3fe0"
        Me.cmdbtn_OPD_SetReleaseMilestones.Image = 9
        Me.cmdbtn_OPD_SetReleaseMilestones.ImageList = Me.ImageList1
        Me.cmdbtn_OPD_SetReleaseMilestones.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_OPD_SetReleaseMilestones.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_OPD_SetReleaseMilestones.UpdateCounter = 7
        '
        'cmdbtn_OPD_InitializeSchedule
        '
        Me.cmdbtn_OPD_InitializeSchedule.Caption = "Initialize Schedule"
        Me.cmdbtn_OPD_InitializeSchedule.ControlTag = "a2f24676-8246-4e8b-ac3f-c82a03fee1e0"
        Me.cmdbtn_OPD_InitializeSchedule.Image = 12
        Me.cmdbtn_OPD_InitializeSchedule.ImageList = Me.ImageList1
        Me.cmdbtn_OPD_InitializeSchedule.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_OPD_InitializeSchedule.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_OPD_InitializeSchedule.UpdateCounter = 6
        '
        'AdxCommandBarPopup7
        '
        Me.AdxCommandBarPopup7.Caption = "Info"
        Me.AdxCommandBarPopup7.Controls.Add(Me.cmdbtn_Help)
        Me.AdxCommandBarPopup7.Controls.Add(Me.cmdbtn_About)
        Me.AdxCommandBarPopup7.Controls.Add(Me.cmdbtn_Update)
        Me.AdxCommandBarPopup7.ControlTag = "58b33366-ad4a-4a5d-980d-9945852833ef"
        Me.AdxCommandBarPopup7.UpdateCounter = 1
        '
        'cmdbtn_Help
        '
        Me.cmdbtn_Help.Caption = "Help"
        Me.cmdbtn_Help.ControlTag = "86e30f38-2c20-4be4-ba94-d57cc18bdfff"
        Me.cmdbtn_Help.Image = 5
        Me.cmdbtn_Help.ImageList = Me.ImageList1
        Me.cmdbtn_Help.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_Help.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_Help.TooltipText = "Launches the BRIDEVIK Wiki in your default browser."
        Me.cmdbtn_Help.UpdateCounter = 26
        '
        'cmdbtn_About
        '
        Me.cmdbtn_About.Caption = "About"
        Me.cmdbtn_About.ControlTag = "6f97e9ae-3c1f-42fd-8665-0f7dd79d99aa"
        Me.cmdbtn_About.Image = 0
        Me.cmdbtn_About.ImageList = Me.ImageList1
        Me.cmdbtn_About.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_About.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_About.UpdateCounter = 5
        '
        'cmdbtn_Update
        '
        Me.cmdbtn_Update.Caption = "Check for Update"
        Me.cmdbtn_Update.ControlTag = "38326d30-ffe3-413a-a095-dd1548d91650"
        Me.cmdbtn_Update.Image = 4
        Me.cmdbtn_Update.ImageList = Me.ImageList1
        Me.cmdbtn_Update.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.cmdbtn_Update.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.cmdbtn_Update.UpdateCounter = 6
        '
        'AdxShortcut_Ctrl_Shift_F
        '
        Me.AdxShortcut_Ctrl_Shift_F.ShortcutText = "Ctrl+Shift+F"
        Me.AdxShortcut_Ctrl_Shift_F.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaProject
        '
        'AdxCommandBarPopup1
        '
        Me.AdxCommandBarPopup1.BeforeID = 30010
        Me.AdxCommandBarPopup1.Caption = "&BRIDEVIK"
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_Settings)
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_ImportStatus)
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_ExportStatus)
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_ExportBCR)
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_MLtoPNG)
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_ImportBaselineEV)
        Me.AdxCommandBarPopup1.Controls.Add(Me.btn_BRIDEVIK_ExportCalendars)
        Me.AdxCommandBarPopup1.Controls.Add(Me.AdxCommandBarPopup3)
        Me.AdxCommandBarPopup1.Controls.Add(Me.AdxCommandBarPopup2)
        Me.AdxCommandBarPopup1.ControlTag = "64a6c571-59c7-452b-9f11-e300fa041fbd"
        Me.AdxCommandBarPopup1.Temporary = True
        Me.AdxCommandBarPopup1.UpdateCounter = 7
        '
        'btn_BRIDEVIK_Settings
        '
        Me.btn_BRIDEVIK_Settings.Caption = "Settings"
        Me.btn_BRIDEVIK_Settings.ControlTag = "eb6502a7-747c-4975-83e4-64041bc9c254"
        Me.btn_BRIDEVIK_Settings.Image = 10
        Me.btn_BRIDEVIK_Settings.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_Settings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_Settings.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_BRIDEVIK_Settings.Temporary = True
        Me.btn_BRIDEVIK_Settings.UpdateCounter = 14
        '
        'btn_BRIDEVIK_ImportStatus
        '
        Me.btn_BRIDEVIK_ImportStatus.Caption = "Import Status"
        Me.btn_BRIDEVIK_ImportStatus.ControlTag = "957c0f10-6cc9-4b8a-9808-ba02fa6356ee"
        Me.btn_BRIDEVIK_ImportStatus.Image = 3
        Me.btn_BRIDEVIK_ImportStatus.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_ImportStatus.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_ImportStatus.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_BRIDEVIK_ImportStatus.Temporary = True
        Me.btn_BRIDEVIK_ImportStatus.UpdateCounter = 19
        '
        'btn_BRIDEVIK_ExportStatus
        '
        Me.btn_BRIDEVIK_ExportStatus.Caption = "Export Status"
        Me.btn_BRIDEVIK_ExportStatus.ControlTag = "4ad8bdbc-315d-4989-a3d3-440a4c6ca056"
        Me.btn_BRIDEVIK_ExportStatus.Image = 2
        Me.btn_BRIDEVIK_ExportStatus.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_ExportStatus.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_ExportStatus.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_BRIDEVIK_ExportStatus.Temporary = True
        Me.btn_BRIDEVIK_ExportStatus.UpdateCounter = 12
        '
        'btn_BRIDEVIK_ExportBCR
        '
        Me.btn_BRIDEVIK_ExportBCR.Caption = "Export BCR"
        Me.btn_BRIDEVIK_ExportBCR.ControlTag = "7249273f-0e9d-4bf9-8fed-cc2bacdf982d"
        Me.btn_BRIDEVIK_ExportBCR.Image = 14
        Me.btn_BRIDEVIK_ExportBCR.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_ExportBCR.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_ExportBCR.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_BRIDEVIK_ExportBCR.Temporary = True
        Me.btn_BRIDEVIK_ExportBCR.UpdateCounter = 5
        '
        'btn_BRIDEVIK_MLtoPNG
        '
        Me.btn_BRIDEVIK_MLtoPNG.Caption = "MilestonesPro to PNG"
        Me.btn_BRIDEVIK_MLtoPNG.ControlTag = "c046d9d2-bdb4-4ec1-8cac-1c3673aa9121"
        Me.btn_BRIDEVIK_MLtoPNG.Image = 15
        Me.btn_BRIDEVIK_MLtoPNG.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_MLtoPNG.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_MLtoPNG.Temporary = True
        Me.btn_BRIDEVIK_MLtoPNG.UpdateCounter = 4
        '
        'btn_BRIDEVIK_ImportBaselineEV
        '
        Me.btn_BRIDEVIK_ImportBaselineEV.Caption = "Import Baseline EV Data"
        Me.btn_BRIDEVIK_ImportBaselineEV.ControlTag = "2c9901b6-c351-46bb-9d5c-d4a51f76d3a0"
        Me.btn_BRIDEVIK_ImportBaselineEV.Image = 13
        Me.btn_BRIDEVIK_ImportBaselineEV.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_ImportBaselineEV.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_ImportBaselineEV.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_BRIDEVIK_ImportBaselineEV.Temporary = True
        Me.btn_BRIDEVIK_ImportBaselineEV.UpdateCounter = 14
        '
        'btn_BRIDEVIK_ExportCalendars
        '
        Me.btn_BRIDEVIK_ExportCalendars.Caption = "Export Calendars"
        Me.btn_BRIDEVIK_ExportCalendars.ControlTag = "b3e30c57-29b8-47bf-8340-5417daa312ec"
        Me.btn_BRIDEVIK_ExportCalendars.Image = 1
        Me.btn_BRIDEVIK_ExportCalendars.ImageList = Me.ImageList1
        Me.btn_BRIDEVIK_ExportCalendars.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_BRIDEVIK_ExportCalendars.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_BRIDEVIK_ExportCalendars.Temporary = True
        Me.btn_BRIDEVIK_ExportCalendars.UpdateCounter = 16
        '
        'AdxCommandBarPopup3
        '
        Me.AdxCommandBarPopup3.Caption = "Other Utilites"
        Me.AdxCommandBarPopup3.Controls.Add(Me.btn_OPD_OthSettings)
        Me.AdxCommandBarPopup3.Controls.Add(Me.btn_OPD_InspSched)
        Me.AdxCommandBarPopup3.Controls.Add(Me.btn_OPD_NavTasks)
        Me.AdxCommandBarPopup3.Controls.Add(Me.btn_OPD_FindUID)
        Me.AdxCommandBarPopup3.Controls.Add(Me.btn_OPD_InitializeSchedule)
        Me.AdxCommandBarPopup3.Controls.Add(Me.btn_OPD_SetReleaseMilestones)
        Me.AdxCommandBarPopup3.ControlTag = "7e71b9d9-9813-41e3-a13c-f55e79f3fbf3"
        Me.AdxCommandBarPopup3.Temporary = True
        Me.AdxCommandBarPopup3.UpdateCounter = 9
        '
        'btn_OPD_OthSettings
        '
        Me.btn_OPD_OthSettings.Caption = "Other Utility Settings"
        Me.btn_OPD_OthSettings.ControlTag = "6f63f1ea-1e3f-4c44-8c80-278c3f4de256"
        Me.btn_OPD_OthSettings.Image = 16
        Me.btn_OPD_OthSettings.ImageList = Me.ImageList1
        Me.btn_OPD_OthSettings.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_OPD_OthSettings.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_OPD_OthSettings.Temporary = True
        Me.btn_OPD_OthSettings.UpdateCounter = 5
        '
        'btn_OPD_InspSched
        '
        Me.btn_OPD_InspSched.Caption = "Inspect Schedule"
        Me.btn_OPD_InspSched.ControlTag = "254c6199-616d-4b67-bfe1-5e01d2c6d829"
        Me.btn_OPD_InspSched.Image = 8
        Me.btn_OPD_InspSched.ImageList = Me.ImageList1
        Me.btn_OPD_InspSched.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_OPD_InspSched.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_OPD_InspSched.Temporary = True
        Me.btn_OPD_InspSched.UpdateCounter = 16
        '
        'btn_OPD_NavTasks
        '
        Me.btn_OPD_NavTasks.Caption = "Navigate Tasks"
        Me.btn_OPD_NavTasks.ControlTag = "7b6e5f8b-5751-4998-a8fe-d43aea3f1ede"
        Me.btn_OPD_NavTasks.Image = 6
        Me.btn_OPD_NavTasks.ImageList = Me.ImageList1
        Me.btn_OPD_NavTasks.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_OPD_NavTasks.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_OPD_NavTasks.Temporary = True
        Me.btn_OPD_NavTasks.UpdateCounter = 10
        '
        'btn_OPD_FindUID
        '
        Me.btn_OPD_FindUID.Caption = "Find UID"
        Me.btn_OPD_FindUID.ControlTag = "71c6e759-b9d3-48af-8f86-4303c067a395"
        Me.btn_OPD_FindUID.Image = 7
        Me.btn_OPD_FindUID.ImageList = Me.ImageList1
        Me.btn_OPD_FindUID.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_OPD_FindUID.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_OPD_FindUID.Temporary = True
        Me.btn_OPD_FindUID.UpdateCounter = 8
        '
        'btn_OPD_InitializeSchedule
        '
        Me.btn_OPD_InitializeSchedule.Caption = "Initialize Project"
        Me.btn_OPD_InitializeSchedule.ControlTag = "89c16964-c908-4906-a4bd-6a434a7e1333"
        Me.btn_OPD_InitializeSchedule.Image = 12
        Me.btn_OPD_InitializeSchedule.ImageList = Me.ImageList1
        Me.btn_OPD_InitializeSchedule.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_OPD_InitializeSchedule.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_OPD_InitializeSchedule.Temporary = True
        Me.btn_OPD_InitializeSchedule.UpdateCounter = 8
        '
        'btn_OPD_SetReleaseMilestones
        '
        Me.btn_OPD_SetReleaseMilestones.Caption = "Set/Release Milestones"
        Me.btn_OPD_SetReleaseMilestones.ControlTag = "caa8cfd9-b980-43b9-bf8f-80bb9c971b77"
        Me.btn_OPD_SetReleaseMilestones.Image = 9
        Me.btn_OPD_SetReleaseMilestones.ImageList = Me.ImageList1
        Me.btn_OPD_SetReleaseMilestones.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_OPD_SetReleaseMilestones.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_OPD_SetReleaseMilestones.Temporary = True
        Me.btn_OPD_SetReleaseMilestones.UpdateCounter = 8
        '
        'AdxCommandBarPopup2
        '
        Me.AdxCommandBarPopup2.Caption = "Info"
        Me.AdxCommandBarPopup2.Controls.Add(Me.btn_Help)
        Me.AdxCommandBarPopup2.Controls.Add(Me.btn_About)
        Me.AdxCommandBarPopup2.Controls.Add(Me.btn_Update)
        Me.AdxCommandBarPopup2.ControlTag = "63133b5c-16b9-4a4b-bba9-df454bd4a07d"
        Me.AdxCommandBarPopup2.Temporary = True
        Me.AdxCommandBarPopup2.UpdateCounter = 1
        '
        'btn_Help
        '
        Me.btn_Help.Caption = "Help"
        Me.btn_Help.ControlTag = "6ecb57df-dcf5-48ea-bf0b-cafa6bcd0f7a"
        Me.btn_Help.Image = 5
        Me.btn_Help.ImageList = Me.ImageList1
        Me.btn_Help.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_Help.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_Help.Temporary = True
        Me.btn_Help.TooltipText = "Launches the BRIDEVIK Wiki in your default browser."
        Me.btn_Help.UpdateCounter = 11
        '
        'btn_About
        '
        Me.btn_About.Caption = "About"
        Me.btn_About.ControlTag = "556b0c4a-feb6-402d-b922-bbbd1701230a"
        Me.btn_About.Image = 0
        Me.btn_About.ImageList = Me.ImageList1
        Me.btn_About.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_About.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_About.Temporary = True
        Me.btn_About.UpdateCounter = 5
        '
        'btn_Update
        '
        Me.btn_Update.Caption = "Check for Update"
        Me.btn_Update.ControlTag = "db03d971-341e-44cb-bdd7-6a9c5a9520b0"
        Me.btn_Update.Image = 4
        Me.btn_Update.ImageList = Me.ImageList1
        Me.btn_Update.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_Update.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.btn_Update.Temporary = True
        Me.btn_Update.UpdateCounter = 9
        '
        'AdxMainMenu
        '
        Me.AdxMainMenu.CommandBarName = "Menu Bar"
        Me.AdxMainMenu.CommandBarTag = "48995621-46c6-44a0-8ecf-fb35acb738ca"
        Me.AdxMainMenu.Controls.Add(Me.AdxCommandBarPopup1)
        Me.AdxMainMenu.SupportedApp = AddinExpress.MSO.ADXOfficeHostApp.ohaProject
        Me.AdxMainMenu.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaProject
        Me.AdxMainMenu.Temporary = True
        Me.AdxMainMenu.UpdateCounter = 11
        '
        'AddinModule
        '
        Me.AddinName = "BRIDEVIK Utilities"
        Me.HandleShortcuts = True
        Me.Namespace = "OBTEREL"
        Me.RegisterForAllUsers = True
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaProject

    End Sub

    ''' <summary>
    ''' Creates the container on first request so designer components always have an owner.
    ''' </summary>
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container
        End If
        Return components
    End Function
    ''' <summary>
    ''' COM registration hooks. They run when the assembly is registered or unregistered, not when
    ''' Project loads the add-in.
    ''' </summary>
    <ComRegisterFunction()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        ' Shared and taking a Type because COM registration calls it through reflection, with no
        ' instance of the module.
        ADXRegister(t)
    End Sub
    <ComUnregisterFunction()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        ADXUnregister(t)
    End Sub
    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub

#End Region
    ''' <summary>
    ''' Visual styles must be enabled before InitializeComponent creates any controls, or those
    ''' controls keep the classic look.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'This call is required by the Add-in Express Add-in Module class designer.
        Application.EnableVisualStyles()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shadows the base property so callers get the typed module without casting.
    ''' </summary>
    Public Shared Shadows ReadOnly Property CurrentInstance() As AddinModule
        Get
            ' CType yields Nothing when the base property is Nothing. It throws
            ' InvalidCastException if the running module is some other ADXAddinModule type.
            Return CType(ADXAddinModule.CurrentInstance, AddinModule)
        End Get
    End Property

    ''' <summary>
    ''' Typed view of the host. Every call through it is a COM call into Project.
    ''' </summary>
    Public ReadOnly Property MSProjectApp() As Microsoft.Office.Interop.MSProject._MSProject
        Get
            ' HostApplication is untyped, and this cast gives early-bound access to it. The cast
            ' throws InvalidCastException if the host does not implement _MSProject; SupportedApps
            ' limits the add-in to Project.
            Return CType(HostApplication, Microsoft.Office.Interop.MSProject._MSProject)
        End Get
    End Property

#Region "BRIDEVIK Utilities"
    ''' <summary>
    ''' Writes one CSV row for each non-working day of every base calendar. The file is named after
    ''' the active project and sits beside it, so Plan.mpp produces Plan-MSPCalendars.csv.
    ''' </summary>
    Private Sub RunExportCalendars()

        Dim HostCalendars As Microsoft.Office.Interop.MSProject.Calendars, HostCal As Microsoft.Office.Interop.MSProject.Calendar
        Dim intCalDays As Integer, strCalendar As String, i As Integer
        Dim strExportFileName As String, oWriter As StreamWriter
        Dim CalBegin As Date, CalEnd As Date, CurDate As Date
        Dim strQuote As String
        Dim oEncoding As UTF8Encoding
10:
20:
30:
40:
50:
60:
70:
80:
90:
100:
110:
120:
130:
        ' Passing False means no byte-order mark is written at the start of the file.
        oEncoding = New UTF8Encoding(False)
140:
        ' COMException is caught before the general handler. Errors raised by Project get the
        ' short no-schedule message, while anything else, such as a file error, gets the detailed
        ' report.
        Try
150:
            Dim strTitle As String
            strTitle = HostApplication.activewindow.caption
160:
            ' A double quote, used to wrap both fields of each row.
            strQuote = Chr(34)
170:
            ' HostApplication is used late bound throughout this routine, so names such as
            ' StatusBar and statusbar resolve the same way at run time regardless of case.
            HostApplication.StatusBar = "Creating .csv file"
180:
            ' The folder and base name are joined with a literal backslash. The same full path is
            ' then used for the delete and for the writer.
            strExportFileName = HostApplication.ActiveProject.path & "\" & System.IO.Path.GetFileNameWithoutExtension(HostApplication.ActiveProject.Name) & "-MSPCalendars.csv"
190:
            ' The old file is deleted first, so opening in append mode below always starts an
            ' empty file.
            If File.Exists(strExportFileName) Then Kill(strExportFileName)
200:
            ' If the file is locked or the folder cannot be written, this throws an I/O exception
            ' rather than a COMException, so it reaches the detailed handler instead of the
            ' no-schedule message.
            oWriter = New StreamWriter(strExportFileName, True, oEncoding)
210:
            HostApplication.statusbar = "Gathering necessary date information"
220:
            ' The date window is taken from the project, so calendar exceptions before the project
            ' start are never written.
            CalBegin = HostApplication.ActiveProject.ProjectStart
230:
            CalEnd = HostApplication.ActiveProject.ProjectFinish
240:
            ' The range runs 365 days past the project finish. With start and finish 100 days
            ' apart, this gives 465, and the inclusive loop below covers 466 days.
            intCalDays = DateDiff(DateInterval.Day, CalBegin, CalEnd) + 365
250:
            ' Only the project's base calendars are visited. Each day's working state comes from
            ' Period(...).Working for that single date.
            HostCalendars = HostApplication.ActiveProject.BaseCalendars
260:
            ' Work grows as calendars × days. With 3 base calendars and intCalDays of 465, the
            ' inner body runs 3 × 466 = 1,398 times, each with a status-bar update and a Period
            ' call into Project.
            For Each HostCal In HostCalendars
270:
                ' Each single quote becomes three, so a calendar named Crew's Shift is written as
                ' Crew'''s Shift.
                strCalendar = Replace(HostCal.Name, "'", "'''")
280:
                ' Starting at 0 makes the project start date the first day checked. The bound is
                ' inclusive, so the last day checked is intCalDays days after the start.
                For i = 0 To intCalDays
290:
                    ' Progress text shows the raw counter, so the last value displayed is "Day 465
                    ' of 465" in the example above.
                    HostApplication.StatusBar = HostCal.Name & " - Day " & CStr(i) & " of " & CStr(intCalDays)
300:
                    ' The host returns text, which is converted back to Date implicitly. That
                    ' conversion parses with the current culture.
                    CurDate = HostApplication.DateFormat(DateAdd(DateInterval.Day, i, CalBegin), 20)
310:
                    ' Working days are skipped. Only non-working days produce a row.
                    If HostCal.Period(CurDate).Working = False Then
320:
                        ' Row layout is "yyyy-MM-dd","calendar name".
                        oWriter.WriteLine(strQuote & Format(CurDate, "yyyy-MM-dd") & strQuote & "," & strQuote & strCalendar & strQuote)
330:
                    End If
340:
                Next
350:
            Next
360:
            ' Closes the writer before the message; the Finally below closes it when an exception
            ' leaves the loop.
            oWriter.Close()
370:
            ' Clears the per-day progress text left by the loop.
            HostApplication.StatusBar = ""
380:
            ' Reached only when both loops finish. By then the writer is closed, so the file is
            ' complete on disk when the message appears.
            MessageBox.Show("Export Complete", "Export Calendar for BRIDEVIK", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
390:
        Catch ex As COMException
400:
            ' Every COM failure in the export is reported as no valid schedule being open,
            ' whatever its real cause.
            MessageBox.Show("You must have a valid schedule open to use the utilities.", "BRIDEVIK Utilities - Export Calendars", MessageBoxButtons.OK, MessageBoxIcon.Error)
410:
            ' Exit Sub inside a Catch still runs the Finally block, so the writer is closed on
            ' this path too.
            Exit Sub
        Catch ex As Exception
430:
            ' Err is filled from the caught exception, so Number and Description here describe ex.
            MessageBox.Show("The ExportCalendars routine encountered a runtime error. Please close your file without saving and contact OBTEREL with the error information below." & vbCrLf &
                             "Module: AddinModule.vb" & vbCrLf &
                             "Procedure: RunExportCalendars" & vbCrLf &
                             "Line Number: " & Err.Erl & vbCrLf &
                             "Error Number: " & Err.Number & vbCrLf &
                             "Description: " & Err.Description, "Export Calendars Utility", MessageBoxButtons.OK, MessageBoxIcon.Error)

440:
            Exit Sub
        Finally
            ' The writer is Nothing if the failure came before the StreamWriter was created. On
            ' the normal path it was already closed, and closing a StreamWriter again has no
            ' further effect.
            If oWriter IsNot Nothing Then oWriter.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the view: all tasks shown, sorted by ID, outline fully expanded, first row selected.
    ''' </summary>
    Sub InitializeProject()

        'initialize project sub

        On Error Resume Next

        ' Resume Next lets each step run even if an earlier one fails, for example when the filter
        ' is not available.
        MSProjectApp.FilterApply(Name:="All Tasks")
        ' Renumber False keeps existing task IDs unchanged while sorting.
        MSProjectApp.Sort(Key1:="ID", Renumber:=False)
        ' Expands every summary task, so that selecting row 1 targets the first task of a fully
        ' listed view.
        MSProjectApp.OutlineShowAllTasks()
        ' RowRelative False makes row 1 absolute, not relative to the current selection.
        MSProjectApp.SelectRow(Row:=1, RowRelative:=False)

        ' Switches Resume Next off again before returning. Any statement added after this point
        ' would raise errors normally.
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Resolves the settings profile for the active project. A keyword of the form "BRIDEVIK:name" is
    ''' moved into the BRIDEVIK_Profile custom property and removed from Keywords. Otherwise the stored
    ''' property is used, and "Options" is the fallback.
    ''' </summary>
    Function GetProfileTag() As String

        Dim strProfTag As String

        ' Only NullReferenceException is handled here. A COM or other error from the property
        ' calls propagates to the caller.
        Try
            strProfTag = HostApplication.ActiveProject.BuiltinDocumentProperties.Item("Keywords").value
            ' Example: Keywords "BRIDEVIK:Alpha" returns "Alpha", stores it in BRIDEVIK_Profile, and leaves
            ' Keywords empty.
            If strProfTag <> "" And InStr(strProfTag, "BRIDEVIK:") > 0 Then
                ' The remainder, with every occurrence of the prefix removed, becomes the profile
                ' name.
                strProfTag = Replace(strProfTag, "BRIDEVIK:", "")
                ' The property is written before Keywords is stripped, so the tag is saved in the
                ' property before it leaves Keywords.
                SetCustomDocumentProperty("BRIDEVIK_Profile", strProfTag, Microsoft.Office.Core.MsoDocProperties.msoPropertyTypeString)
                'remove profile tag from project keywords field
                HostApplication.ActiveProject.BuiltinDocumentProperties.Item("Keywords").value = Replace(HostApplication.ActiveProject.BuiltinDocumentProperties.Item("Keywords").value, "BRIDEVIK:" & strProfTag, "")
                ' The caller receives the bare name. Later calls find it through the stored
                ' property, because Keywords no longer holds the prefix.
                GetProfileTag = strProfTag
            Else
                ' Reads the value saved when an earlier call moved a tag out of Keywords.
                strProfTag = GetCustomDocumentProperty("BRIDEVIK_Profile")
                If strProfTag = "" Then
                    ' "Options" is the name used when neither Keywords nor the stored property
                    ' supplies one.
                    GetProfileTag = "Options"
                Else
                    GetProfileTag = strProfTag
                End If
            End If
        Catch ex As NullReferenceException
            ' With no active project, the user is told and "Options" is returned so callers still
            ' get a profile name.
            MessageBox.Show("GetProfileTag function failed to retrieve settings profile because there is no active project. Please contact OBTEREL for assistance.", "BRIDEVIK Utilities", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetProfileTag = "Options"
        End Try

    End Function

    ''' <summary>
    ''' Updates the named custom property if it exists. A missing name is expected to surface as
    ''' ArgumentException, which routes to Add with the given type.
    ''' </summary>
    Sub SetCustomDocumentProperty(ByVal strPropertyName As String, ByVal varValue As Object, ByVal docType As Microsoft.Office.Core.MsoDocProperties)

        'PURPOSE: Set Custom Document Properties

        'INPUT: Variable to set, value to be added

        Dim objCDP As Microsoft.Office.Interop.MSProject.Project = Nothing

        Try

            objCDP = HostApplication.ActiveProject

            ' When the property already exists, only its value changes. Its original type is kept
            ' and docType is ignored.
            objCDP.CustomDocumentProperties(strPropertyName).Value = varValue

        Catch ex As NullReferenceException
            ' Nothing is written on this path and no error reaches the caller, so the caller
            ' continues as if the set had succeeded.
            MessageBox.Show("Cannot set custom document property because there is no active project. Please contact OBTEREL for assistance.", "BRIDEVIK Utilities", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As ArgumentException
            ' The Add call is not inside a Try, so a failure here propagates to the caller.
            objCDP.CustomDocumentProperties.Add(Name:=strPropertyName, _
                   LinkToContent:=False, _
                   Type:=docType, _
                   Value:=varValue)
        Finally
            ' Clears the local reference only. The project object itself is not released by this.
            objCDP = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Returns the value of the first custom property whose name equals propName, or "" when none
    ''' matches. Callers test for "" to mean absent.
    ''' </summary>
    Function GetCustomDocumentProperty(ByVal propName As String) As Object

        'PURPOSE: Returns the value of a property, otherwise reports failure

        'INPUT: Variable name of property
        'OUTPUT: Value of property or error message
        Dim objCDP As Microsoft.Office.Interop.MSProject.Project

        Try

            objCDP = HostApplication.ActiveProject
            ' Assigned before the loop so every path through the Try returns a value, including an
            ' empty collection.
            GetCustomDocumentProperty = ""

            ' A linear scan by name rather than an index lookup. An absent name simply finishes
            ' the loop instead of raising the ArgumentException that SetCustomDocumentProperty
            ' relies on.
            For Each prp As Microsoft.Office.Core.DocumentProperty In objCDP.CustomDocumentProperties
                If prp.Name = propName Then
                    GetCustomDocumentProperty = prp.Value
                    Exit For
                End If
            Next

        Catch ex As NullReferenceException
            MessageBox.Show("Cannot get custom document property because there is no active project. Please contact OBTEREL for assistance.", "BRIDEVIK Utilities", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetCustomDocumentProperty = ""
            Exit Function

        Finally
            objCDP = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Opens HELPURL with the shell's default handler. The Finally block restores the cursor even
    ''' when launching fails.
    ''' </summary>
    Private Sub LaunchHelp()

10:
        Try
20:
            ' Shows the starting-application cursor while the browser launches.
            System.Windows.Forms.Cursor.Current = Cursors.AppStarting
30:
            ' Given a URL, Process.Start hands the address to the shell, which opens it in the
            ' default browser. A launch failure throws and is reported below.
            Process.Start(Me.HELPURL)
40:
        Catch ex As Exception
50:
            ' Err reflects the caught exception, so Number and Description come from ex.
            MessageBox.Show("The utility encountered a runtime error. Please close your file without saving and contact OBTEREL with the error information below." & vbCrLf &
                              "Module: AddinModule.vb" & vbCrLf &
                              "Procedure: LaunchHelp" & vbCrLf &
                              "Line Number: " & Err.Erl & vbCrLf &
                              "Error Number: " & Err.Number & vbCrLf &
                              "Description: " & Err.Description, "BRIDEVIK Utilities Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
60:
        Finally
80:
            System.Windows.Forms.Cursor.Current = Cursors.Default()
90:
        End Try

    End Sub

    ''' <summary>
    ''' Queries the activation object for activation state and any available update. If it throws
    ''' before IsActivated is read, bActivated keeps its previous value.
    ''' </summary>
    Private Sub CheckActivation()

        Dim dlg As frmUpdate
        Dim strDLURL As String
10:
20:
30:
40:
50:
        ' A failure is only reported, never returned. A caller that still sees bActivated False
        ' cannot tell a failed check from a product that is not activated.
        Try
60:
            ' A fresh object is created on every call. Callers reach this only while bActivated is
            ' False.
            objActv = New OBTERELActCom64.ActivationObject             'create instance of OPDECACTCOM.dll
70:
            ' Evaluates to 20 × (Top + Height/2), the host window's vertical centre scaled by 20.
            ' For example, Top 100 and Height 600 give 8000.
            objActv.FormTopPosition = HostApplication.Top * 20 + HostApplication.Height * 10
80:
            ' The horizontal axis uses the same scaling: Left 50 and Width 1000 give 50 × 20 +
            ' 1000 × 10 = 11000.
            objActv.FormLeftPosition = HostApplication.Left * 20 + HostApplication.Width * 10
90:
            objActv.ApplicationName = UtilsAppName
100:
            objActv.DisplayName = "BRIDEVIK Utilities"
110:
            objActv.SupportEmailAddress = "support@support.example"
120:
            objActv.SupportPhoneNumber = "555-010-0100 ext. 14"
130:
            ' Only Major, Minor and Revision are passed, each as a string. The Build part of the
            ' assembly version is not sent.
            objActv.VersionNumberRev = My.Application.Info.Version.Revision.ToString
140:
            objActv.VersionNumberMinor = My.Application.Info.Version.Minor.ToString
150:
            objActv.VersionNumberMajor = My.Application.Info.Version.Major.ToString
160:
            objActv.MaxUsesNumber = 30
170:
            ' Read before IsActivated. An empty result or "Not Connected" means no update dialog
            ' is shown.
            strDLURL = objActv.UpdateAvailable
180:
            ' The only assignment to bActivated in this class. The value is converted implicitly
            ' to Boolean.
            bActivated = objActv.IsActivated
190:
            ' The reminder registry value defaults to "Show" when absent. Any other stored value
            ' suppresses the dialog.
            If strDLURL <> "" And strDLURL <> "Not Connected" And _
                GetSetting(IPMSETTINGS_SAVE, ALLPROFILE, "ShowUpdateReminder", "Show") = "Show" Then
200:
                ' Shown modally inside CheckActivation, so the command that triggered the check
                ' waits until this dialog is closed.
                dlg = New frmUpdate
210:
                ' This legacy installer name is not used as a download link. The dialog is pointed
                ' at the help page instead.
                If strDLURL = "QuasaVia2014.exe" Then
220:
                    dlg.URL = Me.HELPURL
230:
                Else
240:
                    ' Any other non-empty reply is taken as the download address.
                    dlg.URL = strDLURL
250:
                End If
260:
                dlg.ShowDialog()
270:
            End If
280:

            ' Reached only when no exception occurs. On the error path objActv keeps the object
            ' until the next call replaces it.
            objActv = Nothing                                              'Release the Activation Object from memory
290:
        Catch ex As Exception
300:
            ' Err reflects the caught exception, so the number and description shown come from ex.
            MessageBox.Show("The utility encountered a runtime error. Please close your file without saving and contact OBTEREL with the error information below." & vbCrLf &
                              "Module: AddinModule.vb" & vbCrLf &
                              "Procedure: CheckActivation" & vbCrLf &
                              "Line Number: " & Err.Erl & vbCrLf &
                              "Error Number: " & Err.Number & vbCrLf &
                              "Description: " & Err.Description, "BRIDEVIK Utilities Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
310:
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Every command handler follows the same gate. It runs directly when already activated;
    ''' otherwise it calls CheckActivation once and runs only if that succeeded. Once bActivated is
    ''' True, later clicks do not check again this session.
    ''' </summary>
    Private Sub rbnbtn_BRIDEVIK_ImportBaselineEV_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_ImportBaselineEV.OnClick

        ' The form is constructed before the activation check, so it is built even when activation
        ' fails and is then discarded.
        Dim frm As New frmBRIDEVIK_Baseline

        If bActivated = True Then
            ' ShowDialog blocks until the form closes. Its DialogResult is then read from the same
            ' instance.
            frm.ShowDialog()
            ' Only an Abort result closes and drops the form explicitly.
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If
        Else
            ' bActivated is read again after this call. If activation still failed, the handler
            ' does nothing more.
            CheckActivation()
            If bActivated = True Then
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            Else
                frm = Nothing
            End If
        End If
    End Sub

    Private Sub rbnbtn_BRIDEVIK_ExportStatus_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_ExportStatus.OnClick

        Dim frm As New frmBRIDEVIK_Status                 'create new instance of BRIDEVIK Status form
        If bActivated = True Then
            ' The same form class serves import and export. StatusSwitch selects the mode and must
            ' be set before ShowDialog.
            frm.StatusSwitch = "STATUS EXPORT"
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If

        Else
            CheckActivation()
            If bActivated = True Then
                frm.StatusSwitch = "STATUS EXPORT"
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            Else
                frm = Nothing
            End If
        End If

    End Sub

    Private Sub rbnbtn_BRIDEVIK_ImportStatus_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_ImportStatus.OnClick

        Dim frm As New frmBRIDEVIK_Status                 'create new instance of BRIDEVIK Status form
        If bActivated = True Then
            ' Same form class as Export Status. This switch value is the only difference between
            ' the two handlers.
            frm.StatusSwitch = "STATUS IMPORT"
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                frm.StatusSwitch = "STATUS IMPORT"
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            Else
                frm = Nothing
            End If
        End If

    End Sub

    Private Sub rbnbtn_OPD_FindUID_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_FindUID.OnClick

        If bActivated = True Then
            If Me.bUIDOpen = False Then
                oUIDForm = New frmUID
                ' Show is modeless, so the handler returns at once and Project stays usable while
                ' the form is open.
                oUIDForm.Show()
            Else
                ' Brings the existing instance forward instead of creating a second one.
                oUIDForm.Activate()
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                If Me.bUIDOpen = False Then
                    oUIDForm = New frmUID
                    oUIDForm.Show()
                Else
                    oUIDForm.Activate()
                End If
            End If
        End If

    End Sub

    Private Sub rbnbtn_BRIDEVIK_ExportCalendars_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_ExportCalendars.OnClick

        ' This routine performs the same as the original export calendars except it outputs to .csv file instead of .dat

        If bActivated = True Then
            ' Runs synchronously in the click handler, so Project is busy until the whole export
            ' finishes.
            RunExportCalendars()
        Else
            CheckActivation()
            If bActivated = True Then
                RunExportCalendars()
            End If
        End If
    End Sub

    Private Sub rbnbtn_OPD_InitializeProject_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_InitializeProject.OnClick

        '' Runs schedule initializations

        If bActivated = True Then
            ' No dialog or confirmation is shown. The view changes happen immediately.
            InitializeProject()
        Else
            CheckActivation()
            If bActivated = True Then
                InitializeProject()
            End If
        End If
    End Sub

    Private Sub rbnbtn_OPD_SetReleaseMilestones_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_SetReleaseMilestones.OnClick

        Dim frm As New frmMilestoneSetRelease        'create new instance of Milestone Set/Release form
        If bActivated = True Then
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If

        Else
            CheckActivation()
            If bActivated = True Then
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            Else
                frm = Nothing
            End If
        End If
    End Sub


    Private Sub rbnbtn_BRIDEVIK_Settings_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_Settings.OnClick

        Dim frm As New frmBRIDEVIK_Settings               'create new instance of BRIDEVIK Settings form
        If bActivated = True Then
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            Else
                frm = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' The method name differs from the control it serves. The Handles clause binds it to
    ''' rbnbtn_OPD_NavTasks.
    ''' </summary>
    Private Sub rbnbtn_BRIDEVIK_NavTasks_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_NavTasks.OnClick

        ' Navigate Tasks utility
        Dim strLastUsedProf As String = "", strProfTag As String = "", blAlwaysDisplay As Boolean = False

        ' The profile comes from the last-used registry value unless the project's profile tag
        ' names an existing profile, in which case the tag wins.
        strLastUsedProf = GetSetting(frmOthSettings.OTHSETTINGS_SAVE, "LastUsedProf", "LastUsedProf")
        ' This runs before the activation check, so a Keywords profile tag is moved into the
        ' custom property even if activation then fails.
        strProfTag = CurrentInstance.GetProfileTag
        ' An unknown tag leaves the last-used profile in place. For example, tag "Alpha" with no
        ' saved Alpha profile keeps the registry value, and the fallback "Options" wins only if a
        ' profile by that name exists.
        If IPMDAR_Common.ProfExists(strProfTag) Then strLastUsedProf = strProfTag

        If strLastUsedProf = "" Then
            ' With no last-used value and no matching tag, the registry section read below becomes
            ' PROFTAG followed by "Default Profile".
            strLastUsedProf = "Default Profile"
        Else
            ' Stored names carry the PROFTAG prefix, which is stripped here and added back for the
            ' registry section below.
            strLastUsedProf = Replace(strLastUsedProf, frmOthSettings.PROFTAG, "")
        End If

        ' The stored text is converted to Boolean implicitly, so a value that is not Boolean text
        ' throws here.
        blAlwaysDisplay = GetSetting(frmOthSettings.OTHSETTINGS_SAVE, frmOthSettings.PROFTAG & strLastUsedProf, "ckAlwaysDisplayNavTasks", "False")

        If bActivated = True Then
            If Me.bNavTaskOpen = False Then
                ' A new navigator is created only while bNavTaskOpen is False. The modal choice
                ' below applies only to that new instance.
                oNavForm = New frmNavTasks
                ' When the profile option is set, the navigator is shown modally and blocks
                ' Project until it is closed.
                If blAlwaysDisplay = True Then
                    oNavForm.ShowDialog()
                Else
                    oNavForm.Show()
                End If
            Else
                oNavForm.Activate()
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                If Me.bNavTaskOpen = False Then
                    oNavForm = New frmNavTasks
                    If blAlwaysDisplay = True Then
                        oNavForm.ShowDialog()
                    Else
                        oNavForm.Show()
                    End If
                Else
                    oNavForm.Activate()
                End If
            End If
        End If

    End Sub

    Private Sub rbnbtn_BRIDEVIK_ExportBCR_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_ExportBCR.OnClick
        'BRIDEVIK Export BCR
        If bActivated = True Then
            If Me.bExportBCROpen = False Then
                oBCRForm = New frmBRIDEVIK_ExportBCR
                ' Modeless like Find UID, so the handler returns while the form stays open.
                oBCRForm.Show()
            Else
                oBCRForm.Activate()
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                If Me.bExportBCROpen = False Then
                    oBCRForm = New frmBRIDEVIK_ExportBCR
                    oBCRForm.Show()
                Else
                    oBCRForm.Activate()
                End If
            End If
        End If
    End Sub

    '''GENERAL UTILITY STUFF

    Private Sub rbnbtn_Help_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_Help.OnClick
        ' Help is not gated, so it works before activation.
        LaunchHelp()
    End Sub


    ''' <summary>
    ''' Update and About do not go through the activation gate.
    ''' </summary>
    Private Sub rbnbtn_Update_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_Update.OnClick
        'PURPOSE: check for updates
        Dim frm As New frmUpdate

        ' Unlike the dialog CheckActivation opens, this instance gets no URL before it is shown.
        frm.ShowDialog()

        If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
            frm.Close()
            frm = Nothing
        End If
    End Sub


    Private Sub rbnbtn_About_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_About.OnClick
        Dim frm As New frmAbout
        frm.ShowDialog()

        If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
            frm.Close()
            frm = Nothing
        End If
    End Sub

    Private Sub rbnbtn_BRIDEVIK_MLtoPNG_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_BRIDEVIK_MLtoPNG.OnClick
        Dim frm As New frmBRIDEVIK_MLtoPNG

        If bActivated = True Then
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            End If
        End If
    End Sub


    Private Sub rbnbtn_OPD_OthSettings_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_OthSettings.OnClick
        Dim frm As New frmOthSettings

        If bActivated = True Then
            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                frm.Close()
                frm = Nothing
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.Abort Then
                    frm.Close()
                    frm = Nothing
                End If
            Else
                frm = Nothing
            End If
        End If
    End Sub


    '''GENERAL UTILITY STUFF


    Private Sub adxProjectEvents_WindowActivate(ByVal sender As Object, ByVal hostObj As Object) Handles adxProjectEvents.WindowActivate
        'PURPOSE: Enable the utility buttons when the active project has tasks

        Dim bEnable As Boolean = HostApplication.ActiveProject.Tasks.Count > 0

        'Enable stuff
        rbnbtn_BRIDEVIK_MLtoPNG.Enabled = bEnable
        ' This runs on every window activation. Commands that need tasks are disabled for an empty
        ' project, while both settings buttons, Help and About stay enabled.
        rbnbtn_BRIDEVIK_ImportStatus.Enabled = bEnable
        ' An empty project has a Tasks count of 0, which gives False for every button in this
        ' list.
        rbnbtn_BRIDEVIK_ExportStatus.Enabled = bEnable
        rbnbtn_BRIDEVIK_ExportCalendars.Enabled = bEnable
        rbnbtn_BRIDEVIK_ImportBaselineEV.Enabled = bEnable
        rbnbtn_OPD_SetReleaseMilestones.Enabled = bEnable
        rbnbtn_OPD_InitializeProject.Enabled = bEnable
        rbnbtn_OPD_FindUID.Enabled = bEnable
        rbnbtn_OPD_InspSched.Enabled = bEnable
        rbnbtn_OPD_NavTasks.Enabled = bEnable
        ' Check for Update is tied to the task count too, so it is unavailable for an empty
        ' project even though its handler is not gated.
        rbnbtn_Update.Enabled = bEnable
        rbnbtn_BRIDEVIK_ExportBCR.Enabled = bEnable
        ' Only ribbon buttons change state here. Command bar and menu items keep theirs.
        rbnbtn_IPMDAR_Main.Enabled = bEnable

    End Sub

    ''' <summary>
    ''' The keyboard shortcut behaves exactly like the Find UID button.
    ''' </summary>
    Private Sub AdxShortcut_Ctrl_Shift_F_Action(ByVal sender As Object) Handles AdxShortcut_Ctrl_Shift_F.Action
        ' Shares bUIDOpen and oUIDForm with the Find UID button, so either one activates a form
        ' the other opened.
        If bActivated = True Then
            If Me.bUIDOpen = False Then
                oUIDForm = New frmUID
                oUIDForm.Show()
            Else
                oUIDForm.Activate()
            End If
        Else
            CheckActivation()
            If bActivated = True Then
                If Me.bUIDOpen = False Then
                    oUIDForm = New frmUID
                    oUIDForm.Show()
                Else
                    oUIDForm.Activate()
                End If
            End If
        End If

    End Sub

    'this sub is to clean up and stray forms that may be open when closing added application.  Neccessary for better app behavior
    Private Sub adxProjectEvents_ApplicationBeforeClose(ByVal sender As Object, ByVal info As Object) Handles adxProjectEvents.ApplicationBeforeClose
        ' Forms are closed from the last index down because each Close removes an entry from
        ' OpenForms. A forward loop would skip forms.
        If (Application.OpenForms.Count > 0) Then
            For n As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                ' Application.OpenForms lists every open Windows Forms form in this AppDomain, so
                ' modal and modeless utility forms are both closed.
                Application.OpenForms.Item(n).Close()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Probes edit mode by attempting SelectRow. Any exception, whatever its cause, is reported as
    ''' being in edit mode.
    ''' </summary>
    Function InEditMode(ByRef ProjectApp As Microsoft.Office.Interop.MSProject.Application) As Boolean

        Try
            ' Row 0 is taken relative to the current row by default, so a successful probe leaves
            ' the selection where it was.
            ProjectApp.SelectRow(Row:=0)
            InEditMode = False
            Exit Function

        Catch ex As Exception
            InEditMode = True
            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' The main part of the split button opens the same "ALL" configuration as the ALL menu item.
    ''' </summary>
    Private Sub rbnbtn_OPD_InspSched_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_InspSched.OnClick

        ' Written as two separate tests, but the effect matches the other gates: check once if
        ' needed, then act only when activated.
        If bActivated = False Then
            CheckActivation()
        End If
        If bActivated = True Then
            If Me.bInspectSchedOpen = False Then
                oSchedForm = New frmInspectSched
                ' Set before Show, so the value is in place when the form loads.
                oSchedForm.Configuration = "ALL"
                oSchedForm.Show()
            Else
                ' If the form is already open, it is only activated and keeps its existing
                ' Configuration. The choice made by this click is ignored.
                oSchedForm.Activate()
            End If
        End If
    End Sub
    Private Sub rbnbtn_OPD_InspSched_BRIDEVIK_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_InspSched_BRIDEVIK.OnClick

        If bActivated = False Then
            CheckActivation()
        End If
        If bActivated = True Then
            If Me.bInspectSchedOpen = False Then
                oSchedForm = New frmInspectSched
                oSchedForm.Configuration = "BRIDEVIK"
                oSchedForm.Show()
            Else
                oSchedForm.Activate()
            End If
        End If
    End Sub
    Private Sub rbnbtn_OPD_InspSched_DCMA_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_InspSched_DCMA.OnClick

        If bActivated = False Then
            CheckActivation()
        End If
        If bActivated = True Then
            If Me.bInspectSchedOpen = False Then
                oSchedForm = New frmInspectSched
                ' The menu items differ only in this key. The values used are "ALL", "BRIDEVIK",
                ' "DCMA" and "DECM".
                oSchedForm.Configuration = "DCMA"
                oSchedForm.Show()
            Else
                oSchedForm.Activate()
            End If
        End If
    End Sub
    Private Sub rbnbtn_OPD_InspSched_DECM_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_InspSched_DECM.OnClick

        If bActivated = False Then
            CheckActivation()
        End If
        If bActivated = True Then
            If Me.bInspectSchedOpen = False Then
                oSchedForm = New frmInspectSched
                oSchedForm.Configuration = "DECM"
                oSchedForm.Show()
            Else
                oSchedForm.Activate()
            End If
        End If
    End Sub

    Private Sub rbnbtn_OPD_InspSched_ALL_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_OPD_InspSched_ALL.OnClick

        If bActivated = False Then
            CheckActivation()
        End If
        If bActivated = True Then
            If Me.bInspectSchedOpen = False Then
                oSchedForm = New frmInspectSched
                oSchedForm.Configuration = "ALL"
                oSchedForm.Show()
            Else
                oSchedForm.Activate()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same single-instance pattern as the other modeless forms, keyed on bIPMDAROpen.
    ''' </summary>
    Private Sub rbnbtn_IPMDAR_Main_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles rbnbtn_IPMDAR_Main.OnClick

        If bActivated = False Then
            CheckActivation()
        End If
        If bActivated = True Then
            If Me.bIPMDAROpen = False Then
                ' Created and shown modeless. Later clicks activate it while bIPMDAROpen is True.
                oIPMDARForm = New frmIPMDAR
                oIPMDARForm.Show()
            Else
                oIPMDARForm.Activate()
            End If
        End If
    End Sub

End Class
