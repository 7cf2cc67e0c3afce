Public Class N多文件内查找

End Class
