Public Class 查找替换X

End Class
