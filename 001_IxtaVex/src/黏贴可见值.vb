Public Class 黏贴可见值

End Class
