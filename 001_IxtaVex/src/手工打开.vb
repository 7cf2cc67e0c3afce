''' <summary>
''' The print-mode window shared by the ribbon and what it chose: xx = "AA" is single-sided;
''' 导出方式 = "AA" exports pictures into the workbook's folder.
''' </summary>
Public Module 手工打开
    Public xx, 导出方式 As String
    Private _frmE As FrmE

    Public ReadOnly Property FrmE As FrmE
        Get
            If _frmE Is Nothing OrElse _frmE.IsDisposed Then _frmE = New FrmE()
            Return _frmE
        End Get
    End Property
End Module
