Public Class W修改扩展名

End Class
