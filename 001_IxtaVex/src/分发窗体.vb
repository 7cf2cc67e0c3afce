Public Class 分发窗体

End Class
