Public Class W前后缀

End Class
