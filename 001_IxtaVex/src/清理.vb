Public Class 清理

End Class
