' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the active window's
' top pane and the screen type of the view shown in it (a Gantt view, the Task Sheet or another view), which
' Export BCR reads before it filters the task table.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Window
        Friend Project As Project

        Public ReadOnly Property TopPane As Pane
            Get
                Dim sView = Project.CurrentView
                Dim screen = If(sView.Contains("Gantt"), PjViewScreen.pjGantt, If(sView = "Task Sheet", PjViewScreen.pjTaskSheet, CType(0, PjViewScreen)))
                Return New Pane With {.View = New View With {.Screen = screen}}
            End Get
        End Property
    End Class

    Partial Public Class Pane
        Public Property View As View
    End Class

    Partial Public Class View
        Public Property Screen As PjViewScreen
    End Class

End Namespace
