Public Class 批量打印g

End Class
