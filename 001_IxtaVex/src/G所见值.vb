Public Class G所见值

End Class
