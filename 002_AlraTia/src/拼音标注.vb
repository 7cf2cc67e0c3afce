Public Class 拼音标注

End Class
