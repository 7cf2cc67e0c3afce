Public Class Z日期间隔符

End Class
