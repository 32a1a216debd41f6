' PLACEHOLDER (issue 3): delete when frmBRIDEVIK_Settings is written.
Public Class frmBRIDEVIK_Settings
    Inherits System.Windows.Forms.Form
End Class
