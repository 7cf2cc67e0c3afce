Public Class Z隐藏

End Class
