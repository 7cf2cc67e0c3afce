Public Class 加载函数

End Class
