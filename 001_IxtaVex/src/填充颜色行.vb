Public Class 填充颜色行

End Class
