Public Class 取消隐藏表

End Class
