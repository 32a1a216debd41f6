<TestFixture, NonParallelizable>
Public Class HostTests

    <Test>
    Public Sub AboutOpensAndGatedButtonsStayClosedWithoutActivation()
        Using host As New TestHost()
            host.Click("About")
            Assert.That(host.Seen, Has.Some.StartsWith("frmAbout"))
            host.Seen.Clear()
            host.Click("Find UID")
            Assert.That(host.Seen, [Is].Empty)
            Assert.That(Application.OpenForms.OfType(Of frmUID)(), [Is].Empty)
        End Using
    End Sub

End Class
