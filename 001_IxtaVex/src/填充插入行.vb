Public Class 填充插入行

End Class
