Imports Microsoft.Office.Tools.Ribbon

Partial Class RibbonI
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'for most Windows.Forms class elements
        If container IsNot Nothing Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'Component initialization. Do not initialize any Windows.Forms controls within this method directly.
        InitializeComponent()
    End Sub

End Class

Partial Class ThisRibbonCollection

    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend ReadOnly Property Ribbon1() As RibbonI
        Get
            Return Me.GetRibbon(Of RibbonI)()
        End Get
    End Property
End Class
