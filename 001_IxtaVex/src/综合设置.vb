Public Class 综合设置

End Class
