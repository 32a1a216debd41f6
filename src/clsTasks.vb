' Copies one Microsoft Project task into an IPMDAR task record, then checks that record and
' collects problems for Tasks.json. Gather sets the ID, the name and a derived task type, then
' reads eleven configured custom fields through GetCoreField and stores them in properties. It
' also converts the schedule's earned value technique code with GetEVTFromIPMEVT and GetOtherEVT.
' Validate reads only the properties Gather stored, so Gather must run first on the same instance.
' Validate's findings go into the instance's ErrorList, which GetErrorList returns. Both
' procedures tag an exception with their name and Erl only if it carries no tag yet, then rethrow
' it.
Imports Microsoft.Office.Interop

Public Class clsTasks

    ''' <summary>
    ''' The list includes PP, which GetEVTFromIPMEVT maps to Nothing, alongside the codes it does
    ''' map.
    ''' </summary>
    Const AllowedEVTS = "|PP|0/100|25/75|40/60|50/50|PC|LOE|MW|BE|AE|MWPC|"

    ''' <summary>
    ''' Nothing here clears this list, so each Validate call adds to the entries that earlier calls
    ''' left.
    ''' </summary>
    Dim ErrorList As New List(Of clsIPMDAR_Error)
    ''' <summary>
    ''' Every error this class creates names this file as its source.
    ''' </summary>
    Const myFileName As String = "Tasks.json"

    ''' <summary>
    ''' Set by Gather from the task's UniqueID, which is converted to text.
    ''' </summary>
    Property ID As String
    Property Name As String
    ''' <summary>
    ''' Holds one of SUMMARY, MILESTONE, HAMMOCK or ACTIVITY, as decided by GetTaskType.
    ''' </summary>
    Property TaskTypeID As String
    Property TaskSubtypeID As String
    Property TaskPlanningLevelID As String
    Property WBSElementID As String
    Property OBSElementID As String
    Property ControlAccountID As String
    Property WorkPackageID As String
    Property IMPElementID As String
    Property SOWReference As String
    Property SubcontractorReference As String
    ''' <summary>
    ''' Holds the mapped IPMDAR name, or Nothing for PP and for any code the mapping does not know.
    ''' </summary>
    Property EarnedValueTechniqueID As String
    ''' <summary>
    ''' Set only when the mapped technique is OTHER_DISCRETE or FIXED_X_Y; otherwise Gather clears
    ''' it to Nothing.
    ''' </summary>
    Property OtherEarnedValueTechnique As String
    Property SourceSubprojectReference As String
    Property SourceTaskReference As String
    Property Comments As String

    ''' <summary>
    ''' The two parallel arrays pair each setting's field name with its field number, and the index
    ''' decides which property receives the value.
    ''' </summary>
    Public Sub Gather(ByVal Settings As clsIPMDAR_Settings, ByRef msThisProject As MSProject.Project, ByVal msTask As MSProject.Task)

2920:   Dim sCoreFields(10) As String
2930:   Dim lCoreFields(10) As Long
2940:   Dim sFieldValue As String
2950:   Dim myCount As Integer = 0
2960:
        ' The tag is added only if absent, so the innermost procedure's name and Erl survive when
        ' outer handlers rethrow the same exception.
        Try

2970:       sCoreFields(0) = Settings.sField_TaskSubtype
2980:       sCoreFields(1) = Settings.sField_PlanningLevel
2990:       sCoreFields(2) = Settings.sField_WBS
3000:       sCoreFields(3) = Settings.sField_OBS
3010:       sCoreFields(4) = Settings.sField_CA
3020:       sCoreFields(5) = Settings.sField_WPID
3030:       sCoreFields(6) = Settings.sField_IMP
3040:       sCoreFields(7) = Settings.sField_SOW
3050:       sCoreFields(8) = Settings.sField_Subcontractor
3060:       sCoreFields(9) = Settings.sField_Comments
3070:       sCoreFields(10) = Settings.sField_EVT

3080:       lCoreFields(0) = Settings.lField_TaskSubtype
3090:       lCoreFields(1) = Settings.lField_PlanningLevel
3100:       lCoreFields(2) = Settings.lField_WBS
3110:       lCoreFields(3) = Settings.lField_OBS
3120:       lCoreFields(4) = Settings.lField_CA
3130:       lCoreFields(5) = Settings.lField_WPID
3140:       lCoreFields(6) = Settings.lField_IMP
3150:       lCoreFields(7) = Settings.lField_SOW
3160:       lCoreFields(8) = Settings.lField_Subcontractor
3170:       lCoreFields(9) = Settings.lField_Comments
3180:       lCoreFields(10) = Settings.lField_EVT

3190:       ID = msTask.UniqueID.ToString
3200:       Name = msTask.Name
3210:       TaskTypeID = GetTaskType(msTask)

