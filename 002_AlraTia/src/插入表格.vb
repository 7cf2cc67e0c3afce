Public Class 插入表格

End Class
