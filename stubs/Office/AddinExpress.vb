' Stand-in for Add-in Express (AddinExpress.MSO): the module base class, the Outlook application
' events and the ribbon components that AddinModule and its designer file use. Components join the
' module's container, as the designer code builds them; the host example (Host.vb) raises the events.
Imports System.ComponentModel

Namespace AddinExpress.MSO

    ''' <summary>
    ''' Only this stub has RaiseAddinStartupComplete, RaiseStartup, RaiseItemSend and RaiseClick, so
    ''' the host example can raise these events itself; in Add-in Express the framework raises them
    ''' from Office and Outlook.
    ''' </summary>
    Public Enum ADXRibbons
        msrOutlookMailRead = 1
        msrOutlookMailCompose = 2
    End Enum

    Public Enum ADXRibbonXControlSize
        Regular = 0
        Large = 1
    End Enum

    Public Enum ADXOfficeHostApp
        ohaOutlook = 1
    End Enum

    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    Public Class ADXAddinModule
        Inherits Component

        Private Shared _CurrentInstance As ADXAddinModule

        Public Event AddinStartupComplete(sender As Object, e As EventArgs)

        Public Sub New()
            _CurrentInstance = Me
        End Sub

        Public Shared ReadOnly Property CurrentInstance As ADXAddinModule
            Get
                Return _CurrentInstance
            End Get
        End Property

        Public Property HostApplication As Object
        Public Property AddinName As String
        Public Property RegisterForAllUsers As Boolean
        Public Property SupportedApps As ADXOfficeHostApp

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        ''' <summary>Office registers a COM add-in here; the host example finds it by its ProgId instead.</summary>
        Public Shared Sub ADXRegister(t As Type)
        End Sub

        Public Shared Sub ADXUnregister(t As Type)
        End Sub

        Public Sub RaiseAddinStartupComplete()
            RaiseEvent AddinStartupComplete(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A component that joins the container it is given.</summary>
    Public Class ADXComponent
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
    End Class

    Public Class ADXOlItemSendEventArgs
        Inherits EventArgs

        Public Sub New(item As Object)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As Object
        Public Property Cancel As Boolean
    End Class

    Public Class ADXOutlookAppEvents
        Inherits ADXComponent

        Public Event Startup(sender As Object, e As EventArgs)
        Public Event ItemSend(sender As Object, e As ADXOlItemSendEventArgs)

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Sub RaiseStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Sub RaiseItemSend(e As ADXOlItemSendEventArgs)
            RaiseEvent ItemSend(Me, e)
        End Sub
    End Class

    Public Class ADXRibbonControl
        Inherits ADXComponent
        Implements IRibbonControl

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property Id As String Implements IRibbonControl.Id
        Public Property Caption As String
        Public Property Ribbons As ADXRibbons
        Public Property ImageTransparentColor As Color
        Public ReadOnly Property Controls As New List(Of ADXRibbonControl)
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property IdMso As String
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property InsertBeforeId As String
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl

        Public Event OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Property Image As Integer
        Public Property ImageList As ImageList
        Public Property Size As ADXRibbonXControlSize

        Public Sub RaiseClick()
            RaiseEvent OnClick(Me, Me, False)
        End Sub
    End Class

End Namespace