3220:       myCount = UBound(sCoreFields)

            ' myCount is UBound of an 11-slot array, so i runs from 0 to 10. Adding a field means
            ' enlarging both arrays, filling the new slot and adding a Case.
            For i As Integer = 0 To myCount

3230:           sFieldValue = GetCoreField(Settings, msTask, sCoreFields(i), lCoreFields(i))
3240:           Select Case i
                    Case 0
3250:                   TaskSubtypeID = sFieldValue
3260:
                    Case 1
3270:                   TaskPlanningLevelID = sFieldValue
3280:
                    Case 2
3290:                   WBSElementID = sFieldValue
3300:
                    Case 3
3310:                   OBSElementID = sFieldValue
3320:
                    Case 4
3330:                   ControlAccountID = sFieldValue
3340:
                    Case 5
3350:                   WorkPackageID = sFieldValue
3360:
                    Case 6
3370:                   IMPElementID = sFieldValue
3380:
                    Case 7
3390:                   SOWReference = sFieldValue
3400:
                    Case 8
3410:                   SubcontractorReference = sFieldValue
3420:
                    ' Slot 9 is Comments, not the EVT field; the EVT field sits in the last slot.
                    Case 9
3430:                   Comments = sFieldValue
3440:
                    ' The three fixed splits 25/75, 40/60 and 50/50 all collapse to FIXED_X_Y, and
                    ' BE becomes OTHER_DISCRETE. The split itself is lost here, so
                    ' OtherEarnedValueTechnique re-reads the EVT field, through its lookup table as
                    ' here, after the loop to keep it.
                    Case 10
3450:                   EarnedValueTechniqueID = GetEVTFromIPMEVT(sFieldValue)
3460:
                End Select

            Next

3470:       If EarnedValueTechniqueID = "OTHER_DISCRETE" Or EarnedValueTechniqueID = "FIXED_X_Y" Then
3480:           OtherEarnedValueTechnique = GetOtherEVT(GetCoreField(Settings, msTask, Settings.sField_EVT, Settings.lField_EVT))
3490:
            Else
3500:           OtherEarnedValueTechnique = Nothing
3510:
            End If

            'Perform all field value trimming if applicable.
3520:       TrimAllProperties(Me)
3530:

        Catch ex As Exception
3540:       If Not ex.Data.Contains("Procedure") Then
3550:           ex.Data.Add("Procedure", "clsTasks_Gather")
3560:           ex.Data.Add("ERL", Err.Erl.ToString)
3570:
            End If
