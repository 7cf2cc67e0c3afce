' Keeps the add-in's process-wide references in shared fields: the ThisAddIn instance and the
' ApplicationFactory, each assignable once, and a ribbon collection built from that factory the
' first time Ribbons is read. Ribbons therefore needs Factory to be set first; if Ribbons is read
' earlier, Globals.Factory is Nothing and the GetRibbonFactory call fails with a
' NullReferenceException. Nothing here resets a field, so the values last as long as the add-in
' stays loaded.
Imports Microsoft.Office.Tools.Word

''' <summary>
'''   提供对 ThisAddIn 类中全局变量的访问。
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class Globals

    ''' <summary>
    ''' The constructor is private and every member is Shared, so the class is only ever used
    ''' through its type name.
    ''' </summary>
    Private Sub New()
    End Sub

    Private Shared _ThisAddIn As ThisAddIn

    Friend Shared Property ThisAddIn() As ThisAddIn
        Get
            Return _ThisAddIn
        End Get
        Set(value As ThisAddIn)
            ' Write-once rule: a second assignment throws NotSupportedException even when it
            ' passes the same object. Assigning Nothing, however, leaves the field open for a
            ' later set.
            If _ThisAddIn Is Nothing Then
                _ThisAddIn = value
            Else
                Throw New NotSupportedException()
            End If
        End Set
    End Property

    Private Shared _factory As ApplicationFactory

    ''' <summary>
    '''   提供主机应用程序的最外部文档的 ApplicationFactory 实例。
    ''' </summary>
    Friend Shared Property Factory() As ApplicationFactory
        Get
            Return _factory
        End Get
        Set(value As ApplicationFactory)
            If _factory Is Nothing Then
                _factory = value
            Else
                Throw New NotSupportedException()
            End If
        End Set
    End Property

    ''' <summary>
    '''  检索 ThisRibbonCollection 类的实例，阐明此加载项定义的功能区。
    ''' </summary>
    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            If _ThisRibbonCollection Is Nothing Then
                ' The collection is built on the first read and reused afterwards, so every later
                ' read returns the same object.
                _ThisRibbonCollection = New ThisRibbonCollection(Globals.Factory.GetRibbonFactory())
            End If
            Return _ThisRibbonCollection
        End Get
    End Property

    Private Shared _ThisRibbonCollection As ThisRibbonCollection
End Class

''' <summary>
'''   你可以使用类中的成员（可用于添加或移除功能区或者检索 Ribbon X XML）阐明此加载项定义的功能区。该类应用作 Globals.Ribbons 的类型。
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "12.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub

End Class
