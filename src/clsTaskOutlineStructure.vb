''' <summary>
''' Copies a Microsoft Project task's outline level and unique ID, plus its outline parent's unique
''' ID when the task sits below level one.
''' </summary>
Public Class clsTaskOutlineStructure
    Public Property Level As Integer
    Public Property TaskID As String
    Public Property ParentTaskID As String
    Sub Gather(msTask As Microsoft.Office.Interop.MSProject.Task)
        Level = msTask.OutlineLevel
        TaskID = msTask.UniqueID
        ' Level-one tasks never set ParentTaskID, so it keeps any earlier value or stays Nothing.
        If msTask.OutlineLevel > 1 Then
            ParentTaskID = msTask.OutlineParent.UniqueID
        End If
    End Sub
End Class
