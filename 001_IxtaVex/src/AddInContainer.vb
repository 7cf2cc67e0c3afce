Namespace Global.AddIn

    ''' <summary>
    ''' The name some ribbon files use for the running add-in; it is Globals.ThisAddIn.
    ''' </summary>
    Public Module AddInContainer
        Friend ReadOnly Property ThisAddIn As Global.IxtaVex.ThisAddIn
            Get
                Return Global.IxtaVex.Globals.ThisAddIn
            End Get
        End Property
    End Module

End Namespace
