Public Class 文档排版

End Class
