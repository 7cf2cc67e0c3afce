Public Class 千分符

End Class
