Public Class 向下合并空白行

End Class
