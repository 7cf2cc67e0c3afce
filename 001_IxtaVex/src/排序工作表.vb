Public Class 排序工作表

End Class
