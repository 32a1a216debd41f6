' Stand-in for the activation library (OBTERELActCom64). It takes the properties the add-in sets, never
' reports the add-in as activated, and has no update server to ask.
Namespace OBTERELActCom64

    Public Class ActivationObject
        Public Property FormTopPosition As Integer
        Public Property FormLeftPosition As Integer
        Public Property ApplicationName As String
        Public Property DisplayName As String
        Public Property SupportEmailAddress As String
        Public Property SupportPhoneNumber As String
        Public Property VersionNumberRev As String
        Public Property VersionNumberMinor As String
        Public Property VersionNumberMajor As String
        Public Property MaxUsesNumber As Integer

        Public ReadOnly Property IsActivated As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property UpdateAvailable As String
            Get
                Return "Not Connected"
            End Get
        End Property
    End Class

End Namespace
