Public Class 批量页眉

End Class
