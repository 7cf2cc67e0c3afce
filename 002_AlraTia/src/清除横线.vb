Public Class 清除横线

End Class
