Public Class 中新建组

End Class
