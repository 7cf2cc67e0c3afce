Public Class 拆分单元格

End Class
