Public Class N查找替换

End Class
