' PLACEHOLDER: delete when the form is written.
Public Class frmNavTasks
    Inherits System.Windows.Forms.Form
End Class
