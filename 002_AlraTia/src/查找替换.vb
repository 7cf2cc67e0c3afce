Public Class 查找替换

End Class
