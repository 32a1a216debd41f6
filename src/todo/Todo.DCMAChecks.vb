' PLACEHOLDER for branch inspect-dcma (issue 7): the eleven DCMA 14-point checks that branch writes, empty here
' so that PopulateFormItems' DCMA rows compile. The lead deletes this file when inspect-dcma is merged.
Partial Public Class frmInspectSched
    Public Function check_DCMA_Leads(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_HardConst(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_HighFloat(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_NegFloat(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_HighDur(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_InvalidDates(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_Resources(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_MissedTasks(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_CritPathTest(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_CPLI(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
    Public Function check_DCMA_BEI(ByVal sKey As String, Optional ByVal sExemptCode As String = "") As DCMACheck
    End Function
End Class
