Public Class Z文字上下标

End Class
