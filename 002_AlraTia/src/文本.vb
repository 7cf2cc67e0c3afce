Public Class 文本

End Class
