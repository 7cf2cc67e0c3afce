Public Class 快速录入

End Class
