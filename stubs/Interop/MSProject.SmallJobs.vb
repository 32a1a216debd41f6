' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the top pane's view
' and its screen type, which Inspect Schedule, Export BCR and Set/Release Milestones read before they filter,
' the selected column with FillDown, and constraint types by name, as Set/Release Milestones uses them.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class Window
        Friend Project As Project
        ''' <summary>The pane showing the active project's current view.</summary>
        Public ReadOnly Property TopPane As Pane
            Get
                Return New Pane With {.View = New View With {.Name = Project.CurrentView}}
            End Get
        End Property
    End Class

    Partial Public Class Pane
        Public Property View As View
    End Class

    Partial Public Class View
        ''' <summary>PjViewScreen values of the built-in views that are not Gantt charts.</summary>
        Private Shared ReadOnly Screens As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
            {"Task Sheet", 5}, {"Task Usage", 14}, {"Task Form", 4}, {"Network Diagram", 2}, {"Calendar", 13},
            {"Resource Sheet", 7}, {"Resource Usage", 15}, {"Resource Form", 6}, {"Resource Graph", 8}}

        Public Property Name As String
        ''' <summary>The view's screen type; views not listed above are Gantt charts.</summary>
        Public ReadOnly Property Screen As PjViewScreen
            Get
                Return CType(If(Screens.ContainsKey(Name), Screens(Name), PjViewScreen.pjGantt), PjViewScreen)
            End Get
        End Property
    End Class

    Partial Public Class _MSProject
        ''' <summary>The column named by the last SelectTaskColumn or SelectTaskField.</summary>
        Private SelectedColumn As String = "Name"

        ''' <summary>Copies the selected column's value from the top (or bottom) selected row into the other selected rows.</summary>
        Public Function FillDown(Optional Down As Boolean = True) As Boolean
            If Selected.Count = 0 Then Return True
            Dim id = FieldNameToFieldConstant(SelectedColumn)
            Dim value = If(Down, Selected.First(), Selected.Last()).GetField(id)
            For Each t In Selected
                t.SetField(id, value)
            Next
            Return True
        End Function
    End Class

    Partial Public Class Task
        ''' <summary>The constraint types by PjConstraint value, as Project shows and accepts them.</summary>
        Friend Shared ReadOnly ConstraintNames As String() = {"As Soon As Possible", "As Late As Possible", "Must Start On", "Must Finish On",
            "Start No Earlier Than", "Start No Later Than", "Finish No Earlier Than", "Finish No Later Than"}
    End Class

End Namespace
