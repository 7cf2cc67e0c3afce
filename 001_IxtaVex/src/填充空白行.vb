Public Class 填充空白行

End Class
