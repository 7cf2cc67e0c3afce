Public Class TSC

End Class
