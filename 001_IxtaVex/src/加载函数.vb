''' <summary>
''' Asks whether to load the function add-in ExcelF; 是 installs it and records the answer.
''' </summary>
Public Class 加载函数

    Private Sub 是_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 是.Click
        On Error Resume Next
        Globals.ThisAddIn.Application.AddIns.Add("ExcelF").Installed = True
        mao.LoadResult = "加载项"
        PublicMangeVariable.ifLoadMacro = "True"
        Me.Close()
    End Sub

    Private Sub 否_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 否.Click
        Me.Close()
    End Sub
End Class
