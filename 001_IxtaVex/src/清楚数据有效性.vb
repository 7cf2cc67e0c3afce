Public Class 清楚数据有效性

End Class
