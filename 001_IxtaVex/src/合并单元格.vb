Public Class 合并单元格

End Class
