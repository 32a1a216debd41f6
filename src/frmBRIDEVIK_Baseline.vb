Option Explicit On
Option Infer Off
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports MSP = Microsoft.Office.Interop.MSProject
Imports Microsoft.VisualBasic.FileIO
Imports QuasaVia.EV.Task


''' <summary>
''' Dialog that validates the saved field mappings against the active schedule, resolves them to
''' field constants and runs the baseline EV import.
''' </summary>
Public Class frmBRIDEVIK_Baseline

#Region " Set up form"

	'Application name for displaying to user
	Private Const sApp As String = "BRIDEVIK Utilities - Baseline EV Data Import"
	''' <summary>
	''' Application name passed to GetSetting; the section is the current profile tag and the keys
	''' are cbWorkPackage, cbEVT and so on.
	''' </summary>
	Private Const IPMSETTINGS_SAVE As String = "SharedFlds_BRIDEVIKUtils"
	Private objProject As Object

#End Region

#Region " Declarations"

	Private Const iUIDCol As Integer = 1	'Task UID
	Private Const iWBSCol As Integer = 2    'WBS (used only in exception reports)
	Private Const iEVMCol As Integer = 3    'EVT
	Private Const iMileIDCol As Integer = 4  'Milestone ID
	Private Const iMileWgtCol As Integer = 5 'Milestone weight
	Private Const iBaseWBSCol As Integer = 6 'Baseline WBS 
	Private Const iExemptionsCol As Integer = 7 'WBS exemptions

	Private Const iStartRow As Integer = 2  'starting row for paste in Excel 

	'Fields read from Project settings dialog
	Private sWorkPackageFld As String
	Private sEVMFld As String 'EVT field number
	Private sMileIDFld As String 'milestone ID field number
	Private sMileWgtFld As String ' milestone weight field number
	Private sBaseWBSFld As String 'baseline wbs field number
	Private sExemptionFld As String 'exemption wbs list field number
	'Values of fields read from Project 
	Private lWorkPackageFld As Long
	Private lEVMFld As Long
	Private lMileIDFld As Long
	Private lMileWgtFld As Long
	Private lBaseWBSFld As String
	Private lExemptionFld As String

#End Region	 'declarations


#Region "Main Methods"

	Private Sub frmBRIDEVIK_Baseline_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		Const sProcedure As String = "frmBRIDEVIK_Baseline_Activated"
48940:

48950:
		Try

48960:

			' Takes the Project instance that hosts the add-in.
			If objProject Is Nothing Then objProject = AddinModule.CurrentInstance.HostApplication
48970:

			' Touching ActiveWindow makes a late-bound call that fails when no schedule window is
			' open, so the form closes before any import is attempted.
			Dim sName As String = objProject.ActiveWindow.Caption

48980:

		Catch exError As System.Runtime.InteropServices.COMException
48990:
			MessageUser.ShowError(Me, "You must have a valid schedule open to use the utilities.", sApp)

49000:
			Close()

49010:
		Catch ex As System.Exception

49020:
			MessageUser.ShowRuntimeError(Me, sApp, sProcedure, Err.Erl, Err.Number, Err.Description)

49030:
			Close()

			'Unexpected Error
49040:
		End Try

	End Sub

	''' <summary>
	''' Builds the text the settings dialog saves, e.g. "Text5" aliased "EVT" gives "Text5 (EVT)".
	''' Without an alias it gives just "Text5", and a name Project cannot resolve gives "ERROR".
	''' </summary>
	Private Function GetFieldDisplayText(ByVal sField As String) As String
		Dim sFieldDisplay As String
		Dim sFieldName As String

		Const sProcedure As String = "GetFieldDisplayText"
49050:

		'Find out what the user wants to call this field
49060:
		Try

49070:
			' FieldNameToFieldConstant throws a COMException for an unknown field name; that case
			' becomes "ERROR" below.
			sFieldName = objProject.CustomFieldGetName(objProject.FieldNameToFieldConstant(sField))

			' FieldNameToFieldConstant converts the string with the field name to an msp number. 
			' which is used by CustomFieldGetName function to get the alias that the user is calling this field
