Public Class T填满单元格

End Class
