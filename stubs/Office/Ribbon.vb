' Stand-in for the VSTO runtime's ribbon types (Microsoft.Office.Tools.Ribbon): plain
' classes that hold the tabs, groups and buttons a designer builds, for OfficeHost to show.
Namespace Tools.Ribbon

    Public Class RibbonControlEventArgs
        Inherits EventArgs
        Public Property Control As RibbonControl
    End Class

    Public Delegate Sub RibbonControlEventHandler(sender As Object, e As RibbonControlEventArgs)

    Public Class RibbonFactory
        Public Function CreateRibbonTab() As RibbonTab
            Return New RibbonTab()
        End Function
        Public Function CreateRibbonGroup() As RibbonGroup
            Return New RibbonGroup()
        End Function
        Public Function CreateRibbonButton() As RibbonButton
            Return New RibbonButton()
        End Function
        Public Function CreateRibbonToggleButton() As RibbonToggleButton
            Return New RibbonToggleButton()
        End Function
    End Class

    Public Class RibbonControl
        Public Property Name As String
        Public Property Label As String
        Public Property Tag As Object
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
    End Class

    Public Class RibbonButton
        Inherits RibbonControl
        Public Event Click As RibbonControlEventHandler
        Public Property ScreenTip As String
        Public Property ShowImage As Boolean
        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize
        ''' <summary>Runs the handlers as a click on the button does.</summary>
        Public Overridable Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs With {.Control = Me})
        End Sub
    End Class

    ''' <summary>
    ''' Here a toggle button is a kind of RibbonButton, so a test for RibbonButton also matches it;
    ''' in VSTO both derive from RibbonControl separately.
    ''' </summary>
    Public Class RibbonToggleButton
        Inherits RibbonButton
        Public Property Checked As Boolean
        Public Overrides Sub PerformClick()
            Checked = Not Checked
            MyBase.PerformClick()
        End Sub
    End Class

    Public Class RibbonGroup
        Inherits RibbonControl
        Public ReadOnly Property Items As New List(Of RibbonControl)
    End Class

    Public Class RibbonTab
        Inherits RibbonControl
        Public Property ControlId As Object
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonBase
        Inherits System.ComponentModel.Component
        Private ReadOnly _factory As RibbonFactory
        Public Sub New(factory As RibbonFactory)
            _factory = factory
        End Sub
        Public ReadOnly Property Factory As RibbonFactory
            Get
                Return _factory
            End Get
        End Property
        Public Property Name As String
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As New List(Of RibbonTab)
        Public Event Load As EventHandler
        ''' <summary>Called by the host once the ribbon is shown.</summary>
        Public Sub OnLoad()
            RaiseEvent Load(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonCollectionBase
        Private ReadOnly _factory As RibbonFactory
        Public Sub New(factory As RibbonFactory)
            _factory = factory
        End Sub
        Private ReadOnly _made As New List(Of RibbonBase)
        ''' <summary>The one ribbon of type T, made on first use.</summary>
        Public Function GetRibbon(Of T As {RibbonBase, New})() As T
            Dim found = _made.OfType(Of T)().FirstOrDefault()
            If found Is Nothing Then
                found = New T()
                _made.Add(found)
            End If
            Return found
        End Function
    End Class

End Namespace
