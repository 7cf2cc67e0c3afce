Public Class T表格图片

End Class
