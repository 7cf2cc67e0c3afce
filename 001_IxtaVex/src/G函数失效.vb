Public Class G函数失效

End Class
