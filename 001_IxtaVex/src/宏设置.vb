''' <summary>
''' Chooses the database kind of the macro buttons (SQLITE or another) and whether macros load.
''' </summary>
Public Class 宏设置

    Private Sub 宏设置_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SQLITE.Checked = PublicMangeVariable.dbtype = "SQLITE"
        其他.Checked = Not SQLITE.Checked
        加载宏.Checked = PublicMangeVariable.ifLoadMacro = "True"
    End Sub

    Private Sub 确定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 确定.Click
        PublicMangeVariable.dbtype = If(SQLITE.Checked, "SQLITE", "其他")
        PublicMangeVariable.ifLoadMacro = If(加载宏.Checked, "True", "False")
        Me.Close()
    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        Me.Close()
    End Sub
End Class
