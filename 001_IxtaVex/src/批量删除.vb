Public Class 批量删除

End Class
