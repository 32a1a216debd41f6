' Stand-in for Microsoft Project's object model (Microsoft.Office.Interop.MSProject): the Application member
' the status import calls to turn a duration typed as text ("5d", "3 days", "40h") into minutes.
Namespace Microsoft.Office.Interop.MSProject

    Partial Public Class _MSProject
        Public Function DurationValue(Duration As String) As Integer
            Return CInt(Fields.ParseDuration(Duration, ActiveProject.HoursPerDay * 60))
        End Function
    End Class

End Namespace
