Public Class 查找

End Class
