Public Class 快速访问栏

End Class
