Public Class T单元格行高

End Class