49080:
			If sFieldName <> "" Then
49090:
				sFieldDisplay = sField + " (" + sFieldName + ")"
49100:
			Else
49110:
				sFieldDisplay = sField
49120:
			End If

49130:
		Catch ex As NullReferenceException
49140:
			sFieldDisplay = "ERROR"
			' you can ignore a null reference exception as it just means the field is not an alias 
		Catch ex As Runtime.InteropServices.COMException
49160:
			sFieldDisplay = "ERROR"

		Catch ex As Exception

49180:
			MessageUser.ShowRuntimeError(Me, sApp, sProcedure, Err.Erl, Err.Number, Err.Description)

49190:
			Close()
			'Unexpected Error
49200:
		End Try

		Return sFieldDisplay

	End Function

	''' <summary>
	''' The import runs only if every saved mapping still matches the schedule's current field names
	''' and aliases.
	''' </summary>
	Private Sub btnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRun.Click
		Const sProcedure As String = "btnRun_Click"

49210:
		On Error GoTo ErrHandler

		'Check Settings
49220:
		If CheckSettings() Then

49230:
			' Disabled while the import runs so a second click cannot start it again.
			btnRun.Enabled = False
49240:

			lEVMFld = CLng(objProject.FieldNameToFieldConstant(sEVMFld))
49250:
			lWorkPackageFld = CLng(objProject.FieldNameToFieldConstant(sWorkPackageFld))
49260:
			lMileIDFld = CLng(objProject.FieldNameToFieldConstant(sMileIDFld))
49270:
			lMileWgtFld = CLng(objProject.FieldNameToFieldConstant(sMileWgtFld))
49280:
			lExemptionFld = CStr(objProject.FieldNameToFieldConstant(sExemptionFld))
49290:
			If sBaseWBSFld = "NA" Then
49300:
				' -1 marks that no baseline WBS field is mapped.
				lBaseWBSFld = CStr(-1)
49310:
			Else
49320:
				lBaseWBSFld = CStr(objProject.FieldNameToFieldConstant(sBaseWBSFld))
49330:
			End If
49340:
			ImportBaseEV()

49350:
			btnRun.Enabled = True

49360:

			Close()
49370:

		Else
49380:
			MessageUser.ShowError(Me, "Settings are not valid. Please check the BRIDEVIK Utilities Settings " & _
								   "and make corrections as necessary.", sApp)
49390:
		End If

49400:
		Exit Sub

ErrHandler:

49410:

		MessageUser.ShowRuntimeError(Me, sApp, sProcedure, Err.Erl, Err.Number, Err.Description)

49420:
		Close()

	End Sub

	''' <summary>
	''' Returns False when any saved mapping no longer matches the open schedule, for example when
	''' an alias was renamed or a field does not exist ("ERROR" never matches).
	''' </summary>
	Private Function CheckSettings() As Boolean


49430:
		Const sProcedure As String = "CheckSettings"

49440:
		Dim sFields(5) As String

49450:
		Dim j As Integer

49460:
49470:
49480:
		On Error GoTo ErrHandler

		'Assume this set of field setting will be ok
49490:
		CheckSettings = True

49500:
		StatusBar("Checking Settings")

49510:
		Dim sOption As String = AddinModule.CurrentInstance.GetProfileTag()
49520:
		' Saved values look like "Text5 (EVT)"; the first space-separated token is the field name
		' Project understands.
		sWorkPackageFld = Split(GetSetting(IPMSETTINGS_SAVE, sOption, "cbWorkPackage", ""), " ")(0)
49530:
		sEVMFld = Split(GetSetting(IPMSETTINGS_SAVE, sOption, "cbEVT", ""), " ")(0)
49540:
		sMileWgtFld = Split(GetSetting(IPMSETTINGS_SAVE, sOption, "cbMileWgt", ""), " ")(0)
49550:
		sMileIDFld = Split(GetSetting(IPMSETTINGS_SAVE, sOption, "cbMileID", ""), " ")(0)
