''' <summary>
''' Holds one error record as three strings, set once by the constructor and exposed only through
''' read-only properties, so the record stays fixed after creation.
''' </summary>
Public Class clsIPMDAR_Error
    Private _Severity As String
    ReadOnly Property Severity() As String
        Get
            Return _Severity
        End Get
    End Property
    Private _Description As String
    ReadOnly Property Description() As String
        Get
            Return _Description
        End Get
    End Property
    Private _RelatedFileName As String
    ReadOnly Property RelatedFileName() As String
        Get
            Return _RelatedFileName
        End Get
    End Property

    ''' <summary>
    ''' Stores each argument as given, with no checks, so Nothing passes through.
    ''' </summary>
    Public Sub New(ByVal sSeverity As String, ByVal sDesc As String, ByVal sFName As String)
        'this just sets the values
        _Severity = sSeverity
        _Description = sDesc
        _RelatedFileName = sFName
    End Sub
End Class
