Public Class N正则查找替换

End Class
