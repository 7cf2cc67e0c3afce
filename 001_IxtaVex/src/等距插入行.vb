Public Class 等距插入行

End Class
