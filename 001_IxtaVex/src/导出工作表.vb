Public Class 导出工作表

End Class
