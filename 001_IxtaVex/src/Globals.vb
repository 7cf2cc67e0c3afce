''' <summary>
''' The VSTO-generated access to the add-in, its factory and its ribbons.
''' </summary>
Friend NotInheritable Class Globals

    Private Sub New()
    End Sub

    Friend Shared Property ThisAddIn As ThisAddIn

    Friend Shared Property Factory As Microsoft.Office.Tools.Excel.ApplicationFactory

    Private Shared _ribbons As ThisRibbonCollection

    Friend Shared ReadOnly Property Ribbons As ThisRibbonCollection
        Get
            If _ribbons Is Nothing Then _ribbons = New ThisRibbonCollection(Factory.GetRibbonFactory())
            Return _ribbons
        End Get
    End Property
End Class

''' <summary>The ribbons of this add-in, each made once.</summary>
Partial Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub

    Friend ReadOnly Property Ribbon1 As Ribbon1
        Get
            Return Me.GetRibbon(Of Ribbon1)()
        End Get
    End Property
End Class
