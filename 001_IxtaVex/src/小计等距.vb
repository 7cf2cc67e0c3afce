Public Class 小计等距

End Class
