Public Class 合并工作表

End Class
