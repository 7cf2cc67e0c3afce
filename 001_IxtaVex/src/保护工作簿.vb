Public Class 保护工作簿

End Class
