Public Class 批量打印指定页

End Class
