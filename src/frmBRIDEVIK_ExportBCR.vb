Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.MSProject
Imports System.Threading
Imports System.Text.RegularExpressions

Partial Public Class frmBRIDEVIK_ExportBCR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the filtered project tasks for the BCR export and returns the LogicIssue entries
    ''' that AddIssue records in colLogicIssues. Any exception from InitializeProject is caught and
    ''' not rethrown. Null and inactive tasks are skipped. Every other task runs through a cascade
    ''' of baseline, package, EVT and milestone checks, and many failures skip that task's remaining
    ''' checks. A summary then has the tasks after it scanned by ID while their outline number
    ''' contains the summary's outline plus a dot. After the loop, packages that never received an
    ''' EVT are reported. Other errors are tagged with the procedure name and Erl, then rethrown.
    ''' </summary>
    Private Function FindLogicIssues() As LogicIssue()

10:         Const THISPROCEDURE As String = "FindLogicIssues"
20:         Dim colLogicIssues() As LogicIssue = Nothing
30:         Dim oTask As Task
40:         Dim lngSummaryLoopCounter As Long
50:         Dim strOutlineNumber As String
60:         Dim strControlAccount As String
70:         Dim strMasterPackageID As String
80:         Dim lngDetailTaskCounter As Long = 0
90:         Dim strSumEVT As String
100:        Dim blnAtLeastOneMilestone As Boolean = False
110:        Dim strMilestoneSummaryOutline As String = "Unused"
120:        Dim dctPackIDtoEVTMap As New Dictionary(Of String, String)
130:        Dim colMilestoneIDs As New HashSet(Of String)
140:        Dim strPackagesReported As String = ""
150:        Dim strPackageID As String
160:        Dim strEVT As String
170:        Dim strDetailPackageID As String
180:        Dim strDetailMilestoneID As String
190:        Dim dtSumBaseStart As Date
200:        Dim dtSumBaseFinish As Date
210:        Dim dtTestBaseStart As Date
220:        Dim dtTestBaseFinish As Date

230:        Try
            'Initialize project values
240:            Try
250:                AddinModule.CurrentInstance.InitializeProject()
260:            Catch exInit As Exception
270:                If Err.Number = 1100 Then
280:                    Exit Try
290:                End If
300:            End Try

310:            For Each oTask In oFilterTasks
320:                If oTask Is Nothing Then
                    'Skip
330:                ElseIf Not oTask.Active Then
                    'Skip
340:                Else
350:                    SetStat("Validating BCR activities - [UID: " & oTask.UniqueID & "]")

360:                    strPackageID = oTask.GetField(objProject.FieldNameToFieldConstant(WPFLD))
370:                    strEVT = UCase(oTask.GetField(objProject.FieldNameToFieldConstant(EVTFLD)))

                    'Verify EVTs assigned to packages
380:                    If strEVT <> "" And strPackageID = "" Then
390:                        AddIssue(colLogicIssues, oTask, "Task has EVT but no Package defined.", False)
400:                    Else
420:                        If strPackageID <> "" And Not dctPackIDtoEVTMap.ContainsKey(strPackageID) Then
430:                            dctPackIDtoEVTMap.Add(strPackageID, strEVT)
440:                        ElseIf (dctPackIDtoEVTMap.ContainsKey(strPackageID) AndAlso dctPackIDtoEVTMap(strPackageID) = "") And strEVT <> "" Then
450:                            dctPackIDtoEVTMap(strPackageID) = strEVT
460:                        ElseIf (dctPackIDtoEVTMap.ContainsKey(strPackageID) AndAlso dctPackIDtoEVTMap(strPackageID) <> "") And strEVT <> "" Then
470:                            If InStr(strPackagesReported, strPackageID & "|") = 0 Then
480:                                AddIssue(colLogicIssues, Nothing, "Package ID [" & strPackageID & "] has multiple EVTs assigned.", False)
490:                                strPackagesReported = strPackagesReported & strPackageID & "|"
500:                            End If
510:                        End If

                        'Baseline Start must exist and be < or = Baseline Finish
520:                        If Not IsDate(oTask.BaselineStart) Then
530:                            AddIssue(colLogicIssues, oTask, "Invalid Baseline Start.", False)
540:                        Else
560:                            If Not IsDate(oTask.BaselineFinish) Then
570:                                AddIssue(colLogicIssues, oTask, "Invalid Baseline Finish.", False)
580:                            Else
600:                                If DateDiff(DateInterval.Minute, oTask.BaselineFinish, oTask.BaselineStart) > 0 Then
610:                                    AddIssue(colLogicIssues, oTask, "Baseline Start must be prior to Baseline Finish.", False)
620:                                Else
640:                                    If Not IsNumeric(oTask.BaselineDuration) Then
650:                                        AddIssue(colLogicIssues, oTask, "Invalid Baseline Duration.", False)
660:                                    Else
680:                                        If oTask.BaselineDuration <> 0 And Not oTask.Summary Then
690:                                            If oTask.GetField(objProject.FieldNametoFieldConstant(WPFLD)) = "" _
                                                And (oTask.GetField(objProject.FieldNametoFieldConstant(EXMPFLD)) = "0" _
                                                Or oTask.GetField(objProject.FieldNametoFieldConstant(EXMPFLD)) = "") Then
700:                                                AddIssue(colLogicIssues, oTask, "Task has a duration without a Package or Exemption defined.", False)
710:                                                Continue For
720:                                            End If
730:                                        End If

740:                                        If InStr(UCase(oTask.Name), ENDED) > 0 Then
750:                                            If Not IsDate(oTask.ActualStart) Or Not IsDate(oTask.ActualFinish) Or _
                                                oTask.GetField(objProject.FieldNametoFieldConstant(CAMPCFLD)) <> "100" Then
760:                                                AddIssue(colLogicIssues, oTask, "Closed task with no Actual Start, Actual Finish, or CAM %C < 100.", False)
770:                                                Continue For
780:                                            End If
790:                                        End If

800:                                        If strEVT = "" Then
810:                                            If oTask.GetField(objProject.FieldNametoFieldConstant(MSIDFLD)) <> "" _
                                                And oTask.GetField(objProject.FieldNametoFieldConstant(MSIDFLD)) <> "0" _
                                                And (oTask.GetField(objProject.FieldNametoFieldConstant(MSWtFLD)) = "" _
                                                Or oTask.GetField(objProject.FieldNametoFieldConstant(MSWtFLD)) = "0") Then
820:                                                AddIssue(colLogicIssues, oTask, "Task is assigned a Milestone ID without a Milestone Weight.", False)
830:                                                Continue For
840:                                            End If
850:                                            If (oTask.GetField(objProject.FieldNametoFieldConstant(MSIDFLD)) = "" _
                                                Or oTask.GetField(objProject.FieldNametoFieldConstant(MSIDFLD)) = "0") _
                                                And (oTask.GetField(objProject.FieldNametoFieldConstant(MSWtFLD)) <> "" _
                                                And oTask.GetField(objProject.FieldNametoFieldConstant(MSWtFLD)) <> "0") Then
860:                                                AddIssue(colLogicIssues, oTask, "Task is assigned a Milestone Weight without a Milestone ID.", False)
870:                                                Continue For
880:                                            End If
890:                                        End If

                                        'Milestone Weight must be numeric with 4 decimal places max.
900:                                        If IsMilestone(oTask.ID) And Not IsValidDecimal(oTask.GetField(objProject.FieldNametoFieldConstant(MSWtFLD))) Then
910:                                            AddIssue(colLogicIssues, oTask, "Milestone Weight value cannot exceed 16 digits or 4 decimal places.", False)
920:                                        Else
940:                                            If BaseWBSFLD <> "Not" Then
950:                                                If oTask.GetField(objProject.FieldNametoFieldConstant(BaseWBSFLD)) <> "" _
                                                    And oTask.GetField(objProject.FieldNametoFieldConstant(EVTFLD)) <> "AE" Then
960:                                                    AddIssue(colLogicIssues, oTask, "Activity must have an EVT of 'AE' if Base WBS provided.", False)
970:                                                    Continue For
980:                                                End If
990:                                            End If

1000:                                           If IsMilestone(oTask.ID) And Not oTask.GetField(objProject.FieldNametoFieldConstant(MSIDFLD)) = CStr(oTask.UniqueID) Then
1010:                                               AddIssue(colLogicIssues, oTask, "Milestone ID does not equal activity UID.", True)
1020:                                           Else
1040:                                               If oTask.GetField(objProject.FieldNametoFieldConstant(CAFLD)) & "-" & oTask.UniqueID _
                                                    <> oTask.GetField(objProject.FieldNametoFieldConstant(WPFLD)) _
                                                    And oTask.GetField(objProject.FieldNametoFieldConstant(EVTFLD)) <> "" Then
1050:                                                   AddIssue(colLogicIssues, oTask, "Package ID not in [Control Account]-[UID] format.", True)
1060:                                               Else
1080:                                                   If strEVT <> "" Then
                                                        'Flag unknown, invalid EVT
1090:                                                       If InStr(AllowedEVTS, "|" & strEVT & "|") = 0 Then
1100:                                                           AddIssue(colLogicIssues, oTask, "Activity with an unknown, invalid EVT.", False)
1110:                                                           Continue For
1120:                                                       End If

                                                        'Check for combo of milestones/package EVT
1130:                                                       If IsMilestone(oTask.ID) Then
1140:                                                           AddIssue(colLogicIssues, oTask, "Task cannot have both an EVT and Milestone ID/Weight.", False)
1150:                                                           Continue For
1160:                                                       End If

                                                        'Check a task name is not duplicated under the same BCR
1170:                                                       If Not IsUniqueName(oTask.Name) Then
1180:                                                           AddIssue(colLogicIssues, oTask, "Activity name is duplicated within this BCR #.", True)
1190:                                                           Continue For
1200:                                                       End If

1210:                                                       If Not oTask.Summary And (strEVT = "MW" Or strEVT = "MWPC") Then
1220:                                                           AddIssue(colLogicIssues, oTask, "MW and MWPC EVTs must be summaries.", False)
1230:                                                           Continue For
1240:                                                       End If
1250:                                                       If oTask.Summary And oTask.GetField(objProject.FieldNametoFieldConstant(CAFLD)) = "" Then
1260:                                                           AddIssue(colLogicIssues, oTask, "Summary has EVT but no Control Account defined.", False)
1270:                                                           Continue For
1280:                                                       End If
1290:                                                       If strEVT = "AE" Then
1300:                                                           If BaseWBSFLD = "Not" Then
1310:                                                               AddIssue(colLogicIssues, oTask, "Activity with 'AE' EVT must have a Base WBS field assigned in the settings.", False)
1320:                                                               Continue For
1330:                                                           End If
1340:                                                           If oTask.GetField(objProject.FieldNametoFieldConstant(BaseWBSFLD)) = "" Then
1350:                                                               AddIssue(colLogicIssues, oTask, "Activity with 'AE' EVT must have a a value in the Base WBS field.", False)
1360:                                                               Continue For
                                                            ElseIf oTask.GetField(objProject.FieldNametoFieldCOnstant(BaseWBSFLD)) = strPackageID Then
1380:                                                               AddIssue(colLogicIssues, oTask, "Base WBS on 'AE' EVTs cannot be itself.", False)
1390:                                                               Continue For
1400:                                                           End If
1420:                                                       End If
1430:                                                   End If

1440:                                                   If oTask.Summary Then
1450:                                                       lngSummaryLoopCounter = oTask.ID + 1 'Bookmark ID of a summary that needs to be rolled up.
1460:                                                       strOutlineNumber = oTask.OutlineNumber & "."
1470:                                                       dtSumBaseStart = oTask.BaselineStart
1480:                                                       dtSumBaseFinish = oTask.BaselineFinish
1490:                                                       dtTestBaseStart = Date.Today.AddDays(10000)
1500:                                                       dtTestBaseFinish = Date.Today.AddDays(-10000)
1510:                                                       strControlAccount = oTask.GetField(objProject.FieldNametoFieldConstant(CAFLD))
1520:                                                       strMasterPackageID = oTask.GetField(objProject.FieldNametoFieldConstant(WPFLD))
1530:                                                       strSumEVT = UCase(Trim(oTask.GetField(objProject.FieldNametoFieldConstant(EVTFLD))))
1540:                                                       If strSumEVT = "MW" Or strSumEVT = "MWPC" Then
1550:                                                           blnAtLeastOneMilestone = False
1560:                                                       Else
1570:                                                           blnAtLeastOneMilestone = True
1580:                                                       End If

                                                        'Loop through the detail activities of the summary
1590:                                                       Do While objProject.ActiveProject.Tasks(lngSummaryLoopCounter) Is Nothing _
                                                            OrElse InStr(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).OutlineNumber, strOutlineNumber) > 0 _
                                                            OrElse objProject.ActiveProject.Tasks(lngSummaryLoopCounter).OutlineNumber = strOutlineNumber
                                                            'Skip blank rows.
                                                            If objProject.ActiveProject.Tasks(lngSummaryLoopCounter) Is Nothing Then
                                                                ' The loop condition treats a Nothing row as part of
                                                                ' the summary, so a blank row does not end the scan
                                                                ' of its detail activities. Such a row is skipped
                                                                ' here, before any of its BaselineStart,
                                                                ' BaselineFinish or GetField values are read. A
                                                                ' blank row therefore never changes the
                                                                ' earliest-start and latest-finish values that are
                                                                ' later compared with the summary's own baseline
                                                                ' dates.
                                                                lngSummaryLoopCounter = lngSummaryLoopCounter + 1
                                                                ' This bound stops the scan once the counter passes
                                                                ' the last task, so the loop condition never indexes
                                                                ' beyond Tasks.Count. For example, with a summary at
                                                                ' ID 10, Count of 12 and blank rows at 11 and 12,
                                                                ' the counter goes 11, 12, 13, and the loop exits at
                                                                ' 13. The checks after the loop then use the dates
                                                                ' gathered so far.
                                                                If lngSummaryLoopCounter > objProject.ActiveProject.Tasks.Count Then Exit Do
                                                                ' Continue Do goes back to the loop condition with
                                                                ' the new row. That row is kept only if it is blank
                                                                ' again or its outline number still contains the
                                                                ' summary's outline plus a dot. This jump is needed
                                                                ' because the bottom of the loop would advance the
                                                                ' counter a second time, and a row would be skipped
                                                                ' unchecked.
                                                                Continue Do
                                                            End If

                                                            'Check baseline start.
1600:                                                           If Not IsDate(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).BaselineStart) Then
1610:                                                               dtTestBaseStart = Date.Today.AddDays(-10000)
                                                            ElseIf objProject.ActiveProject.Tasks(lngSummaryLoopCounter).BaselineStart < dtTestBaseStart Then
1620:                                                               dtTestBaseStart = objProject.ActiveProject.tasks(lngSummaryLoopCounter).BaselineStart
1630:                                                           End If

                                                            'Check baseline finish.
1640:                                                           If Not IsDate(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).BaselineFinish) Then
1650:                                                               dtTestBaseFinish = Date.Today.AddDays(10000)
1660:                                                           ElseIf objProject.ActiveProject.Tasks(lngSummaryLoopCounter).BaselineFinish > dtTestBaseFinish Then
1670:                                                               dtTestBaseFinish = objProject.ActiveProject.Tasks(lngSummaryLoopCounter).BaselineFinish
1680:                                                           End If

1690:                                                           If strSumEVT <> "" Then
1700:                                                               If objProject.ActiveProject.Tasks(lngSummaryLoopCounter).GetField(objProject.FieldNametoFieldConstant(WPFLD)) <> strMasterPackageID Then
1710:                                                                   AddIssue(colLogicIssues, objProject.ActiveProject.Tasks(lngSummaryLoopCounter), "Detail Package ID must match its summary Package ID.", False)
1720:                                                               End If
1730:                                                               If objProject.ActiveProject.Tasks(lngSummaryLoopCounter).GetField(objProject.FieldNametoFieldConstant(CAFLD)) <> strControlAccount Then
1740:                                                                   AddIssue(colLogicIssues, objProject.ActiveProject.Tasks(lngSummaryLoopCounter), "Detail Control Account must match its summary Control Account.", False)
1750:                                                               End If
1760:                                                               If CStr(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).GetField(objProject.FieldNametoFieldCOnstant(BCRFLD))) <> txtBCRNum.Text Then
1770:                                                                   AddIssue(colLogicIssues, objProject.ActiveProject.Tasks(lngSummaryLoopCounter), "Detail BCR # must match its summary BCR #.", False)
1780:                                                               End If
1790:                                                           End If

1800:                                                           If strSumEVT = "MWPC" Or strSumEVT = "MW" Then
1810:                                                               strDetailPackageID = objProject.ActiveProject.Tasks(lngSummaryLoopCounter).GetField(objProject.FieldNameToFieldConstant(WPFLD))
1820:                                                               strDetailMilestoneID = objProject.ActiveProject.Tasks(lngSummaryLoopCounter).GetField(objProject.FieldNameToFieldConstant(MSIDFLD))
1830:                                                               If strDetailPackageID <> "" And strDetailMilestoneID <> "" Then
1840:                                                                   If Not colMilestoneIDs.Contains(strDetailPackageID & "|" & strDetailMilestoneID) Then
1850:                                                                       colMilestoneIDs.Add(strDetailPackageID & "|" & strDetailMilestoneID)
1860:                                                                   Else
1870:                                                                       AddIssue(colLogicIssues, Nothing, "Package ID [" & strPackageID & "] has duplicate Milestone IDs assigned.", False)
1880:                                                                   End If
1890:                                                               End If

1900:                                                               If strMilestoneSummaryOutline <> "Unused" And InStr(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).OutlineNumber, strMilestoneSummaryOutline & ".") = 1 Then
1910:                                                                   lngSummaryLoopCounter = lngSummaryLoopCounter + 1
1920:                                                                   If lngSummaryLoopCounter > objProject.ActiveProject.Tasks.Count Then Exit Do
1930:                                                                   Continue Do
1940:                                                               End If

1950:                                                               If IsMilestone(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).ID) Then blnAtLeastOneMilestone = True
1960:                                                               If objProject.ActiveProject.Tasks(lngSummaryLoopCounter).Summary Then
1970:                                                                   If IsMilestone(objProject.ActiveProject.Tasks(lngSummaryLoopCounter).ID) Then
1980:                                                                       strMilestoneSummaryOutline = objProject.ActiveProject.Tasks(lngSummaryLoopCounter).OutlineNumber
1990:                                                                       lngDetailTaskCounter = lngSummaryLoopCounter + 1
2000:                                                                       Do While objProject.ActiveProject.Tasks(lngDetailTaskCounter) Is Nothing _
                                                                            OrElse InStr(objProject.ActiveProject.Tasks(lngDetailTaskCounter).OutlineNumber, objProject.ActiveProject.Tasks(lngSummaryLoopCounter).OutlineNumber & ".") > 0
2010:                                                                           If objProject.ActiveProject.Tasks(lngDetailTaskCounter) IsNot Nothing AndAlso IsMilestone(objProject.ActiveProject.Tasks(lngDetailTaskCounter).ID) Then
2020:                                                                               AddIssue(colLogicIssues, objProject.ActiveProject.Tasks(lngDetailTaskCounter), "Detail activities of a milestone summary cannot be milestones.", False)
2030:                                                                           End If
2040:                                                                           lngDetailTaskCounter = lngDetailTaskCounter + 1
2050:                                                                           If lngDetailTaskCounter > objProject.ActiveProject.Tasks.Count Then Exit Do
2060:                                                                       Loop
2070:                                                                   End If
2080:                                                               End If
2090:                                                           End If
2100:                                                           lngSummaryLoopCounter = lngSummaryLoopCounter + 1
2110:                                                           If lngSummaryLoopCounter > objProject.ActiveProject.Tasks.Count Then Exit Do
2120:                                                       Loop

                                                        'At least one milestone must be defined for weighted EVT packages.
2130:                                                       If Not blnAtLeastOneMilestone Then
2140:                                                           AddIssue(colLogicIssues, oTask, "Weighted EVT Package has no milestones defined.", False)
2150:                                                           Continue For
2160:                                                       End If

                                                        'Verify baseline setup for summary tasks.
2170:                                                       If dtSumBaseStart <> dtTestBaseStart Then
2180:                                                           AddIssue(colLogicIssues, oTask, "Summary's Baseline Start date must align with its detail activities.", False)
2190:                                                       End If
2200:                                                       If dtSumBaseFinish <> dtTestBaseFinish Then
2210:                                                           AddIssue(colLogicIssues, oTask, "Summary's Baseline Finish date must align with its detail activities.", False)
2220:                                                       End If
2230:                                                   End If
2240:                                               End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                End If
            Next

2250:           For Each kvpPackage As KeyValuePair(Of String, String) In dctPackIDtoEVTMap
2260:               If kvpPackage.Value = "" Then
2270:                   AddIssue(colLogicIssues, Nothing, "Package ID [" & kvpPackage.Key & "] does not have an EVT assigned.", False)
2280:               End If
2290:           Next

2300:           FindLogicIssues = colLogicIssues

        Catch ex As Exception
2320:           If Not ex.Data.Contains("Procedure") Then
2330:               ex.Data.Add("Procedure", THISPROCEDURE)
2340:               ex.Data.Add("ERL", Err.Erl.ToString)
2350:           End If
2360:           Throw ex
        End Try

    End Function

End Class
