' PLACEHOLDER (issue 7): delete when PopulateFormItems is written.
Partial Public Class frmInspectSched
    Public Sub PopulateFormItems(sConfig As String, bReset As Boolean)
    End Sub
End Class
