' Prepares the open schedule for DECM checks by building and applying a task filter and recording
' how many tasks it selects in dDECMDiv. It then looks at the checked items in the DECM group. If
' one of them needs a prior schedule and imsPrior is not yet set, the user is asked for an .mpp
' file, which is opened read-only as imsPrior before imsCurr is made active again. If the user
' cancels, or picks a file with the current project's name, every checked DECM item that needs the
' prior file is unchecked instead. Any error is tagged with the procedure name and the Erl line
' label, then rethrown.
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The prompt loop ends with Exit For after the first item that needs a prior file, whether
    ''' that file was opened or the prep was aborted, so the user is asked at most once per call.
    ''' The numbered labels exist so that Err.Erl can report where an error occurred.
    ''' </summary>
    Private Sub DECMChecksPrep()
10:     Dim lvwItem As ListViewItem
20:     Dim msTsks As MSProject.Tasks = Nothing
30:     Dim bAbort As Boolean = False
40:     Dim sNewFile As String
50:     Try
            'Prep
60:         StatusBar("Gathering required preliminary data for DECM checks")
70:         objProject.FilterEdit(Name:=FILTERNAME,
                TaskFilter:=True,
                Create:=True,
                OverwriteExisting:=True,
                FieldName:="Actual Finish",
                Test:="equals",
                Value:="NA",
                ShowSummaryTasks:=False)
            'NOTE: DO NOT CHANGE THE FILTER ORDER
80:         objProject.FilterEdit(Name:=FILTERNAME, TaskFIlter:=True, FieldName:="", NewFieldName:="Summary", Test:="equals",
                Value:="No", Operation:="And", ShowSummaryTasks:=False)
90:         If bProj10Pro Then
                ' The Active criterion is only appended when bProj10Pro is set. It is joined with
                ' And to the criteria above, so the filter keeps tasks whose Actual Finish is NA
                ' (not finished) and that are not summaries.
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals",
                    Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
100:        SafeFilter(FILTERNAME)
110:        objProject.SelectSheet()
120:        msTsks = objProject.ActiveSelection.Tasks

130:        If Not msTsks Is Nothing Then
140:            dDECMDiv = msTsks.Count
150:        Else
160:            dDECMDiv = 1
170:        End If

            'Check if Prior file will be needed by DECM and get if so
180:        For Each lvwItem In lvwChecks.CheckedItems
190:            If lvwItem.Group.Name = GROUP_DECM Then
200:                If imsPrior Is Nothing And InStr(NEEDPRIORDECM,
                            Mid(lvwItem.Text, InStr(lvwItem.Text, "(") + 1, InStr(lvwItem.Text, ")") - 2)) > 0 Then
                        ' The check code is read from between the parentheses, with length taken
                        ' as the position of ")" minus 2. For "(A1) Name", "(" is at 1 and ")" is
                        ' at 4, giving Mid(text, 2, 2) = "A1". The match relies on "(" being the
                        ' first character. The name check compares file names only, not full
                        ' paths.
                        sNewFile = MessageUser.GetUserFile(Me,
                            sApp,
                            "Microsoft Project Files (*.mpp)|*.mpp",
                            1,
                            objProject.ActiveProject.Path & "\")

210:                    If sNewFile <> "" Then
220:                        If IO.Path.GetFileName(sNewFile) = objProject.ActiveProject.Name Then
230:                            MessageUser.ShowError(Me,
                                    "The prior file selected has the same filename as the schedule currently open. " &
                                    "Please select a different project file or rename one of the schedules.",
                                    sApp)
240:                            bAbort = True
250:                            imsPrior = Nothing
260:                            Exit For
270:                        Else
280:                            objProject.FileOpenEx(Name:=sNewFile, ReadOnly:=True)
290:                            imsPrior = objProject.Projects(sNewFile)
300:                            imsCurr.Activate()
310:                            Exit For
320:                        End If
330:                    Else
340:                        bAbort = True
350:                        imsPrior = Nothing
360:                        Exit For
370:                    End If
380:                End If
390:            End If
400:        Next

410:        If bAbort Then
420:            For Each lvwItem In lvwChecks.CheckedItems
430:                If lvwItem.Group.Name = GROUP_DECM Then
440:                    If InStr(NEEDPRIORDECM,
                                Mid(lvwItem.Text, InStr(lvwItem.Text, "(") + 1,
                                InStr(lvwItem.Text, ")") - 2)) > 0 Then
450:                        lvwItem.Checked = False
460:                    End If
470:                End If
480:            Next
490:        End If

500:    Catch ex As Exception
510:        If Not ex.Data.Contains("Procedure") Then
520:            ex.Data.Add("Procedure", "DECMChecksPrep")
530:            ex.Data.Add("ERL", Err.Erl.ToString)
540:        End If
550:        Throw ex
        End Try
    End Sub

End Class
