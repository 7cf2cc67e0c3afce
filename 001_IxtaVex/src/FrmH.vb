Public Class FrmH

End Class