3580:       Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' An error is reported when a Subtype or Planning Level holds an empty string rather than
    ''' Nothing. For example, an ACTIVITY task whose Planning Level is "" gets two errors: one for
    ''' the missing value and one for failing the list check.
    ''' </summary>
    Public Sub Validate(ByVal Settings As clsIPMDAR_Settings, ByVal msTask As MSProject.Task)

3600:
        Try

3610:       Dim myErr As clsIPMDAR_Error = Nothing
3620:       Dim bValidSubtype As Boolean
            Dim bValidPlanningLevel As Boolean
            ' The value starts empty, so a missing EVT setting, or a lookup table that lacks the
            ' task's raw value, still leads to a comparison against "PP" and a warning.
            Dim sThisFieldValue As String = ""

3630:       If TaskSubtypeID IsNot Nothing Then
3640:           bValidSubtype = (TaskSubtypeID = "CONTRACTUAL_MILESTONE") Or (TaskSubtypeID = "RISK_MITIGATION_TASK") Or (TaskSubtypeID = "SCHEDULE_MARGIN") Or (TaskSubtypeID = "SCHEDULE_VISIBILITY_TASK")
3650:           If Not bValidSubtype Then
3660:               myErr = New clsIPMDAR_Error("Error", "[UID " & msTask.UniqueID & "] Invalid Task Subtype - Value must match predetermined list", myFileName)
3670:               ErrorList.Add(myErr)
3680:
                End If
3690:
            End If

3700:       If TaskTypeID = "ACTIVITY" Then
3710:           If TaskPlanningLevelID Is Nothing OrElse TaskPlanningLevelID = "" Then
3720:               myErr = New clsIPMDAR_Error("Error", "[UID " & msTask.UniqueID & "] Invalid Task Planning Level - Tasks with type 'ACTIVITY' must have a Planning Level value", myFileName)
3730:               ErrorList.Add(myErr)
3740:
                End If
3750:
            End If

3760:       If TaskPlanningLevelID IsNot Nothing Then
3770:           bValidPlanningLevel = (TaskPlanningLevelID = "ACTIVITY") Or (TaskPlanningLevelID = "CONTROL_ACCOUNT") Or (TaskPlanningLevelID = "PLANNING_PACKAGE") Or (TaskPlanningLevelID = "WORK_PACKAGE") Or (TaskPlanningLevelID = "SUMMARY_LEVEL_PLANNING_PACKAGE")
3780:           If Not bValidPlanningLevel Then
3790:               myErr = New clsIPMDAR_Error("Error", "[UID " & msTask.UniqueID & "] Invalid Task Planning Level - Value must match predetermined list", myFileName)
3800:               ErrorList.Add(myErr)
3810:
                End If
3820:
            End If

3830:       If TaskPlanningLevelID = "PLANNING_PACKAGE" Then

3840:           If Settings.sField_EVT <> "" Then
3850:               If Settings.dictLookupFieldTables.ContainsKey(Settings.sField_EVT) Then
3860:                   If Settings.dictLookupFieldTables(Settings.sField_EVT).ContainsKey(msTask.GetField(Settings.lField_EVT)) Then
3870:                       sThisFieldValue = Settings.dictLookupFieldTables(Settings.sField_EVT)(msTask.GetField(Settings.lField_EVT))
3880:
                        End If
3890:
                    Else
3900:                   sThisFieldValue = msTask.GetField(Settings.lField_EVT)
3910:
                    End If
3920:
                End If

3930:           If sThisFieldValue <> "PP" Then
3940:               myErr = New clsIPMDAR_Error("Warning", "[UID " & msTask.UniqueID & "] Task Planning Level is 'PLANNING_PACKAGE' with EVT not equal to 'PP'", myFileName)
3950:               ErrorList.Add(myErr)
3960:
                End If

3970:
            End If

3980:

        Catch ex As Exception
3990:       If Not ex.Data.Contains("Procedure") Then
4000:           ex.Data.Add("Procedure", "clsTasks_Validate")
4010:           ex.Data.Add("ERL", Err.Erl.ToString)
4020:
            End If
4030:       Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' The checks run in order and the first match wins, so a summary task flagged as a milestone
    ''' is reported as SUMMARY.
    ''' </summary>
    Public Function GetTaskType(ByVal msTask As MSProject.Task) As String

        Dim sTaskType As String
        If msTask.Summary Then
            sTaskType = "SUMMARY"
        ElseIf msTask.Milestone Then
            sTaskType = "MILESTONE"
        ElseIf (msTask.Predecessors = "") And msTask.LinkedFields Then
            ' This branch is reached only by a task that is neither summary nor milestone, has
            ' empty Predecessors text and has LinkedFields set.
            sTaskType = "HAMMOCK"
        Else
            ' All remaining tasks become ACTIVITY, and for these Validate requires a Planning
            ' Level.
            sTaskType = "ACTIVITY"
        End If

        Return sTaskType

    End Function

    ''' <summary>
    ''' The match is on the exact text. For example, "40/60" gives FIXED_X_Y, and both MW and MWPC
    ''' give MILESTONE, so the result cannot tell those two apart.
    ''' </summary>
    Public Function GetEVTFromIPMEVT(ByVal sIPMEVT As String) As String
        Dim sEVT As String
        Select Case sIPMEVT
            Case "BE" : sEVT = "OTHER_DISCRETE"
            Case "25/75" : sEVT = "FIXED_X_Y"
            Case "40/60" : sEVT = "FIXED_X_Y"
            Case "50/50" : sEVT = "FIXED_X_Y"
            Case "0/100" : sEVT = "FIXED_0_100"
            Case "PC" : sEVT = "PERCENT_COMPLETE"
            Case "LOE" : sEVT = "LEVEL_OF_EFFORT"
            Case "MW" : sEVT = "MILESTONE"
            Case "AE" : sEVT = "APPORTIONED_EFFORT"
            Case "MWPC" : sEVT = "MILESTONE"
            ' PP, which marks planning packages, falls here and gives Nothing.
            Case Else : sEVT = Nothing
        End Select
        Return sEVT
    End Function

    ''' <summary>
    ''' Gets the detail that the mapping above drops: BE becomes "BCWP Entry", and each fixed split
    ''' returns its own text, such as "25/75".
    ''' </summary>
    Public Function GetOtherEVT(ByVal sOriginalIPMEVT As String) As String

        Select Case sOriginalIPMEVT
            Case "BE" : Return "BCWP Entry"
            Case "25/75" : Return sOriginalIPMEVT
            Case "40/60" : Return sOriginalIPMEVT
            Case "50/50" : Return sOriginalIPMEVT
            ' When called from Gather, only codes that mapped to OTHER_DISCRETE or FIXED_X_Y
            ' arrive here, and those are BE and the three splits.
            Case Else : Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' The instance's own list object is returned, so entries that Validate adds later also appear
    ''' in a reference the caller already holds.
    ''' </summary>
    Public Function GetErrorList() As List(Of clsIPMDAR_Error)
        Return ErrorList
    End Function

End Class
