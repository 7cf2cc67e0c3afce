Public Class Excel格式转换

End Class
