Public Class 克隆工作表

End Class
