Public Class 替换

End Class
