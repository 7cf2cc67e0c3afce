Public Class TA4图

End Class
