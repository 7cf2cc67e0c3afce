Public Class C名称加序号

End Class
