' PLACEHOLDER (issue 8): delete when the IPMDAR settings helpers are written.
Partial Public Class frmIPMDAR_Settings
    Private Function GetFieldDisplayText(sField As String) As String
        Return sField
    End Function
    Private Function IsDefaultTxtBoxValue(sText As String) As Boolean
        Return False
    End Function
    Private Function GetPopTypesFromTag(sTag As String) As String()
        Return Nothing
    End Function
End Class
