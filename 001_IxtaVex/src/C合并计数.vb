Public Class C合并计数

End Class
