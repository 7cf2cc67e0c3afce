Public Class 序号

End Class
