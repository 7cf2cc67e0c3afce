Public Class 清除页脚

End Class
