Public Class 图片调整

End Class
