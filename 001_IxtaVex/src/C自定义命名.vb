Public Class C自定义命名

End Class
