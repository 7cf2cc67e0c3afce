Public Class Help

End Class
