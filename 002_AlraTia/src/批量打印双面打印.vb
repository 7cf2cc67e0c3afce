Public Class 批量打印双面打印

End Class
