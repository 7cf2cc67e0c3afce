Public Class 保护工作表

End Class
