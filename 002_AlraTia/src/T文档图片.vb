Public Class T文档图片

End Class
