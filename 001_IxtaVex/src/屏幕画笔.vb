Public Class 屏幕画笔

End Class
