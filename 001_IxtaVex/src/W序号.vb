Public Class W序号

End Class
