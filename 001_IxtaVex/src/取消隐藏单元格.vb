Public Class 取消隐藏单元格

End Class
