' Gather reads one dependency link into the unique IDs of its predecessor and successor, a text
' relationship type and a lag duration. The lag calendar is always cleared.
Imports Microsoft.Office.Interop.MSProject

Public Class clsTaskRelationships


    Public Property PredecessorTaskID As String
    Public Property SuccessorTaskID As String
    Public Property RelationshipTypeID As String
    ''' /// <summary>
    ''' /// Number of hours this relationship lags. Default=0.
    ''' /// </summary>
    Public Property LagDuration As Decimal
    Public Property LagCalendarID As String


    Public Sub Gather(msDep As Microsoft.Office.Interop.MSProject.TaskDependency)

        PredecessorTaskID = msDep.From.UniqueID
        SuccessorTaskID = msDep.To.UniqueID

        LagCalendarID = Nothing
        ' A link type outside these four cases leaves RelationshipTypeID at its previous value.
        Select Case msDep.Type
            Case PjTaskLinkType.pjFinishToStart
                RelationshipTypeID = "FINISH_TO_START"
            Case PjTaskLinkType.pjFinishToFinish
                RelationshipTypeID = "FINISH_TO_FINISH"
            Case PjTaskLinkType.pjStartToFinish
                RelationshipTypeID = "START_TO_FINISH"
            Case PjTaskLinkType.pjStartToStart
                RelationshipTypeID = "START_TO_START"
        End Select

        ' A zero lag is stored directly as 0. Any other lag, including a negative one, is passed
        ' through MinsToHrs.
        If msDep.Lag <> 0 Then
            LagDuration = MinsToHrs(msDep.Lag)
        Else
            LagDuration = 0
        End If


    End Sub

End Class
