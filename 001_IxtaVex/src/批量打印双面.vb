Public Class 批量打印双面

End Class
