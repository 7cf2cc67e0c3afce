Public Class 合并同名表

End Class
