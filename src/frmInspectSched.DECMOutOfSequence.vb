' Flags tasks in the active Microsoft Project schedule whose start or finish comes earlier than an
' unfinished predecessor link would allow, and returns the tally as a DCMACheck. A filter named
' FILTERNAME is first set up to drop summary tasks, and inactive tasks too when bProj10Pro is set.
' That filter goes to SafeFilter, the whole sheet is selected, and the selected tasks are walked.
' Each task's links are tested until one would push the task later. That task is then tagged
' through InsertCurrentTag with the caller's key, so each task is counted at most once. Progress
' goes to the status bar every 50 active tasks, and DoEvents keeps the form responding.
Imports MSP = Microsoft.Office.Interop.MSProject
Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.CSharp
Imports System.CodeDom.Compiler


Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result is built from counters that all start at zero. Count is the number of flagged
    ''' tasks, Denom and Percentage are -1, and Goal is " = " followed by lngInvalid. Score is True
    ''' when Count equals lngInvalid, so a clean schedule gives Goal " = 0" and Score True, while
    ''' three flagged tasks give Count 3 and Score False. The progress percentage divides by
    ''' tsks.Count, which still includes skipped inactive tasks. With 200 tasks all active, the
    ''' first update reads 25%. Any exception is rethrown with "Procedure" and the failing line
    ''' label from Err.Erl added, unless an inner call already added them.
    ''' </summary>
    Public Function check_DECM_OOS _
            (sKey As String _
           , Optional ByVal sExemptCode As String = "" _
           ) _
           As DCMACheck

10:     Dim objTask As MSP.Task = Nothing

20:     Dim Pred_Link As MSP.TaskDependency
30:     Dim newDate As Date
40:     Dim sOldStatus As String
50:     Dim tsks As MSP.Tasks
60:     Dim iLinkType As Integer
70:     Dim lngCount As Long = 0
80:     Dim lngExempt As Long = 0
120:    Dim lngInvalid As Long = 0
130:    Dim lngTaskRP As Long = 0
140:    Dim bElapsedLag As Boolean = False
150:    Dim lngLagInMinutes As Long = 0
170:    Dim sCalName As String = ""

180:    Try

190:        sOldStatus = tsslStatus.Text
200:        objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, _
                                 Create:=True, OverwriteExisting:=True, FieldName:="Summary", _
                                 Test:="equals", Value:="No", ShowInMenu:=False, _
                                 ShowSummaryTasks:=False)

210:        If bProj10Pro Then objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", _
                                NewFieldName:="Active", Test:="equals", Value:="Yes", _
                                Operation:="And", ShowSummaryTasks:=False)

220:        SafeFilter(FILTERNAME)

230:        objProject.SelectSheet()
240:        tsks = objProject.ActiveSelection.Tasks

250:        If Not tsks Is Nothing Then
260:            For Each objTask In tsks
270:                If objTask Is Nothing OrElse Not objTask.Active Then Continue For
280:                lngTaskRP += 1
290:                If lngTaskRP Mod 50 = 0 Then
300:                    StatusBar(sOldStatus & " ... " & CStr(Math.Round(lngTaskRP / tsks.Count * 100, 0)) & "% Complete")
310:                    System.Windows.Forms.Application.DoEvents()
320:                End If
                    'Process DECM OOS test
                    'Yeah, its a bit convoluted, but it gets the job done.
330:                For Each Pred_Link In objTask.TaskDependencies
                        ' TaskDependencies holds links in both directions. Links whose From is
                        ' this task are its successor links and are skipped. Predecessors with an
                        ' ActualFinish are done and cannot push the task, so only unfinished ones
                        ' are tested. Note that iLinkType below holds the link Type, while .LagType
                        ' is the lag's format unit.
                        With Pred_Link
340:                        If Not IsDate(.From.ActualFinish) Then
350:                            If Not .From.ID = objTask.ID Then ' Not a successor link
360:                                iLinkType = .Type
370:                                Select Case .LagType
                                        ' Elapsed lag units, including the estimated variants, set
                                        ' bElapsedLag True. That routes the lag through plain VB
                                        ' DateAdd in minutes of calendar time, with
                                        ' no working calendar applied. Every other unit goes
                                        ' through Project's calendar-aware DateAdd or
                                        ' DateSubtract, on the predecessor's calendar. When that
                                        ' calendar is "None", the project calendar is used
                                        ' instead. .Lag is passed to those calls as is, and
                                        ' negative lag is subtracted as its absolute value.
                                        Case MSP.PjFormatUnit.pjElapsedDays, _
                                             MSP.PjFormatUnit.pjElapsedHours, _
                                             MSP.PjFormatUnit.pjElapsedMinutes, _
                                             MSP.PjFormatUnit.pjElapsedMonths, _
                                             MSP.PjFormatUnit.pjElapsedWeeks, _
                                             MSP.PjFormatUnit.pjElapsedDaysEstimated, _
                                             MSP.PjFormatUnit.pjElapsedHoursEstimated, _
                                             MSP.PjFormatUnit.pjElapsedMinutesEstimated, _
                                             MSP.PjFormatUnit.pjElapsedMonthsEstimated, _
                                             MSP.PjFormatUnit.pjElapsedWeeksEstimated
380:                                        bElapsedLag = True
390:                                    Case Else
400:                                        bElapsedLag = False
410:                                End Select
420:                                lngLagInMinutes = .Lag
430:                                Select Case iLinkType
                                        ' Each link type picks a predecessor date and a task date
                                        ' to compare. Finish-to-Finish and Start-to-Finish test
                                        ' against the task's Finish. Finish-to-Start and
                                        ' Start-to-Start test against its Start. Finish-based
                                        ' types use the predecessor's Finish and Start-based types
                                        ' use its Start. A zero lag uses that date unchanged,
                                        ' since any nonzero lag counts as True in the If. The
                                        ' comparison is strictly greater, so equal dates pass.
                                        ' Example: a Finish-to-Start predecessor finishes Monday
                                        ' 17:00 with an elapsed lag of 1440 minutes, giving
                                        ' Tuesday 17:00. A task starting Tuesday 08:00 is then
                                        ' flagged, and its remaining links are skipped.
                                        Case MSP.PjTaskLinkType.pjFinishToFinish
440:                                        If lngLagInMinutes Then
450:                                            If bElapsedLag Then
460:                                                newDate = DateAdd(DateInterval.Minute, _
                                                                             lngLagInMinutes, _
                                                                             CDate(.From.Finish))
470:                                            Else
                                                    ' Get the calendar of the predecessor
480:                                                sCalName = .From.Calendar
490:                                                If sCalName = "None" Then sCalName = objProject.ActiveProject.Calendar.Name

500:                                                If lngLagInMinutes > 0 Then
                                                        'Adjust date based on active schedule calendar
                                                        ' LAG IS IN MINUTES, NOT HOURS!!!!
510:                                                    newDate = objProject.DateAdd(CDate(.From.Finish), lngLagInMinutes, objProject.ActiveProject.BaseCalendars(sCalName))
520:                                                Else
530:                                                    newDate = objProject.DateSubtract(CDate(.From.Finish), Math.Abs(lngLagInMinutes), objProject.ActiveProject.BaseCalendars(sCalName))
540:                                                End If

550:                                            End If
560:                                        Else
570:                                            newDate = CDate(.From.Finish)
580:                                        End If
590:                                        If newDate > objTask.Finish Then
                                                'Have Inv F-F
600:                                            lngCount += 1
610:                                            InsertCurrentTag(sKey, Nothing, objTask)
620:                                            Exit For
630:                                        End If
640:                                    Case MSP.PjTaskLinkType.pjFinishToStart
650:                                        If lngLagInMinutes Then
660:                                            If bElapsedLag Then
670:                                                newDate = DateAdd(DateInterval.Minute, _
                                                                             lngLagInMinutes, _
                                                                             CDate(.From.Finish))
680:                                            Else
                                                    ' Get the calendar of the predecessor
690:                                                sCalName = .From.Calendar
700:                                                If sCalName = "None" Then sCalName = objProject.ActiveProject.Calendar.Name

710:                                                If lngLagInMinutes > 0 Then
                                                        'Adjust date based on active schedule calendar
720:                                                    newDate = objProject.DateAdd(CDate(.From.Finish), lngLagInMinutes, objProject.ActiveProject.BaseCalendars(sCalName))
730:                                                Else
740:                                                    newDate = objProject.DateSubtract(CDate(.From.Finish), Math.Abs(lngLagInMinutes), objProject.ActiveProject.BaseCalendars(sCalName))
750:                                                End If

760:                                            End If
770:                                        Else
780:                                            newDate = CDate(.From.Finish)
790:                                        End If
800:                                        If newDate > objTask.Start Then
                                                'Have Inv F-S
810:                                            lngCount += 1
820:                                            InsertCurrentTag(sKey, Nothing, objTask)
830:                                            Exit For
840:                                        End If
850:                                    Case MSP.PjTaskLinkType.pjStartToFinish
860:                                        If lngLagInMinutes Then
870:                                            If bElapsedLag Then
880:                                                newDate = DateAdd("n", _
                                                                             lngLagInMinutes, _
                                                                             CDate(.From.Start))
890:                                            Else
                                                    ' Get the calendar of the predecessor
900:                                                sCalName = .From.Calendar
910:                                                If sCalName = "None" Then sCalName = objProject.ActiveProject.Calendar.Name

920:                                                If lngLagInMinutes > 0 Then
                                                        'Adjust date based on active schedule calendar
930:                                                    newDate = objProject.DateAdd(CDate(.From.Start), lngLagInMinutes, objProject.ActiveProject.BaseCalendars(sCalName))
940:                                                Else
950:                                                    newDate = objProject.DateSubtract(CDate(.From.Start), Math.Abs(lngLagInMinutes), objProject.ActiveProject.BaseCalendars(sCalName))
960:                                                End If

970:                                            End If
980:                                        Else
990:                                            newDate = CDate(.From.Start)
1000:                                       End If
1010:                                       If newDate > objTask.Finish Then
                                                'Have Inv S-F
1020:                                           lngCount += 1
1030:                                           InsertCurrentTag(sKey, Nothing, objTask)
1040:                                           Exit For
1050:                                       End If
1060:                                   Case MSP.PjTaskLinkType.pjStartToStart
1070:                                       If lngLagInMinutes Then
1080:                                           If bElapsedLag Then
1090:                                               newDate = DateAdd(DateInterval.Minute, _
                                                                             lngLagInMinutes, _
                                                                             CDate(.From.Start))
1100:                                           Else
                                                    ' Get the calendar of the predecessor
1110:                                               sCalName = .From.Calendar
1120:                                               If sCalName = "None" Then sCalName = objProject.ActiveProject.Calendar.Name

1130:                                               If lngLagInMinutes > 0 Then
                                                        'Adjust date based on active schedule calendar
1140:                                                   newDate = objProject.DateAdd(CDate(.From.Start), lngLagInMinutes, objProject.ActiveProject.BaseCalendars(sCalName))
1150:                                               Else
1160:                                                   newDate = objProject.DateSubtract(CDate(.From.Start), Math.Abs(lngLagInMinutes), objProject.ActiveProject.BaseCalendars(sCalName))
1170:                                               End If

1180:                                           End If
1190:                                       Else
1200:                                           newDate = CDate(.From.Start)
1210:                                       End If
1220:                                       If newDate > objTask.Start Then
                                                'Have Inv S-S
1230:                                           lngCount += 1
1240:                                           InsertCurrentTag(sKey, Nothing, objTask)
1250:                                           Exit For
1260:                                       End If
1270:                               End Select
                                End If ' Not a successor link
1280:                       End If     ' not IsDate(.From.ActualFinish)
                        End With
                    Next

1290:           Next 'objTask

1300:       End If

1310:       check_DECM_OOS.Count = lngCount
1320:       check_DECM_OOS.Denom = -1
1330:       check_DECM_OOS.Exempt = lngExempt
1340:       check_DECM_OOS.Percentage = -1
1350:       check_DECM_OOS.Goal = " = " & CStr(lngInvalid)
1360:       check_DECM_OOS.Score = (lngCount = lngInvalid)

1370:   Catch excep As Exception
1380:       If Not excep.Data.Contains("Procedure") Then
1390:           excep.Data.Add("Procedure", "check_DECM_OOS")
1400:           excep.Data.Add("ERL", Err.Erl.ToString)
1410:       End If
1420:       Throw excep 'don't trap errors
        End Try
    End Function
End Class
