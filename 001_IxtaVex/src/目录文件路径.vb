Public Class 目录文件路径

End Class
