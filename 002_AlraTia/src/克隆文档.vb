Public Class 克隆文档

End Class
