' PLACEHOLDER (issue 5): delete when ImportStatus is written.
Partial Public Class frmBRIDEVIK_Status
    Private Sub ImportStatus()
    End Sub
End Class
