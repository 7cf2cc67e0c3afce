Public Class N批注

End Class
