Public Class Z添加序号

End Class
