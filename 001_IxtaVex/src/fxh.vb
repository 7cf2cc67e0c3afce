Public Class fxh

End Class
