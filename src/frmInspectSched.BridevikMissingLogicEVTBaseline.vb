' These functions run schedule checks against the open Microsoft Project plan and return how many
' tasks fail each one, handing the failing tasks to InsertCurrentTag under the caller's key. Three
' of them build the task filter named FILTERNAME from successive FilterEdit calls joined with And.
' They apply it with SafeFilter, select the sheet so ActiveSelection holds exactly the filtered
' rows, and then restore "All Tasks". The baseline check instead walks every task itself and
' reports progress on the form's status bar. On failure, each function adds Procedure and ERL
' entries to the exception's Data before rethrowing it.
Imports Microsoft.Office.Interop.MSProject
Partial Public Class frmInspectSched
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts tasks that are not summary tasks, have an empty Predecessors field and have not
    ''' started. When bProj10Pro is set, the tasks must also be active.
    ''' </summary>
    Public Function check_BRIDEVIK_MissingPreds(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
        'Return number of bad tasks
        'Tests if non-Summary task is missing predecessors
        Dim oFoundTasks As Tasks
        Dim lngBadTaskCount As Long
        Dim proc As Integer
        proc = 10

        proc = 20
        Try
            ' Create and OverwriteExisting rebuild FILTERNAME from scratch, so criteria left by an
            ' earlier check never carry into this one. Every later FilterEdit call appends one
            ' more criterion with Operation "And".
            proc = 30
            'Make filter
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", ShowInMenu:=False, ShowSummaryTasks:=False)
            'This adds a && in anticipation of the next filter
            proc = 40
            ' The Active criterion is added only when bProj10Pro is set; otherwise inactive tasks
            ' are counted as well.
            If bProj10Pro Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
            'This adds && in anticipation of the next filter
            proc = 50
            ' An "equals" test against an empty Value matches tasks whose Predecessors text is
            ' blank.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Predecessors", Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
            'This adds && in anticipation of the next filter
            proc = 60
            ' Project shows an unset date as "NA", so only tasks without an actual start remain.
            ' Tasks that have already started are not flagged even when they have no predecessors.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Start", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

            proc = 70
            ' The filter is applied before SelectSheet, so selecting the whole sheet picks up only
            ' the rows that passed the filter.
            SafeFilter(FILTERNAME)
            proc = 80
            objProject.SelectSheet()
            proc = 90
            oFoundTasks = objProject.ActiveSelection.Tasks
            proc = 100
            ' If the selection yields Nothing, the count stays at its default of zero and nothing
            ' is tagged.
            If Not oFoundTasks Is Nothing Then
                proc = 110
                lngBadTaskCount = oFoundTasks.Count
                proc = 120
                ' The whole filtered collection is tagged in one call, with Nothing in the
                ' single-task argument.
                InsertCurrentTag(sKey, oFoundTasks, Nothing)
                proc = 130
            End If
            proc = 140
            ' The reset to "All Tasks" runs only on the success path; when an exception is thrown,
            ' FILTERNAME stays applied.
            SafeFilter("All Tasks")
            proc = 150
        Catch ex As Exception
            proc = 160
            ' When the exception already carries a Procedure entry, it is left as it is, so the
            ' first handler that tags it wins. Adding the same key twice to Data would raise an
            ' error.
            If Not ex.Data.Contains("Procedure") Then
                proc = 170
                ex.Data.Add("Procedure", "check_BRIDEVIK_MissingPreds")
                proc = 180
                ex.Data.Add("ERL", Err.Erl.ToString)
                proc = 190
            End If
            proc = 200
            ' The exception is rethrown so the caller receives the Data entries added here.
            Throw ex
        End Try
        ' The result is zero when the filter matched no rows.
        Return lngBadTaskCount
    End Function


    ''' <summary>
    ''' Same filter pipeline as the predecessor check. It matches non-summary tasks with an empty
    ''' Successors field, an empty MjEvFLD field and no actual finish.
    ''' </summary>
    Public Function check_BRIDEVIK_MissingSuccs(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
        'Return number of bad tasks
        'Tests if non-Summary task is missing successors
        Dim oFoundTasks As Tasks
        Dim lngBadTaskCount As Long
        Dim proc As Integer
        proc = 10

        proc = 20
        Try
            proc = 30
            'Make filter
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, _
            OverwriteExisting:=True, FieldName:="Summary", Test:="equals", Value:="No", _
            ShowInMenu:=False, ShowSummaryTasks:=False)
            'This adds a && in anticipation of the next filter
            proc = 40
            If bProj10Pro Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If
            'This adds && in anticipation of the next filter
            proc = 50
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Successors", Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
            'This adds && in anticipation of the next filter
            proc = 60
            ' A task with any value in the MjEvFLD field drops out of the filter, so a missing
            ' successor is not counted for it.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=MjEvFLD, Test:="equals", Value:="", Operation:="And", ShowSummaryTasks:=False)
            'This adds && in anticipation of the next filter
            proc = 70
            ' Only unfinished tasks remain; completed tasks without successors pass.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Actual Finish", Test:="equals", Value:="NA", Operation:="And", ShowSummaryTasks:=False)

            proc = 80
            SafeFilter(FILTERNAME)
            proc = 90
            objProject.SelectSheet()
            proc = 100
            oFoundTasks = objProject.ActiveSelection.Tasks
            proc = 110
            If Not oFoundTasks Is Nothing Then
                proc = 120
                lngBadTaskCount = oFoundTasks.Count
                proc = 130
                InsertCurrentTag(sKey, oFoundTasks, Nothing)
                proc = 140
            End If
            proc = 150
            SafeFilter("All Tasks")
            proc = 160
        Catch ex As Exception
            proc = 170
            If Not ex.Data.Contains("Procedure") Then
                proc = 180
                ex.Data.Add("Procedure", "check_BRIDEVIK_MissingSuccs")
                proc = 190
                ex.Data.Add("ERL", Err.Erl.ToString)
                proc = 200
            End If
            proc = 210
            Throw ex
        End Try
        Return lngBadTaskCount
    End Function

    ''' <summary>
    ''' Builds a filter that matches tasks whose EVTFLD value equals none of the entries in
    ''' AllowedEVTS and is not blank. When bProj10Pro is set, the tasks must also be active.
    ''' </summary>
    Public Function check_BRIDEVIK_UnknownEVT(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long
        'Return number of bad tasks
        'Tests if task EVT is not in the list of allowable values
        Dim oFoundTasks As Tasks
        Dim lngBadTaskCount As Long
        Dim proc As Integer
        proc = 10

        proc = 20
        Dim i As Integer

        proc = 30
        Dim arEVTS As Object
        proc = 40
        Try
            proc = 50
            ' AllowedEVTS is pipe-delimited. For example, "A|B|" splits into three elements: "A",
            ' "B" and an empty string.
            arEVTS = Split(AllowedEVTS, "|")
            proc = 60
            For i = LBound(arEVTS) To UBound(arEVTS)
                proc = 70
                ' The first element always creates the filter, even when it is empty. Later empty
                ' elements are skipped, so a trailing pipe adds no duplicate criterion.
                If i = LBound(arEVTS) Then
                    'Add filter for the first value
                    proc = 80
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, Create:=True, OverwriteExisting:=True, FieldName:=EVTFLD, Test:="does Not equal", Value:=arEVTS(i), ShowInMenu:=True, ShowSummaryTasks:=False)
                    proc = 90
                ElseIf arEVTS(i) <> "" Then
                    'Add filter for each remaining value
                    proc = 100
                    ' Each allowed value adds an And-joined "does Not equal" test. With "A|B" the
                    ' filter becomes EVTFLD ≠ A And EVTFLD ≠ B, plus the blank test that follows
                    ' the loop.
                    objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=EVTFLD, Test:="does Not equal", Value:=arEVTS(i), Operation:="And", ShowSummaryTasks:=False)
                    proc = 110
                End If
                proc = 120
            Next

            'Add filter for blank values
            proc = 130
            ' A blank EVT is excluded here, so tasks with no EVT value at all are not counted by
            ' this check.
            objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:=EVTFLD, Test:="does Not equal", Value:="", Operation:="And", ShowSummaryTasks:=False)
            proc = 140
            ' Unlike the other filter checks, this one appends the Active criterion last, after
            ' all the value tests.
            If bProj10Pro Then
                objProject.FilterEdit(Name:=FILTERNAME, TaskFilter:=True, FieldName:="", NewFieldName:="Active", Test:="equals", Value:="Yes", Operation:="And", ShowSummaryTasks:=False)
            End If

            proc = 150
            SafeFilter(FILTERNAME)
            proc = 160
            objProject.SelectSheet()
            proc = 170
            oFoundTasks = objProject.ActiveSelection.Tasks
            proc = 180
            If Not oFoundTasks Is Nothing Then
                proc = 190
                lngBadTaskCount = oFoundTasks.Count
                proc = 200
                InsertCurrentTag(sKey, oFoundTasks, Nothing)
                proc = 210
            End If
            proc = 220
            SafeFilter("All Tasks")
            proc = 230
        Catch ex As Exception
            proc = 240
            If Not ex.Data.Contains("Procedure") Then
                proc = 250
                ex.Data.Add("Procedure", "check_BRIDEVIK_UnknownEVT")
                proc = 260
                ex.Data.Add("ERL", Err.Erl.ToString)
                proc = 270
            End If
            proc = 280
            Throw ex
        End Try
        Return lngBadTaskCount
    End Function

    ''' <summary>
    ''' Walks every active task and counts those whose baseline data is inconsistent or malformed.
    ''' Each task is tagged individually and counted at most once.
    ''' </summary>
    Public Function check_BRIDEVIK_InvalidBSLData(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As Long

        'Return number of bad tasks

        Dim proc As Integer
        proc = 10

        Dim n As Long
        proc = 20
        Dim tSk As Microsoft.Office.Interop.MSProject.Task

        proc = 30
        Dim sText As String
        Dim bIsDigit, bIsSpecial As Boolean

        proc = 40
        Dim x As Integer

        proc = 50
        Dim aText As String
        Dim lngBadTaskCount As Long
        Dim sCurrentStatus As String
        proc = 60
        n = 0
        proc = 70
        ' The current status text is saved so progress messages can be appended to it without
        ' losing it.
        sCurrentStatus = tsslStatus.Text
        proc = 80
        Try
            proc = 90
            lngBadTaskCount = 0

            proc = 100
            ' Empty rows in the Tasks collection come back as Nothing, and they are skipped along
            ' with inactive tasks.
            For Each tSk In objProject.Application.ActiveProject.Tasks

                proc = 110
                If tSk Is Nothing OrElse Not tSk.Active Then Continue For
                proc = 120
                ' n counts only active tasks, but the percentage divides by the total task count.
                ' With 200 active tasks out of 250, the last update shows 80%.
                n = n + 1
                proc = 130

                If n Mod 50 = 0 Then
                    'Update status
                    proc = 140
                    StatusBar(sCurrentStatus & " ... " & CStr(Math.Round(n / objProject.Application.ActiveProject.Tasks.Count * 100, 0)) & "% Complete")
                    proc = 150
                    ' DoEvents every 50 tasks lets the form repaint the status bar and stay
                    ' responsive during long scans.
                    System.Windows.Forms.Application.DoEvents()
                    proc = 160
                End If
                proc = 170
                ' This branch catches a baseline finish without a baseline start. An unset
                ' baseline date comes back as a non-date value, so IsDate separates set dates from
                ' unset ones.
                If Not IsDate(tSk.BaselineStart) And IsDate(tSk.BaselineFinish) Then
                    proc = 180
                    lngBadTaskCount = lngBadTaskCount + 1
                    proc = 190
                    InsertCurrentTag(sKey, Nothing, tSk)
                    proc = 200
                ElseIf IsDate(tSk.BaselineStart) And Not IsDate(tSk.BaselineFinish) Then
                    proc = 220
                    lngBadTaskCount = lngBadTaskCount + 1
                    proc = 230
                    InsertCurrentTag(sKey, Nothing, tSk)
                    proc = 240
                ElseIf tSk.BaselineStart > tSk.BaselineFinish Then
                    proc = 260
                    lngBadTaskCount = lngBadTaskCount + 1
                    proc = 270
                    InsertCurrentTag(sKey, Nothing, tSk)
                    proc = 280
                Else
                    proc = 300
                    ' Only tasks whose baseline dates passed the checks above reach the duration
                    ' checks, and the baseline duration must be numeric.
                    If Not IsNumeric(tSk.BaselineDuration) Then
                        proc = 310
                        lngBadTaskCount = lngBadTaskCount + 1
                        proc = 320
                        InsertCurrentTag(sKey, Nothing, tSk)
                        proc = 330
                    Else
                        proc = 350
                        ' The displayed baseline duration text must not be empty.
                        If String.IsNullOrEmpty(tSk.BaselineDurationText.ToString) Then
                            proc = 360
                            lngBadTaskCount = lngBadTaskCount + 1
                            proc = 370
                            InsertCurrentTag(sKey, Nothing, tSk)
                            proc = 380
                        Else
                            proc = 400
                            sText = tSk.BaselineDurationText.ToString
                            proc = 410
                            bIsDigit = False
                            proc = 420
                            bIsSpecial = False
                            proc = 430
                            ' Any character that is not a letter, digit, whitespace or "." sets
                            ' bIsSpecial, and any digit sets bIsDigit. For example, "5 days"
                            ' passes, "days" fails for lacking a digit, and "5 days?" fails
                            ' because "?" counts as special.
                            For x = 0 To sText.Length - 1
                                proc = 440
                                If Not (Char.IsLetterOrDigit(sText(x))) And Not (Char.IsWhiteSpace(sText(x))) And CStr(sText(x)) <> "." Then
                                    proc = 450
                                    bIsSpecial = True
                                    proc = 460
                                ElseIf Char.IsDigit(sText(x)) Then
                                    proc = 470
                                    bIsDigit = True
                                    proc = 480
                                End If
                                proc = 490
                            Next
                            proc = 500
                            ' The text is rejected when it has no digit or has any special
                            ' character.
                            If Not bIsDigit Or bIsSpecial Then
                                proc = 510
                                lngBadTaskCount = lngBadTaskCount + 1
                                proc = 520
                                InsertCurrentTag(sKey, Nothing, tSk)
                                proc = 530
                            Else
                                proc = 550
                                proc = 560
                                ' The start text must equal the date formatted with the project's
                                ' default date format. A mismatch is counted, and Continue For
                                ' skips the finish checks so the task is tagged once.
                                If IsDate(tSk.BaselineStart) Then
                                    proc = 570
                                    aText = tSk.BaselineStartText
                                    If aText <> objProject.DateFormat(tSk.BaselineStart, objProject.DefaultDateFormat) Then
                                        proc = 580
                                        lngBadTaskCount = lngBadTaskCount + 1
                                        proc = 590
                                        InsertCurrentTag(sKey, Nothing, tSk)
                                        proc = 600
                                        Continue For
                                    End If
                                    proc = 620
                                Else
                                    proc = 630
                                    ' With no baseline start date, the displayed text must equal
                                    ' the raw value converted with CStr.
                                    If tSk.BaselineStartText <> CStr(tSk.BaselineStart) Then
                                        proc = 640
                                        lngBadTaskCount = lngBadTaskCount + 1
                                        proc = 650
                                        InsertCurrentTag(sKey, Nothing, tSk)
                                        proc = 660
                                        Continue For
                                    End If
                                    proc = 680
                                End If
                                proc = 690
                                ' The baseline finish is checked the same way as the start.
                                If IsDate(tSk.BaselineFinish) Then
                                    proc = 700
                                    aText = tSk.BaselineFinishText
                                    If aText <> objProject.DateFormat(tSk.BaselineFinish, objProject.DefaultDateFormat) Then
                                        proc = 710
                                        lngBadTaskCount = lngBadTaskCount + 1
                                        proc = 720
                                        InsertCurrentTag(sKey, Nothing, tSk)
                                        proc = 730
                                        Continue For
                                    End If
                                    proc = 750
                                Else
                                    proc = 760
                                    ' With no baseline finish date, the text is compared with CStr
                                    ' of the raw value, as for the start.
                                    If tSk.BaselineFinishText <> CStr(tSk.BaselineFinish) Then
                                        proc = 770
                                        lngBadTaskCount = lngBadTaskCount + 1
                                        proc = 780
                                        InsertCurrentTag(sKey, Nothing, tSk)
                                        proc = 790
                                        Continue For
                                    End If
                                    proc = 810
                                End If
                                proc = 820
                            End If
                        End If
                    End If
                End If
            Next
            proc = 830
            ' Assigning to the function name sets the return value. The branches above are
            ' mutually exclusive and the Continue For statements end each task's checks early, so
            ' each task adds at most one to the count.
            check_BRIDEVIK_InvalidBSLData = lngBadTaskCount
            proc = 840
        Catch ex As Exception
            proc = 850
            If Not ex.Data.Contains("Procedure") Then
                proc = 860
                ex.Data.Add("Procedure", "check_BRIDEVIK_InvalidBSLData")
                proc = 870
                ex.Data.Add("ERL", Err.Erl.ToString)
                proc = 880
            End If
            proc = 890
            Throw ex
        End Try

    End Function


End Class
