' Part of OfficeHost: loads an add-in as its Office host does and keeps its ribbon buttons.
' Excel: the VSTO ribbons the add-in makes. Word: the XML that GetCustomUI gives, its
' callbacks called by name.

Public Class HostSession
    Implements IServiceProvider

    Public Property Excel As Excel.Application
    Public Property Word As Word.Application
    Public Property AddIn As Microsoft.Office.Tools.AddInBase
    ''' <summary>Tab label, group label, buttons in ribbon order.</summary>
    Public ReadOnly Tabs As New List(Of RibbonTabView)

    Public Function GetService(serviceType As Type) As Object Implements IServiceProvider.GetService
        If serviceType Is GetType(Excel.Application) Then Return Excel
        If serviceType Is GetType(Word.Application) Then Return Word
        Return Nothing
    End Function

    Public Shared Function StartExcel(Optional workbook As String = Nothing) As HostSession
        Dim s As New HostSession With {.Excel = New Excel.Application() With {.FormulaResults = AddressOf Formulas.Result}}
        If String.IsNullOrEmpty(workbook) Then s.Excel.Workbooks.Add() Else s.Excel.Workbooks.Open(workbook)
        Dim factory As New Microsoft.Office.Tools.Excel.ApplicationFactory()
        s.AddIn = New IxtaVex.ThisAddIn(factory, s)
        s.AddIn.Start()
        For Each ribbon In s.AddIn.GetRibbons()
            For Each t In ribbon.Tabs
                Dim view As New RibbonTabView With {.Label = t.Label}
                For Each group In t.Groups
                    Dim g As New RibbonGroupView With {.Label = group.Label}
                    For Each item In group.Items.OfType(Of RibbonButton)()
                        Dim b = item
                        g.Buttons.Add(New RibbonButtonView With {.Label = b.Label, .Toggle = TypeOf b Is RibbonToggleButton, .Click = Sub() b.PerformClick()})
                    Next
                    view.Groups.Add(g)
                Next
                s.Tabs.Add(view)
            Next
            ribbon.OnLoad()
        Next
        Return s
    End Function

    Public Shared Function StartWord(Optional document As String = Nothing) As HostSession
        Dim s As New HostSession With {.Word = New Word.Application()}
        If String.IsNullOrEmpty(document) Then s.Word.Documents.Add() Else s.Word.Documents.Open(document)
        Dim factory As New Microsoft.Office.Tools.Word.ApplicationFactory()
        s.AddIn = New AlraTia.ThisAddIn(factory, s)
        s.AddIn.Start()
        Dim ext = s.AddIn.GetRibbonExtensibility()
        Dim ui = XDocument.Parse(ext.GetCustomUI("Microsoft.Word.Document"))
        Dim ns = ui.Root.Name.Namespace
        For Each t In ui.Descendants(ns + "tab")
            Dim view As New RibbonTabView With {.Label = CStr(t.Attribute("label"))}
            For Each group In t.Elements(ns + "group")
                Dim g As New RibbonGroupView With {.Label = CStr(group.Attribute("label"))}
                ' Only button elements directly inside a group are shown, each with its fixed
                ' label attribute. Office also shows toggle buttons, menus and other controls, and
                ' calls getLabel, getEnabled and similar callbacks; none of that happens here.
                For Each button In group.Elements(ns + "button")
                    Dim control As New RibbonControlStub(CStr(button.Attribute("id")), CStr(button.Attribute("tag")))
                    Dim action = CStr(button.Attribute("onAction"))
                    g.Buttons.Add(New RibbonButtonView With {.Label = CStr(button.Attribute("label")), .Click = Sub() CallByName(ext, action, CallType.Method, control)})
                Next
                view.Groups.Add(g)
            Next
            s.Tabs.Add(view)
        Next
        Dim onLoad = CStr(ui.Root.Attribute("onLoad"))
        If onLoad IsNot Nothing Then CallByName(ext, onLoad, CallType.Method, New RibbonUIStub())
        Return s
    End Function

    ''' <summary>Clicks the first button with this label (or "group/label"), as a user does.</summary>
    Public Sub Click(label As String)
        Dim b = Tabs.SelectMany(Function(t) t.Groups).SelectMany(Function(g) g.Buttons.Where(Function(x) label = x.Label OrElse label = g.Label & "/" & x.Label)).First()
        b.Click()
    End Sub
End Class

Public Class RibbonTabView
    Public Label As String
    Public ReadOnly Groups As New List(Of RibbonGroupView)
End Class

Public Class RibbonGroupView
    Public Label As String
    Public ReadOnly Buttons As New List(Of RibbonButtonView)
End Class

Public Class RibbonButtonView
    Public Label As String
    Public Toggle As Boolean
    Public Click As Action
End Class

''' <summary>What Office hands to a ribbon callback: the control clicked.</summary>
Public Class RibbonControlStub
    Implements Microsoft.Office.Core.IRibbonControl
    Private ReadOnly _id As String, _tag As String
    Public Sub New(id As String, tag As String)
        _id = id
        _tag = tag
    End Sub
    Public ReadOnly Property Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Get
            Return _id
        End Get
    End Property
    Public ReadOnly Property Tag As String Implements Microsoft.Office.Core.IRibbonControl.Tag
        Get
            Return _tag
        End Get
    End Property
    Public ReadOnly Property Context As Object Implements Microsoft.Office.Core.IRibbonControl.Context
        Get
            ' Always Nothing, where Office passes the window that holds the ribbon.
            Return Nothing
        End Get
    End Property
End Class

''' <summary>What Office hands to onLoad; the ribbon here is drawn once, so there is nothing to redraw.</summary>
Public Class RibbonUIStub
    Implements Microsoft.Office.Core.IRibbonUI
    Public Sub Invalidate() Implements Microsoft.Office.Core.IRibbonUI.Invalidate
    End Sub
    Public Sub InvalidateControl(ControlID As String) Implements Microsoft.Office.Core.IRibbonUI.InvalidateControl
    End Sub
End Class
