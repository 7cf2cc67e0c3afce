Public Class 宏设置

End Class
