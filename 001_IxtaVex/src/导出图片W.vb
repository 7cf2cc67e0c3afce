Public Class 导出图片W

End Class
