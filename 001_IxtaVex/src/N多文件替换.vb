Public Class N多文件替换

End Class
