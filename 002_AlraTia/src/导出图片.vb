Public Class 导出图片

End Class
