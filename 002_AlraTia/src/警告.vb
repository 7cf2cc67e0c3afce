Public Class 警告

End Class
