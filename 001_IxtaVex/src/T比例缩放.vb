Public Class T比例缩放

End Class
