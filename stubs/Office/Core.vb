' Stand-in for Office's shared types (Microsoft.Office.Core): the ribbon callback interfaces
' and the enumerations that the add-ins name.
Namespace Core

    Public Interface IRibbonExtensibility
        Function GetCustomUI(RibbonID As String) As String
    End Interface

    Public Interface IRibbonUI
        Sub Invalidate()
        Sub InvalidateControl(ControlID As String)
    End Interface

    Public Interface IRibbonControl
        ReadOnly Property Id As String
        ReadOnly Property Tag As String
        ReadOnly Property Context As Object
    End Interface

    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum

    Public Enum MsoCTPDockPosition
        msoCTPDockPositionLeft = 0
        msoCTPDockPositionTop = 1
        msoCTPDockPositionRight = 2
        msoCTPDockPositionBottom = 3
        msoCTPDockPositionFloating = 4
    End Enum

    Public Enum MsoFileDialogType
        msoFileDialogOpen = 1
        msoFileDialogSaveAs = 2
        msoFileDialogFilePicker = 3
        msoFileDialogFolderPicker = 4
    End Enum

    ''' <summary>
    ''' Only msoFalse and msoTrue exist here; Office's MsoTriState also has msoCTrue (1),
    ''' msoTriStateMixed (-2) and msoTriStateToggle (-3).
    ''' </summary>
    Public Enum MsoTriState
        msoFalse = 0
        msoTrue = -1
    End Enum

    Public Class COMAddIn
        Public Property Description As String
        Public Property ProgId As String
        Public Property Connect As Boolean
        Public Property [Object] As Object
    End Class

End Namespace
