Public Class 删除指定页

End Class
