' Stand-in for the Microsoft Office core library (Microsoft.Office.Core): the document properties that
' Project keeps for each schedule, with the members the add-in calls.
Namespace Microsoft.Office.Core

    ''' <summary>
    ''' The Type enum is not checked against the Value in this stub, so any value can be stored
    ''' under any property type.
    ''' </summary>
    Public Enum MsoDocProperties
        msoPropertyTypeNumber = 1
        msoPropertyTypeBoolean = 2
        msoPropertyTypeDate = 3
        msoPropertyTypeString = 4
        msoPropertyTypeFloat = 5
    End Enum

    Public Class DocumentProperty
        Public Property Name As String
        Public Property Value As Object
        Public Property Type As MsoDocProperties = MsoDocProperties.msoPropertyTypeString
    End Class

    ''' <summary>A project's built-in or custom properties; an unknown name throws ArgumentException.</summary>
    Public Class DocumentProperties
        Implements IEnumerable

        Friend ReadOnly List As New List(Of DocumentProperty)

        Default Public ReadOnly Property Item(name As Object) As DocumentProperty
            Get
                ' A numeric argument is matched here as a name, whereas Office's
                ' DocumentProperties.Item also accepts a property's index number.
                Dim p = List.FirstOrDefault(Function(x) String.Equals(x.Name, CStr(name), StringComparison.OrdinalIgnoreCase))
                If p Is Nothing Then Throw New ArgumentException("No document property named " & CStr(name))
                Return p
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>
        ''' LinkToContent is ignored in this stub, whereas Office links the property to its
        ''' LinkSource when it is True.
        ''' </summary>
        Public Function Add(Name As String, LinkToContent As Boolean, Optional Type As MsoDocProperties = MsoDocProperties.msoPropertyTypeString, Optional Value As Object = Nothing) As DocumentProperty
            Dim p As New DocumentProperty With {.Name = Name, .Type = Type, .Value = Value}
            List.Add(p)
            Return p
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace
