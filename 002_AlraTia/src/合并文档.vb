Public Class 合并文档

End Class
