' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the active window's top
' pane and the screen type of its view, which Inspect Schedule reads before it applies a filter. The host
' shows the tasks as a Gantt Chart.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Window
        Public ReadOnly Property TopPane As New Pane
    End Class

    Partial Public Class Pane
        Public ReadOnly Property View As New View
    End Class

    Partial Public Class View
        Public ReadOnly Property Screen As PjViewScreen = PjViewScreen.pjGantt
    End Class

End Namespace
