Public Class 保护单元格区域

End Class
