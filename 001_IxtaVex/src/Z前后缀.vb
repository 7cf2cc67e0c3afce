Public Class Z前后缀

End Class
