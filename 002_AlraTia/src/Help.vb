''' <summary>What each ribbon group does.</summary>
Public Class Help
    Private Sub Help_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Seven group lines joined by CRLF, which a multiline TextBox needs for line breaks.
        TextBox1.Text = Join({"文档工具组：文档排版、中英标点、清除字符、拼音标注、千分符、求和、乘积。",
            "文档打印组：批量打印（单面、双面、灰度、指定页）、克隆文档、批量页眉、清除页脚和横线。",
            "文档维护组：删除指定页、插入表格、插入页码、双栏页码。",
            "文档转换组：格式转换、导出图片、页面和表格存为图片、批量重命名文件（前后缀、替换、序号、文本）、多文档查找替换。",
            "文档清理组：删除链接、删除图片、图片调整。",
            "小功能：□、勾、叉、黏贴值、更新值、数字大写（选中数字后写出金额大写）。",
            "其他：屏幕画笔、合并文档、推荐工具、清理设置、关于软件。"}, vbCrLf)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
