Public Class 保留内容合并

End Class
