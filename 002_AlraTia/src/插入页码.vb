Public Class 插入页码

End Class
