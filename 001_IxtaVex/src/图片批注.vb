Public Class 图片批注

End Class
