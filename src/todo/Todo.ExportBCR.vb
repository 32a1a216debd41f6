' PLACEHOLDER (issue 6): delete when the Export BCR form is written.
Partial Public Class frmBRIDEVIK_ExportBCR
    Inherits System.Windows.Forms.Form
    Private Const ENDED As String = ""
    Private AllowedEVTS As String = ""
    Private Sub AddIssue(ByRef col() As LogicIssue, oTask As Object, sCause As String, bWarning As Boolean)
    End Sub
    Private Function IsMilestone(lID As Long) As Boolean
        Return False
    End Function
    Private Sub SafeFilter(sName As String)
    End Sub
End Class
