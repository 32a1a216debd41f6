' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): what CalculateProject
' does to the dates. It is not a scheduler: the dates a task has (from the file, or as a job set them) are the schedule
' for the duration it had then. When its duration changes, its finish moves by the change in working time,
' and the tasks linked after it move later by whatever the move leaves after the slack on each link; set the
' duration back and the dates go back. Nothing is pulled earlier than those dates but the finish of a task
' whose own duration shrank.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Project
        ''' <summary>Per task: the duration, start and finish it had when its dates were last set other than by CalculateProject.</summary>
        Private ReadOnly Planned As New Dictionary(Of Task, Object())
        ''' <summary>Per task: the start and finish CalculateProject left it with.</summary>
        Private ReadOnly Calculated As New Dictionary(Of Task, Object())

        Friend Sub Calculate()
            For Each t In AllTasks
                Dim c As Object() = Nothing
                If Not Calculated.TryGetValue(t, c) OrElse Not Equals(t.Raw("Start"), c(0)) OrElse Not Equals(t.Raw("Finish"), c(1)) Then
                    Planned(t) = {t.Duration, t.Raw("Start"), t.Raw("Finish")}
                End If
            Next
            Dim startMove As New Dictionary(Of Task, Double), finishMove As New Dictionary(Of Task, Double)
            For Each t In AllTasks
                Move(t, startMove, finishMove)
                Dim p = Planned(t)
                Dim s = Shifted(t, p(1), startMove(t)), f = Shifted(t, p(2), finishMove(t))
                If Not Equals(t.Raw("Start"), s) Then t.Values("Start") = s
                If Not Equals(t.Raw("Finish"), f) Then t.Values("Finish") = f
                Calculated(t) = {t.Raw("Start"), t.Raw("Finish")}
            Next
        End Sub

        ''' <summary>How far (working minutes) the task's start and finish move: the moves of its predecessors less the slack on each link, and its own duration change.</summary>
        Private Sub Move(t As Task, startMove As Dictionary(Of Task, Double), finishMove As Dictionary(Of Task, Double))
            If startMove.ContainsKey(t) Then Return
            startMove(t) = 0
            finishMove(t) = 0
            Dim p = Planned(t)
            Dim byStart = 0.0, byFinish = 0.0
            For Each l In t.Links.Where(Function(x) x.To Is t)
                Move(l.From, startMove, finishMove)
                Dim fromFinish = l.Type = PjTaskLinkType.pjFinishToStart OrElse l.Type = PjTaskLinkType.pjFinishToFinish
                Dim toFinish = l.Type = PjTaskLinkType.pjFinishToFinish OrElse l.Type = PjTaskLinkType.pjStartToFinish
                Dim moved = If(fromFinish, finishMove(l.From), startMove(l.From))
                Dim fromDate = Planned(l.From)(If(fromFinish, 2, 1)), toDate = p(If(toFinish, 2, 1))
                If moved <= 0 OrElse Not TypeOf fromDate Is Date OrElse Not TypeOf toDate Is Date Then Continue For
                Dim slack = Math.Max(0, CalendarOf(t).WorkingBetween(CDate(fromDate), CDate(toDate)) - CDbl(l.Lag))
                If toFinish Then byFinish = Math.Max(byFinish, moved - slack) Else byStart = Math.Max(byStart, moved - slack)
            Next
            Dim change = CDbl(t.Duration) - CDbl(p(0))
            startMove(t) = Math.Max(byStart, byFinish - change)
            finishMove(t) = startMove(t) + change
        End Sub

        Private Function Shifted(t As Task, d As Object, minutes As Double) As Object
            If minutes = 0 OrElse Not TypeOf d Is Date Then Return d
            Return CalendarOf(t).AddWorking(CDate(d), minutes)
        End Function

        Private Function CalendarOf(t As Task) As Calendar
            Return If(t.Calendar = "None", Calendar, BaseCalendars(t.Calendar))
        End Function
    End Class

End Namespace
