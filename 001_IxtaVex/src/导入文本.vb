Public Class 导入文本

End Class
