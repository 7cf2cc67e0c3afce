Public Class 中英标点

End Class
