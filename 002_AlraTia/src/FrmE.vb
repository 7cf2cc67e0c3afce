Public Class FrmE

End Class
