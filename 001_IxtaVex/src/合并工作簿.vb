Public Class 合并工作簿

End Class
