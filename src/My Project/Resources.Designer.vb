'------------------------------------------------------------------------------
' Strongly typed access to the images in Resources.resx, as the resource designer writes it.
'------------------------------------------------------------------------------
Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("QuasaVia.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetImage(name As String) As System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property OthSettings_Create() As System.Drawing.Bitmap
            Get
                Return GetImage("OthSettings_Create")
            End Get
        End Property

        Friend ReadOnly Property OthSettings_Rename() As System.Drawing.Bitmap
            Get
                Return GetImage("OthSettings_Rename")
            End Get
        End Property

        Friend ReadOnly Property OthSettings_Save() As System.Drawing.Bitmap
            Get
                Return GetImage("OthSettings_Save")
            End Get
        End Property

        Friend ReadOnly Property OthSettings_Delete() As System.Drawing.Bitmap
            Get
                Return GetImage("OthSettings_Delete")
            End Get
        End Property

        Friend ReadOnly Property OthSettings_Exit() As System.Drawing.Bitmap
            Get
                Return GetImage("OthSettings_Exit")
            End Get
        End Property

        Friend ReadOnly Property StatusDateWarning() As System.Drawing.Bitmap
            Get
                Return GetImage("StatusDateWarning")
            End Get
        End Property
    End Module
End Namespace
