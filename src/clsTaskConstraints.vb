' Gather copies one Project task's unique ID and constraint kind into string properties, turning
' each listed constraint type into an upper-case label. It then picks which task date, if any,
' becomes ConstraintDate.
Imports Microsoft.Office.Interop.MSProject

Public Class clsTaskConstraints
    Public Property TaskID As String
    Public Property ConstraintTypeID As String
    Public Property OtherConstraintType As String
    Public Property ConstraintDate As String

    Public Sub Gather(msTask As Task)

        TaskID = msTask.UniqueID

        OtherConstraintType = Nothing

        Select Case msTask.ConstraintType
            Case PjConstraint.pjALAP
                ConstraintTypeID = "AS_LATE_AS_POSSIBLE"

            Case PjConstraint.pjSNET
                ConstraintTypeID = "START_NO_EARLIER_THAN"

            Case PjConstraint.pjSNLT
                ConstraintTypeID = "START_NO_LATER_THAN"

            Case PjConstraint.pjFNET
                ConstraintTypeID = "FINISH_NO_EARLIER_THAN"

            Case PjConstraint.pjFNLT
                ConstraintTypeID = "FINISH_NO_LATER_THAN"

            Case PjConstraint.pjMSO
                ConstraintTypeID = "MUST_START_ON"

            Case PjConstraint.pjMFO
                ConstraintTypeID = "MUST_FINISH_ON"

            ' Any other constraint type gives "DEADLINE" only when the task's deadline is a date.
            ' Otherwise ConstraintTypeID keeps whatever value it already held.
            Case Else
                If IsDate(msTask.Deadline) Then
                    ConstraintTypeID = "DEADLINE"
                End If

        End Select
        ' As late as possible leaves ConstraintDate untouched. Every other outcome, including an
        ' unmatched type with no deadline, formats the task's constraint date.
        If ConstraintTypeID = "DEADLINE" Then
            ConstraintDate = FormatDate(msTask.Deadline)
        ElseIf ConstraintTypeID = "AS_LATE_AS_POSSIBLE" Then
        Else
            ConstraintDate = FormatDate(msTask.ConstraintDate)
        End If

    End Sub

End Class
