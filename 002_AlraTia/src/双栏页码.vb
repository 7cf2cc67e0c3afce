Public Class 双栏页码

End Class
