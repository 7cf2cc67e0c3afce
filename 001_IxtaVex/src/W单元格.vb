Public Class W单元格

End Class
