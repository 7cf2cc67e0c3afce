Public Class 抽样随机

End Class
