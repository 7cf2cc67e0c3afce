Public Class 关于软件

End Class
