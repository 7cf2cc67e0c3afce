Public Class 乘积

End Class