49560:
		' "Not Applicable" is the literal saved when no baseline WBS field is chosen; it has no
		' field to resolve.
		If GetSetting(IPMSETTINGS_SAVE, sOption, "cbBaseWBS", "") = "Not Applicable" Then
49570:
			sBaseWBSFld = "NA"
49580:
		Else
49590:
			sBaseWBSFld = Split(GetSetting(IPMSETTINGS_SAVE, sOption, "cbBaseWBS", ""), " ")(0)
49600:
		End If
49610:
		sExemptionFld = Split(GetSetting(IPMSETTINGS_SAVE, sOption, "cbExemptions", ""), " ")(0)
49620:
		sFields(0) = sWorkPackageFld
49630:
		sFields(1) = sEVMFld
49640:
		sFields(2) = sMileWgtFld
49650:
		sFields(3) = sMileIDFld
49660:
		sFields(4) = sBaseWBSFld
49670:
		sFields(5) = sExemptionFld
49680:
		' Each field is rebuilt as display text and compared with the exact saved string, so any
		' alias change since saving fails validation.
		For j = LBound(sFields) To UBound(sFields)
49690:
			Select Case j
				Case 0
49700:
					If (GetFieldDisplayText(sFields(j)) <> GetSetting(IPMSETTINGS_SAVE, sOption, "cbWorkPackage", "")) Then
49710:
						CheckSettings = False
49720:
						GoTo SUB_EXIT
49730:
					End If
49740:
				Case 1
49750:
					If (GetFieldDisplayText(sFields(j)) <> GetSetting(IPMSETTINGS_SAVE, sOption, "cbEVT", "")) Then
49760:
						CheckSettings = False
49770:
						GoTo SUB_EXIT
49780:
					End If
49790:
				Case 2
49800:
					If (GetFieldDisplayText(sFields(j)) <> GetSetting(IPMSETTINGS_SAVE, sOption, "cbMileWgt", "")) Then
49810:
						CheckSettings = False
49820:
						GoTo SUB_EXIT
49830:
					End If
49840:
				Case 3
49850:
					If (GetFieldDisplayText(sFields(j)) <> GetSetting(IPMSETTINGS_SAVE, sOption, "cbMileID", "")) Then
49860:
						CheckSettings = False
49870:
						GoTo SUB_EXIT
49880:
					End If
49890:
				Case 4
49900:
					' An unmapped baseline WBS field is skipped rather than looked up.
					If sBaseWBSFld <> "NA" Then
49910:
						If (GetFieldDisplayText(sFields(j)) <> GetSetting(IPMSETTINGS_SAVE, sOption, "cbBaseWBS", "")) Then
49920:
							CheckSettings = False
49930:
							GoTo SUB_EXIT
49940:
						End If
49950:
					End If
49960:
				Case 5
49970:
					If (GetFieldDisplayText(sFields(j)) <> GetSetting(IPMSETTINGS_SAVE, sOption, "cbExemptions", "")) Then
49980:
						CheckSettings = False
49990:
						GoTo SUB_EXIT
50000:
					End If
50010:
			End Select
50020:
		Next j

50030:
		CheckSettings = True

50040:
SUB_EXIT:
		Exit Function

ErrHandler:

50050:
		CheckSettings = False
		MessageUser.ShowRuntimeError(Me, sApp, sProcedure, Err.Erl, Err.Number, Err.Description)

50060:
		Close()

	End Function

	''' <summary>
	''' Reads the baseline EV workbook the user picks (first worksheet, header in row 1) through Excel
	''' and writes each row's EVT, milestone ID, milestone weight, exemptions and, when mapped, base WBS
	''' into the task with the row's Unique ID. An empty cell leaves the field as it is. The first empty
	''' UID ends the rows; UIDs not in the schedule are listed to the user at the end with their WBS.
	''' </summary>
	Private Sub ImportBaseEV()
		Const sProcedure As String = "ImportBaseEV"
		Dim xlApp As Object = Nothing
		Dim xlBook As Object = Nothing
		Dim xlSheet As Object
		Dim oTask As MSP.Task
		Dim sFile As String
		Dim sUID As String
		Dim sExceptions As String = ""
		Dim iRow As Integer

50070:
		Try
