Public Class 分类插入行

End Class
