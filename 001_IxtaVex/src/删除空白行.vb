Public Class 删除空白行

End Class