50080:
			sFile = MessageUser.GetUserFile(Me, "Please select the Excel baseline EV file", "Excel Files (*.xlsx;*.xlsm;*.xls)|*.xlsx;*.xlsm;*.xls", 1)
50090:
			If sFile = "" Then Exit Sub

50100:
			StatusBar("Opening " & sFile)
50110:
			xlApp = CreateObject("Excel.Application")
50120:
			xlBook = xlApp.Workbooks.Open(sFile)
50130:
			xlSheet = xlBook.Worksheets(1)

50140:
			iRow = iStartRow
50150:
			sUID = Trim(CStr(xlSheet.Cells(iRow, iUIDCol).Value))
50160:
			Do While sUID <> ""
50170:
				StatusBar("Importing row " & CStr(iRow) & ", task UID " & sUID)
50180:
				oTask = Nothing
50190:
				Try
					oTask = objProject.ActiveProject.Tasks.UniqueID(sUID)
				Catch ex As Exception
					' Not in the schedule: reported below.
				End Try

50200:
				If oTask Is Nothing Then
50210:
					sExceptions = sExceptions & "UID " & sUID & ", WBS " & CStr(xlSheet.Cells(iRow, iWBSCol).Value) & vbCrLf
50220:
				Else
50230:
					SetFieldFromCell(oTask, lEVMFld, xlSheet.Cells(iRow, iEVMCol).Value)
50240:
					SetFieldFromCell(oTask, lMileIDFld, xlSheet.Cells(iRow, iMileIDCol).Value)
50250:
					SetFieldFromCell(oTask, lMileWgtFld, xlSheet.Cells(iRow, iMileWgtCol).Value)
50260:
					SetFieldFromCell(oTask, CLng(lExemptionFld), xlSheet.Cells(iRow, iExemptionsCol).Value)
50270:
					If lBaseWBSFld <> "-1" Then SetFieldFromCell(oTask, CLng(lBaseWBSFld), xlSheet.Cells(iRow, iBaseWBSCol).Value)
50280:
				End If

50290:
				iRow = iRow + 1
50300:
				sUID = Trim(CStr(xlSheet.Cells(iRow, iUIDCol).Value))
50310:
			Loop

50320:
			StatusBar("")
50330:
			If sExceptions <> "" Then
50340:
				MessageUser.ShowError(Me, "These rows were not imported because their UID is not in the schedule:" & vbCrLf & sExceptions, sApp)
50350:
			Else
50360:
				MessageUser.ShowInfo(Me, "Import Process Complete", sApp)
50370:
			End If

50380:
		Catch ex As Exception
50390:
			MessageUser.ShowRuntimeError(Me, sApp, sProcedure, Err.Erl, Err.Number, Err.Description)

		Finally
50400:
			If xlBook IsNot Nothing Then xlBook.Close(False)
50410:
			If xlApp IsNot Nothing Then xlApp.Quit()
50420:
		End Try

	End Sub

	''' <summary>
	''' Writes a cell's value into a task field; an empty cell leaves the field unchanged.
	''' </summary>
	Private Sub SetFieldFromCell(ByVal oTask As MSP.Task, ByVal lField As Long, ByVal vValue As Object)
		If CStr(vValue) <> "" Then oTask.SetField(lField, CStr(vValue))
	End Sub

	Private Sub frmBRIDEVIK_Baseline_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

		If objProject IsNot Nothing Then
			Me.DialogResult = Windows.Forms.DialogResult.Abort
		End If
	End Sub

	Private Sub StatusBar(ByVal sStat As String)
		Const sProcedure As String = "StatusBar"
51250:

		Try
51260:
			' Lets pending window messages run so the status text repaints before the next
			' UI-thread step.
			Application.DoEvents()

51270:
			tsslStatus.Text = sStat

51280:
			StatusStrip.Refresh()

51290:
		Catch ex As Exception

51300:
			MessageUser.ShowRuntimeError(Me, sApp, sProcedure, Err.Erl, Err.Number, Err.Description)

51310:
			Close()

			'Unexpected Error
51320:
		End Try

	End Sub

#End Region ' main methods

End Class
