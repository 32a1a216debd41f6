''' <summary>
''' Checks that About opens a form, while without activation the gated ribbon buttons and the Find
''' UID shortcut show nothing, open no Find UID form and write no CSV. Seen is cleared after About
''' so only their output counts.
''' </summary>
<TestFixture, NonParallelizable>
Public Class HostTests

    <Test>
    Public Sub AboutOpensAndGatedButtonsStayClosedWithoutActivation()
        Using host As New TestHost()
            host.Click("About")
            Assert.That(host.Seen, Has.Some.StartsWith("frmAbout"))
            host.Seen.Clear()
            For Each caption In {"Find UID", "Navigate Tasks", "Set/Release Milestones", "Other Utility Settings", "Export Calendars", "Initialize Project"}
                host.Click(caption)
            Next
            ' The shortcut for Find UID.
            SmallJobsTests.CtrlShiftF(host)
            Assert.That(host.Seen, [Is].Empty)
            Assert.That(Application.OpenForms.OfType(Of frmUID)(), [Is].Empty)
            Assert.That(Directory.GetFiles(host.Folder, "*.csv"), [Is].Empty)
        End Using
    End Sub

End Class
