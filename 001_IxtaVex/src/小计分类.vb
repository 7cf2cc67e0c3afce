Public Class 小计分类

End Class
