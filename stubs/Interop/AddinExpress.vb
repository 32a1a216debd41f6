' Stand-in for the Add-in Express framework (AddinExpress.MSO), which cannot be had here. It holds the
' module base class, the ribbon, command-bar, keyboard-shortcut and Project-event components with the
' members the add-in sets or handles, and Connect, by which the host start hands its Application to a module.

Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        ohaProject = 128
    End Enum

    <Flags> Public Enum ADXRibbons
        ADXRibbon_Project = 1
    End Enum

    Public Enum ADXRibbonXControlSize
        ADXRibbonXControlSizeRegular
        ADXRibbonXControlSizeLarge
    End Enum

    Public Enum ADXMsoButtonStyle
        adxMsoButtonAutomatic
        adxMsoButtonIconAndCaption = 3
    End Enum

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    ''' <summary>Base of the add-in module: holds the host's Application once the host connects.</summary>
    Public Class ADXAddinModule
        Inherits Component

        Public Shared Property CurrentInstance As ADXAddinModule
        Public Property HostApplication As Object
        Public Property AddinName As String
        Public Property HandleShortcuts As Boolean
        Public Property [Namespace] As String
        Public Property RegisterForAllUsers As Boolean
        Public Property SupportedApps As ADXOfficeHostApp

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        ''' <summary>
        ''' Empty in this stub, so nothing is registered, unlike Add-in Express, where it writes the
        ''' add-in's registration for its Office hosts when the assembly is registered for COM.
        ''' </summary>
        Public Shared Sub ADXRegister(t As Type)
        End Sub

        ''' <summary>
        ''' Also empty here, so no registration is removed.
        ''' </summary>
        Public Shared Sub ADXUnregister(t As Type)
        End Sub

        ''' <summary>What the host does on load: makes this the current module and wires its event
        ''' components to the host Application.</summary>
        Public Sub Connect(app As Microsoft.Office.Interop.MSProject.Application)
            HostApplication = app
            CurrentInstance = Me
            For Each c In GetContainer().Components.OfType(Of ADXProjectAppEvents)()
                c.Attach(app)
            Next
        End Sub
    End Class

    ''' <summary>Common part of the ribbon and command-bar components.</summary>
    Public Class ADXControlComponent
        Inherits Component
        Implements IRibbonControl

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Caption As String
        Public Property Id As String Implements IRibbonControl.Id
        Public ReadOnly Property Controls As New List(Of ADXControlComponent)
        Public Property Enabled As Boolean = True
        Public Property ImageMso As String
        Public Property Image As Integer = -1
        Public Property ImageList As ImageList
        Public Property ImageTransparentColor As Color
        Public Property Ribbons As ADXRibbons
        Public Property Size As ADXRibbonXControlSize
        Public Property ScreenTip As String
        Public Property TooltipText As String
        Public Property ControlTag As String
        Public Property Style As ADXMsoButtonStyle
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
        Public Property BeginGroup As Boolean
        Public Property BeforeID As Integer
        Public Property CommandBarName As String
        Public Property CommandBarTag As String
        Public Property SupportedApp As ADXOfficeHostApp
        Public Property SupportedApps As ADXOfficeHostApp
        Public Property InsertAfterIdMso As String
        Public Property [Shared] As Boolean

        Public Event OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)

        ''' <summary>What a click on the control in the host does.</summary>
        Public Sub Click()
            ' The pressed argument is always False here, unlike the real ribbon, which passes the
            ' pressed state of a toggle button.
            RaiseEvent OnClick(Me, Me, False)
        End Sub
    End Class

    Public Class ADXRibbonTab
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButton
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSplitButton
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonMenu
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXCommandBar
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXMainMenu
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXCommandBarPopup
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXCommandBarButton
        Inherits ADXControlComponent
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A keyboard shortcut; the host raises Action when its keys are pressed.</summary>
    Public Class ADXKeyboardShortcut
        Inherits Component

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property ShortcutText As String
        Public Property SupportedApps As ADXOfficeHostApp

        Public Event Action(sender As Object)

        Public Sub Press()
            RaiseEvent Action(Me)
        End Sub
    End Class

    ''' <summary>Passes the host Application's window and close events on to the module.</summary>
    Public Class ADXProjectAppEvents
        Inherits Component

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Event WindowActivate(sender As Object, hostObj As Object)
        Public Event ApplicationBeforeClose(sender As Object, info As Object)

        Friend Sub Attach(app As Microsoft.Office.Interop.MSProject.Application)
            AddHandler app.WindowActivated, Sub(w) RaiseEvent WindowActivate(Me, w)
            AddHandler app.Closing, Sub() RaiseEvent ApplicationBeforeClose(Me, Nothing)
        End Sub
    End Class

End Namespace
