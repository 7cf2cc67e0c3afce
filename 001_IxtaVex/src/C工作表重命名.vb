Public Class C工作表重命名

End Class
