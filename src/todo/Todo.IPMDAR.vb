' PLACEHOLDER: delete when the form is written.
Public Class frmIPMDAR
    Inherits System.Windows.Forms.Form
End Class
