Public Class 移动工作表

End Class
