' Counts the non-summary tasks in the active Microsoft Project schedule that start or finish
' earlier than one of their predecessor links allows, and tags each one under the given key. A
' filter hides summary rows, and also inactive tasks when bProj10Pro is set, so that selecting the
' sheet leaves only candidate tasks in ActiveSelection. For each task, every predecessor link's
' driving date is moved by the link's lag, using either calendar time or the predecessor's working
' calendar. The result is then compared with the successor date that the link type constrains. The
' first violating link counts the task once, and the loop moves on to the next task.
Imports MSP = Microsoft.Office.Interop.MSProject

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' counts the tasks whose dates are out of sequence with their predecessor links
    ''' </summary>
    Public Function check_BRIDEVIK_OutOfSeq(ByVal sKey As String, Optional sExemptCode As String = "") As Long
        ' Each row of the filtered selection in turn; blank rows arrive as Nothing and are
        ' skipped.
        Dim Task As MSP.Task
        Dim td As MSP.TaskDependency
10:     Dim iHitCount As Long
20:     Dim iOutofSeqCount As Long
30:     Dim sCurrentStatus As String
40:     Dim iLink As Integer
50:     Dim sTaskCalName As String
60:     Dim dDateToUse As Date
        ' Link lag in minutes as Project reports it; a negative value is a lead and is handled by
        ' subtracting its absolute value.
        Dim lDurToUse As Long
        ' Chooses between plain minute arithmetic and calendar-aware arithmetic for the current
        ' link.
        Dim bElapsedLag As Boolean
        ' Stays 0 when the selection yields no task collection, so the caller then gets zero
        ' rather than a partial count.
        Dim returnVal As Long
        ' Recorded in the exception data so that the failing procedure can be identified after the
        ' rethrow.
        Const ThisProc = "check_BRIDEVIK_OutOfSeq"
70:     iOutofSeqCount = 0
80:
90:     bElapsedLag = False
100:    sTaskCalName = ""
110:    dDateToUse = #1/1/1900#
120:    lDurToUse = 0
130:    sCurrentStatus = tsslStatus.Text
140:    Try
150:        'get the custom filter
            ' Creating the filter with OverwriteExisting replaces any earlier definition of the
            ' same name, so each run starts from the single Summary = No test.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
160:        If bProj10Pro = True Then
                ' Appends Active = Yes with And to the filter just created; the per-task active
                ' check below still runs whichever way this flag is set.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
170:        SafeFilter(FILTERNAME)
180:        objProject.SelectSheet()
190:        Dim tskSel As MSP.Tasks = objProject.ActiveSelection.Tasks
200:        If Not tskSel Is Nothing Then
210:            For Each Task In tskSel
220:                If Task Is Nothing OrElse Not CObj(Task).active Then ' if task is not active
                        ' Active is read late-bound through CObj; inactive tasks are skipped here,
                        ' so they neither count toward progress nor get tagged.
                        Continue For
                    End If
230:                iHitCount += 1
240:                'update status bar
                    ' The percentage divides by the whole selection count, including skipped rows,
                    ' so the 100th counted task of 400 rows shows 25%. DoEvents lets the form
                    ' repaint during long schedules.
                    If iHitCount Mod 50 = 0 Then
250:                    StatusBar(sCurrentStatus & " ... " & CStr(Math.Round(iHitCount / tskSel.Count * 100, 0)) & "% Complete")
260:                    System.Windows.Forms.Application.DoEvents()
270:
                    End If
280:                For Each td In Task.TaskDependencies
290:                    'get only predecessor links
                        ' TaskDependencies lists links on both sides of the task; keeping only
                        ' those whose From task is another task leaves the links where this task
                        ' is the successor.
                        If td.From.ID <> Task.ID Then
300:                        iLink = CInt(td.Type)
                            'determine if in sequence
310:                        Select Case CObj(td).LagType
                                ' Elapsed lags run on calendar time, so the lag is added straight
                                ' to the date in minutes: 2880 gives 2 days of 24 hours. Both
                                ' branches set the flag, so no value carries over from the
                                ' previous link.
                                Case MSP.PjFormatUnit.pjElapsedDay, MSP.PjFormatUnit.pjElapsedHour, MSP.PjFormatUnit.pjElapsedMinute, MSP.PjFormatUnit.pjElapsedMonth, MSP.PjFormatUnit.pjElapsedWeek, MSP.PjFormatUnit.pjElapsedDayEstimated, MSP.PjFormatUnit.pjElapsedHourEstimated, MSP.PjFormatUnit.pjElapsedMinuteEstimated, MSP.PjFormatUnit.pjElapsedMonthEstimated, MSP.PjFormatUnit.pjElapsedWeekEstimated
320:                                bElapsedLag = True
330:
                                Case Else
340:                                bElapsedLag = False
350:
                            End Select

360:                        lDurToUse = td.Lag
370:                        Select Case iLink         ' Need to account for lead time
                                ' FF: the predecessor finish plus lag must not fall after this
                                ' task's finish. For example, with a Mon–Fri calendar of
                                ' 8:00–17:00 and an hour's break, a finish at Friday 17:00 plus a
                                ' 480-minute lag lands on Monday 17:00, so a successor finishing
                                ' Monday 12:00 is out of sequence.
                                Case MSP.PjTaskLinkType.pjFinishToFinish ' FF
380:                                If lDurToUse <> 0 Then
390:                                    If bElapsedLag = True Then
400:                                        dDateToUse = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurToUse, CDate(td.From.Finish))
410:
                                        Else
420:                                        sTaskCalName = td.From.Calendar
430:                                        If sTaskCalName = "None" Then sTaskCalName = objProject.ActiveProject.Calendar.Name
440:                                        If lDurToUse > 0 Then
450:                                            dDateToUse = objProject.DateAdd(CDate(td.From.Finish), lDurToUse, objProject.ActiveProject.BaseCalendars(sTaskCalName))
460:
                                            Else
470:                                            dDateToUse = objProject.DateSubtract(CDate(td.From.Finish), Math.Abs(lDurToUse), objProject.ActiveProject.BaseCalendars(sTaskCalName))
480:
                                            End If
490:
                                        End If
500:
                                    Else
510:                                    dDateToUse = CDate(td.From.Finish)
520:
                                    End If
530:                                If dDateToUse > Task.Finish Then
540:                                    iOutofSeqCount += 1
550:                                    InsertCurrentTag(sKey, Nothing, Task)
560:                                    GoTo NextTask
                                    End If
580:                                GoTo NextItem

                                ' FS: the predecessor finish plus lag must not fall after this
                                ' task's start. When a task calendar is "None", the project
                                ' calendar is looked up in BaseCalendars instead, so that the lag
                                ' is still measured in working time.
                                Case MSP.PjTaskLinkType.pjFinishToStart 'FS
590:                                If lDurToUse <> 0 Then
600:                                    If bElapsedLag = True Then
610:                                        dDateToUse = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurToUse, CDate(td.From.Finish))
620:
                                        Else
630:                                        sTaskCalName = td.From.Calendar
640:                                        If sTaskCalName = "None" Then sTaskCalName = objProject.ActiveProject.Calendar.Name
650:                                        If lDurToUse > 0 Then
660:                                            dDateToUse = objProject.DateAdd(CDate(td.From.Finish), lDurToUse, objProject.ActiveProject.BaseCalendars(sTaskCalName))
670:
                                            Else
680:                                            dDateToUse = objProject.DateSubtract(CDate(td.From.Finish), Math.Abs(lDurToUse), objProject.ActiveProject.BaseCalendars(sTaskCalName))
690:
                                            End If
700:
                                        End If
710:
                                    Else
720:                                    dDateToUse = CDate(td.From.Finish)
730:
                                    End If
740:                                If dDateToUse > Task.Start Then
750:                                    iOutofSeqCount += 1
760:                                    InsertCurrentTag(sKey, Nothing, Task)
770:                                    GoTo NextTask
                                    End If
790:                                GoTo NextItem

                                ' SF: the predecessor start plus lag must not fall after this
                                ' task's finish. Here the elapsed branch passes "n", the minute
                                ' interval code, which adds the same minutes as the other
                                ' branches.
                                Case MSP.PjTaskLinkType.pjStartToFinish 'SF
800:                                If lDurToUse <> 0 Then
810:                                    If bElapsedLag = True Then
820:                                        dDateToUse = DateAdd("n", lDurToUse, CDate(td.From.Start))
830:
                                        Else
840:                                        sTaskCalName = td.From.Calendar
850:                                        If sTaskCalName = "None" Then sTaskCalName = objProject.ActiveProject.Calendar.Name
860:                                        If lDurToUse > 0 Then
870:                                            dDateToUse = objProject.DateAdd(CDate(td.From.Start), lDurToUse, objProject.ActiveProject.BaseCalendars(sTaskCalName))
880:
                                            Else
890:                                            dDateToUse = objProject.DateSubtract(CDate(td.From.Start), Math.Abs(lDurToUse), objProject.ActiveProject.BaseCalendars(sTaskCalName))
900:
                                            End If
910:
                                        End If
920:
                                    Else
930:                                    dDateToUse = CDate(td.From.Start)
940:
                                    End If
950:                                If dDateToUse > Task.Finish Then
960:                                    iOutofSeqCount += 1
970:                                    InsertCurrentTag(sKey, Nothing, Task)
980:                                    GoTo NextTask
                                    End If
1000:                               GoTo NextItem

                                ' SS: the predecessor start plus lag must not fall after this
                                ' task's start. An in-sequence SS link leaves the Select and
                                ' reaches NextItem without an explicit jump.
                                Case MSP.PjTaskLinkType.pjStartToStart 'SS
1010:                               If lDurToUse <> 0 Then
1020:                                   If bElapsedLag = True Then
1030:                                       dDateToUse = DateAdd(Microsoft.VisualBasic.DateInterval.Minute, lDurToUse, CDate(td.From.Start))
1040:
                                        Else
1050:                                       sTaskCalName = td.From.Calendar
1060:                                       If sTaskCalName = "None" Then sTaskCalName = objProject.ActiveProject.Calendar.Name
1070:                                       If lDurToUse > 0 Then
1080:                                           dDateToUse = objProject.DateAdd(CDate(td.From.Start), lDurToUse, objProject.ActiveProject.BaseCalendars(sTaskCalName))
1090:
                                            Else
1100:                                           dDateToUse = objProject.DateSubtract(CDate(td.From.Start), Math.Abs(lDurToUse), objProject.ActiveProject.BaseCalendars(sTaskCalName))
1110:
                                            End If
1120:
                                        End If
1130:
                                    Else
1140:                                   dDateToUse = CDate(td.From.Start)
1150:
                                    End If
1160:                               If dDateToUse > Task.Start Then
1170:                                   iOutofSeqCount += 1
1180:                                   InsertCurrentTag(sKey, Nothing, Task)
1190:                                   GoTo NextTask
                                    End If
1210:

                            End Select
                        End If
' Reached after an in-sequence link, so that the remaining predecessor links of the same task are
' still checked.
NextItem:
1220:
                    Next
' Sits past the inner Next, so a jump here abandons the task's other links; each task is therefore
' counted and tagged at most once, however many links it breaks.
NextTask:
1230:
                Next
1240:           returnVal = iOutofSeqCount
1250:
            End If
1260:

        Catch ex As Exception
1270:       With ex
                ' Data is filled only when empty, so an exception rethrown through several
                ' procedures keeps the innermost procedure name and the number of the last line
                ' label executed, as reported by Err.Erl.
                If Not .Data.Contains("Procedure") Then
1280:               .Data.Add("Procedure", ThisProc)
1290:               .Data.Add("ERL", Err.Erl.ToString)
1300:
                End If
1310:           Throw ex
            End With
        End Try

        ' Returns the number of distinct out-of-sequence tasks, which is also the number of
        ' InsertCurrentTag calls made.
        Return returnVal

    End Function

End Class
