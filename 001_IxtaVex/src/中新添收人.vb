Public Class 中新添收人

End Class
