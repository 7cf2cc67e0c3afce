Namespace gRmXDc1CmLCBuD4rdh

    ''' <summary>
    ''' State of the navigation pane and of the help buttons of Ribbon1: the side the pane docks
    ''' on, whether sheets are listed, the pane of each workbook and the one shared pane.
    ''' </summary>
    Public Module QZHpoNLbr2KlVpkVIj
        ''' <summary>The action FrmH asks to confirm, and what it confirmed.</summary>
        Public PendingAction, EHlhKTfQgs As String
        Public mU3ipDoR7c, qiu34JTSSK As String
        ''' <summary>The pane's side, "'右侧'" or "'左侧'", and "True" when sheets are listed.</summary>
        Public PaneSide, ListSheets As String
        ''' <summary>The pane's state "开启"/"关闭"; PaneClosed is "关闭" while it is closed, else empty.</summary>
        Public PaneState, PaneClosed As String
        ''' <summary>Set once the shared pane has been added.</summary>
        Public SharedPaneAdded As String
        ''' <summary>The trial user and code saved beside the pane's state.</summary>
        Public ngiehIbRIf As String
        Public Mk4etnAytp As String = "请填试用版代号"
        ''' <summary>The host's version; above 14 each workbook gets its own pane.</summary>
        Public kv4wFYC5JT As Integer
        Public WorkbookPanes As New Dictionary(Of String, Microsoft.Office.Tools.CustomTaskPane)
        ''' <summary>The control of the one shared pane.</summary>
        Public SharedPaneControl As New PaneControl

        ''' <summary>Keeps the shared pane as the add-in's TaskPane.</summary>
        Public Sub SetSharedPane(ByVal pane As Microsoft.Office.Tools.CustomTaskPane)
            Globals.ThisAddIn.TaskPane = pane
        End Sub

        ''' <summary>The shared pane, kept as the add-in's TaskPane.</summary>
        Public Function SharedPane() As Microsoft.Office.Tools.CustomTaskPane
            Return Globals.ThisAddIn.TaskPane
        End Function
    End Module

End Namespace
