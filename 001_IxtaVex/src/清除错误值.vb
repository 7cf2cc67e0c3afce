Public Class 清除错误值

End Class
