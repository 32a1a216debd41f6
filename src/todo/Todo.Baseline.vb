' PLACEHOLDER (issue 4): delete when ImportBaseEV is written.
Partial Public Class frmBRIDEVIK_Baseline
    Private Sub ImportBaseEV()
    End Sub
End Class
