Public Class word格式转换

End Class
