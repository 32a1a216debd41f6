Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Module IPMDAR_Common
	Private Const DATEFORMAT As String = "yyyy-MM-dd"

	Private Const PROFTAG As String = "Profile: "

	'Forms Registry Key Constants
	Public Const DARSETTINGS_SAVE As String = "IPMDAR_Settings"

	'ComboBox Text Constants
	Public Const CBNAVAL As String = "(Not Applicable)"

	'Mapping Grid Start Text
	Public Const STARTTEXT_TASK_NAME As String = "Task Field Name"
	Public Const STARTTEXT_TASK_COMMENTS As String = "Task Field Comments"
	Public Const STARTTEXT_PROJ_NAME As String = "Project Field Name"
	Public Const STARTTEXT_PROJ_COMMENTS As String = "Project Field Comments"
	Public Const STARTTEXT_PROJ_VALUE As String = "Project Field Value"

	'Registry Constants
	Public Const SETTINGS_SUBKEY As String = "Software\VB and VBA Program Settings\"

	'Formats dates yyyy-mm-dd for json export, returns Nothing if the value is not a date.
	Public Function FormatDate(ByVal sValue As String) As String
		Dim dt As Date = Nothing
		If IsDate(sValue) Then
			' The time of day is dropped. The output always has a four-digit year and two-digit
			' month and day, whatever layout the input used.
			dt = sValue
			Return Format(dt, DATEFORMAT)
		Else
			Return Nothing
		End If
	End Function

	'Cycles through all string properties of the object and trims extra white spaces within and outside the string.
	'All string ID values are also purged of unwanted characters.
	Public Sub TrimAllProperties(ByRef oToTrim As Object)
		Dim oType As Type = oToTrim.GetType()
		Dim props() As Reflection.PropertyInfo = oType.GetProperties()
		Dim oIterProp As Reflection.PropertyInfo
		Dim sCur As String = ""
		Dim sNull As String = ""
		Dim sWhitespace As String = "\s+"
		Dim sNoncontrol As String = "[^\u0020-\u007E]+" 'Allows only printable ASCII characters
		' This pattern skips tab, line feed and carriage return. Those three survive this pass and
		' become single spaces when whitespace runs are collapsed.
		Dim sControl As String = "[\u0000-\u0008\u000B-\u000C\u000E-\u001F\u007F]+"

		Dim rgxWhitespace As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(sWhitespace)
		Dim rgxNoncontrol As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(sNoncontrol)
		Dim rgxControl As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(sControl)


		For Each oIterProp In props
			' And does not short-circuit, so GetValue is read for every public property. Any
			' non-Nothing String property is written back, so each one needs a setter.
			If oIterProp.PropertyType Is GetType(String) And Not oIterProp.GetValue(oToTrim, Nothing) Is Nothing Then
				sCur = oIterProp.GetValue(oToTrim, Nothing)
				' Order matters here. Control characters are removed first, then ID properties
				' lose everything outside printable ASCII. Whitespace is collapsed last so that
				' the removals never leave double spaces.
				sNull = rgxControl.Replace(sCur, String.Empty)
				If IsStringIDProp(oIterProp.Name) Then
					sNull = rgxNoncontrol.Replace(sNull, String.Empty)
				End If
				sNull = rgxWhitespace.Replace(sNull, " ").Trim()
				' Blank results become Nothing, so empty text is exported as null rather than "".
				If sNull = "" Then
					sNull = Nothing
				End If
				oIterProp.SetValue(oToTrim, sNull, Nothing)
			End If
		Next
	End Sub

	'Returns true if the provided property name is a string ID value.
	Public Function IsStringIDProp(ByVal sPropName As String) As Boolean
		' This matches "ID" anywhere in the name, not only as a suffix.
		Return InStr(sPropName, "ID") <> 0
	End Function

	'Returns true if the input profile name has a profile in the windows registry.
	Public Function ProfExists(ByVal sProfileName As String) As Boolean
		Dim bExists As Boolean = False

		Dim oIPMDARSetsKey As RegistryKey
		Dim arrSubkeyNames() As String
		Dim sSubkey As String

		' Profile subkeys are named PROFTAG plus the profile name. If the settings key is missing
		' there are no profiles, and the result is False.
		oIPMDARSetsKey = Registry.CurrentUser.OpenSubKey(SETTINGS_SUBKEY & DARSETTINGS_SAVE)
		If Not oIPMDARSetsKey Is Nothing Then
			arrSubkeyNames = oIPMDARSetsKey.GetSubKeyNames
			For Each sSubkey In arrSubkeyNames
				If StrComp(PROFTAG & sProfileName, sSubkey, CompareMethod.Text) = 0 Then
					bExists = True
					oIPMDARSetsKey.Close()
					Return bExists
				End If
			Next
			oIPMDARSetsKey.Close()
		End If

		Return bExists
	End Function

	'Checks if an MPP field exists.
	Public Function ProjectFieldExists(ByVal objProject As MSProject.Application, ByVal sFieldName As String) As Boolean
		Dim lErrLine As Integer = 37930
		Try
			lErrLine = 37940
			Dim lngFieldConstant As Long = Nothing

			lErrLine = 37950
			' The result stays True unless the lookup throws, and any exception counts as not
			' found. Only project-level fields are searched, so a task field name gives False.
			ProjectFieldExists = True

			lErrLine = 37960
			lngFieldConstant = objProject.FieldNameToFieldConstant(sFieldName, MSProject.PjFieldType.pjProject)

			lErrLine = 37970
		Catch ex As Exception
			lErrLine = 37980
			ProjectFieldExists = False

			lErrLine = 37990
		End Try
	End Function

	'Converts minutes to hours
	Public Function MinsToHrs(lDuration As Long) As Decimal
		' Decimal division keeps the fraction, so 90 minutes gives 1.5 hours.
		MinsToHrs = CDec(lDuration) / 60
	End Function

	'Filters input text for only digits, '-', and '.'
	Public Function GetDigits(ByVal sText As String) As String
		' The output is not guaranteed to be numeric. Every '.' and '-' is kept where it stands,
		' and text with no digits gives "".
		Return System.Text.RegularExpressions.Regex.Replace(sText, "[^\d.-]", "")
	End Function

	'Retrieves the total work hours from the all 5 shifts in a weekday
	Public Function GetWeekdayWorkhours(ByVal msWeekday As MSProject.WeekDay) As Decimal
		Dim msShift As MSProject.Shift
		Dim weekdayWorkHrs As Decimal
		Dim shiftWorkHrs As Decimal
		For i As Integer = 1 To 5
			Select Case i
				Case 1
					msShift = msWeekday.Shift1
				Case 2
					msShift = msWeekday.Shift2
				Case 3
					msShift = msWeekday.Shift3
				Case 4
					msShift = msWeekday.Shift4
				Case 5
					msShift = msWeekday.Shift5
				Case Else
					msShift = msWeekday.Shift1
			End Select
			' Unused shifts have no date in Start and add nothing. Example: shifts of 08:00 to
			' 12:00 and 13:00 to 17:00 give 4 + 4 = 8 hours. A shift that ends at midnight has the
			' finish 00:00 and runs to the end of the day: 20:00 to 00:00 gives 4 hours.
			If IsDate(msShift.Start) Then
				shiftWorkHrs = MinsToHrs(DateDiff(DateInterval.Minute, msShift.Start, msShift.Finish))
				If shiftWorkHrs <= 0 Then shiftWorkHrs += 24
				weekdayWorkHrs += shiftWorkHrs
			End If
		Next
		Return weekdayWorkHrs
	End Function

	'Retrieves the total hours from the all 5 shifts in a period
	Public Function GetPeriodWorkhours(ByVal msPeriod As MSProject.Period) As Decimal
		Dim msShift As MSProject.Shift
		Dim periodWorkHrs As Decimal
		Dim shiftWorkHrs As Decimal
		For i As Integer = 1 To 5
			Select Case i
				Case 1
					msShift = msPeriod.Shift1
				Case 2
					msShift = msPeriod.Shift2
				Case 3
					msShift = msPeriod.Shift3
				Case 4
					msShift = msPeriod.Shift4
				Case 5
					msShift = msPeriod.Shift5
				Case Else
					msShift = msPeriod.Shift1
			End Select
			' Shifts are summed by the same rule as in GetWeekdayWorkhours.
			If IsDate(msShift.Start) Then
				shiftWorkHrs = MinsToHrs(DateDiff(DateInterval.Minute, msShift.Start, msShift.Finish))
				If shiftWorkHrs <= 0 Then shiftWorkHrs += 24
				periodWorkHrs += shiftWorkHrs
			End If
		Next
		Return periodWorkHrs
	End Function

	''' <summary>
	''' The result is Nothing when the mapping is blank or "(Not Applicable)". Fields with a lookup
	''' table are translated, and a value missing from that table gives Nothing rather than the raw
	''' field text.
	''' </summary>
	Public Function GetCoreField(ByRef Settings As clsIPMDAR_Settings, ByRef msTask As MSProject.Task, ByVal sFieldName As String, ByVal lFieldID As Long) As Object
		If sFieldName = "" Or sFieldName = CBNAVAL Then
			Return Nothing

		ElseIf Settings.dictLookupFieldTables.ContainsKey(sFieldName) Then
			If Settings.dictLookupFieldTables(sFieldName).ContainsKey(msTask.GetField(lFieldID)) Then
				Return Settings.dictLookupFieldTables(sFieldName).Item(msTask.GetField(lFieldID))
			Else
				Return Nothing
			End If
		Else
			Return msTask.GetField(lFieldID)
		End If
	End Function
End Module
