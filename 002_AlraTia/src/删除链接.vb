Public Class 删除链接

End Class
