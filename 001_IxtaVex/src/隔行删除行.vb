Public Class 隔行删除行

End Class
