Public Class 批量打印

End Class
