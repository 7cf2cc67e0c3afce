Public Class 清除字符

End Class
