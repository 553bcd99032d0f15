' Stand-in for the VSTO runtime: the add-in base class, the ribbon types the designer uses, the
' factory behind Globals.Factory, and the loader that does what the runtime does for an add-in.
Imports System.ComponentModel

Namespace Microsoft.Office.Tools
    Public MustInherit Class AddInBase
        Inherits Component
        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler
        ''' <summary>The host application, handed in by the runtime before Initialize.</summary>
        Protected Friend HostApplication As Object

        Protected Friend Overridable Sub Initialize()
        End Sub

        Protected Friend Overridable Function CreateRibbonObjects() As Ribbon.RibbonBase()
            Return New Ribbon.RibbonBase() {}
        End Function

        Friend Sub OnStartup()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnShutdown()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>What the VSTO runtime does: construct the add-in, hand it the host, take its ribbons, raise Startup.</summary>
    Public Module AddInRuntime
        Public Function Load(ByVal addInType As Type, ByVal app As Microsoft.Office.Interop.Excel.Application) As AddInBase
            Dim addIn = CType(Activator.CreateInstance(addInType, True), AddInBase)
            addIn.HostApplication = app
            addIn.Initialize()
            For Each r In addIn.CreateRibbonObjects()
                r.Host = app
                app.Ribbons.Add(r)
            Next
            addIn.OnStartup()
            app.OnRibbonChanged()
            Return addIn
        End Function

        Public Sub Unload(ByVal addIn As AddInBase)
            addIn.OnShutdown()
        End Sub
    End Module
End Namespace

Namespace Microsoft.Office.Tools.Excel
    ''' <summary>The factory behind Globals.Factory.</summary>
    Public Class ApplicationFactory
        Private ReadOnly ribbonFactory As New Ribbon.RibbonFactory()

        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return ribbonFactory
        End Function
    End Class
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Enum RibbonControlIdType
        Office = 1
    End Enum

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonFactory
        Friend ReadOnly Ribbons As New List(Of RibbonBase)

        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function

        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function

        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs
    End Class

    Public MustInherit Class RibbonComponent
        Inherits Component
        Private _label As String = ""
        Public Property Name As String = ""
        Friend Shared Event TextChanged As EventHandler

        Public Property Label As String
            Get
                Return _label
            End Get
            Set(ByVal value As String)
                _label = value
                RaiseEvent TextChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' SuspendLayout, ResumeLayout and PerformLayout have empty bodies in this stub, so the
        ''' designer code's calls to them have no effect, whereas in VSTO they suspend and resume
        ''' the component's layout logic.
        ''' </summary>
        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(Optional ByVal performLayout As Boolean = True)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public MustInherit Class RibbonControl
        Inherits RibbonComponent
    End Class

    Public Class RibbonTab
        Inherits RibbonComponent
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
        Public ReadOnly Property ControlId As New RibbonControlId()
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonButton
        Inherits RibbonControl
        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize
        Public Property Image As Drawing.Image
        Public Property ShowImage As Boolean
        Public Property ScreenTip As String = ""
        Public Property SuperTip As String = ""
        Public Event Click As EventHandler(Of RibbonControlEventArgs)

        ''' <summary>What a user's click on the ribbon does.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs())
        End Sub
    End Class

    Public MustInherit Class RibbonBase
        Inherits Component
        Public Property Name As String = ""
        Public Property RibbonType As String = ""
        Public ReadOnly Property Tabs As New List(Of RibbonTab)
        Protected ReadOnly Property Factory As RibbonFactory
        Friend Host As Microsoft.Office.Interop.Excel.Application

        Protected Sub New(ByVal factory As RibbonFactory)
            Me.Factory = factory
            factory.Ribbons.Add(Me)
            AddHandler RibbonComponent.TextChanged, Sub() Host?.OnRibbonChanged()
        End Sub
    End Class

    ''' <summary>The add-in's ribbons, looked up by type among those its factory made.</summary>
    Public MustInherit Class RibbonCollectionBase
        Private ReadOnly factory As RibbonFactory

        Protected Sub New(ByVal factory As RibbonFactory)
            Me.factory = factory
        End Sub

        Protected Function GetRibbon(Of T As RibbonBase)() As T
            Return factory.Ribbons.OfType(Of T)().LastOrDefault()
        End Function
    End Class
End Namespace
