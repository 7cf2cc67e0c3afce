' Stand-in for the VSTO runtime (Microsoft.Office.Tools): the add-in base class that the
' host starts, the application factories and the custom task panes.
Namespace Tools

    Public MustInherit Class AddInBase
        Private ReadOnly _services As IServiceProvider

        Protected Sub New(factory As Object, serviceProvider As IServiceProvider, primaryCookie As String, identifier As String)
            _services = serviceProvider
        End Sub

        Public Event Startup As EventHandler
        Public Event Shutdown As EventHandler

        ''' <summary>The host object that the host hands in under its type.</summary>
        Protected Function GetHostItem(Of T)() As T
            Return CType(_services.GetService(GetType(T)), T)
        End Function

        Protected Overridable Sub Initialize()
        End Sub

        Protected Overridable Function CreateRibbonExtensibilityObject() As Core.IRibbonExtensibility
            Return Nothing
        End Function

        Protected Overridable Function CreateRibbonObjects() As Ribbon.RibbonBase()
            Return New Ribbon.RibbonBase() {}
        End Function

        ''' <summary>What the host calls to load the add-in: initialize, then Startup.</summary>
        Public Sub Start()
            Initialize()
            RaiseEvent Startup(Me, EventArgs.Empty)
        End Sub

        Public Sub [Stop]()
            RaiseEvent Shutdown(Me, EventArgs.Empty)
        End Sub

        Public Function GetRibbonExtensibility() As Core.IRibbonExtensibility
            Return CreateRibbonExtensibilityObject()
        End Function

        Public Function GetRibbons() As Ribbon.RibbonBase()
            Return CreateRibbonObjects()
        End Function
    End Class

    ''' <summary>A pane beside the sheet: the host docks the control it holds.</summary>
    Public Class CustomTaskPane
        Public Event VisibleChanged As EventHandler
        Public Event DockPositionChanged As EventHandler
        Private _visible As Boolean
        Private _dock As Core.MsoCTPDockPosition = Core.MsoCTPDockPosition.msoCTPDockPositionRight
        Public Sub New(control As UserControl, title As String, window As Object)
            Me.Control = control
            Me.Title = title
            Me.Window = window
        End Sub
        Public ReadOnly Property Control As UserControl
        Public ReadOnly Property Title As String
        Public ReadOnly Property Window As Object
        ''' <summary>
        ''' Width can be set at any dock position here; Office throws when it is set while the pane
        ''' is docked at the top or bottom.
        ''' </summary>
        Public Property Width As Integer = 200
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RaiseEvent VisibleChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property DockPosition As Core.MsoCTPDockPosition
            Get
                Return _dock
            End Get
            Set(value As Core.MsoCTPDockPosition)
                _dock = value
                RaiseEvent DockPositionChanged(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class CustomTaskPaneCollection
        Inherits System.Collections.ObjectModel.Collection(Of CustomTaskPane)
        ''' <summary>Raised for each pane added, so the host can dock it.</summary>
        Public Shared Event PaneAdded As EventHandler
        Public Overloads Function Add(control As UserControl, title As String) As CustomTaskPane
            Return Add(control, title, Nothing)
        End Function
        Public Overloads Function Add(control As UserControl, title As String, window As Object) As CustomTaskPane
            Dim pane As New CustomTaskPane(control, title, window)
            MyBase.Add(pane)
            RaiseEvent PaneAdded(pane, EventArgs.Empty)
            Return pane
        End Function
    End Class

End Namespace

Namespace Tools.Excel
    Public Class ApplicationFactory
        Private ReadOnly _ribbons As New Ribbon.RibbonFactory()
        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return _ribbons
        End Function
    End Class
End Namespace

Namespace Tools.Word
    Public Class ApplicationFactory
        Private ReadOnly _ribbons As New Ribbon.RibbonFactory()
        Public Function GetRibbonFactory() As Ribbon.RibbonFactory
            Return _ribbons
        End Function
    End Class
End Namespace
