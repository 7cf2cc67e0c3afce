Public Class C单元格内容

End Class
