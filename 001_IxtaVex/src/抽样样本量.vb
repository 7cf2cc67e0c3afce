Public Class 抽样样本量

End Class
