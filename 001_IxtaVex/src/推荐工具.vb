Public Class 推荐工具

End Class
