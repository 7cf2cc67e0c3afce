Public Class 抽样等距

End Class
