Public Class 删除图片

End Class
