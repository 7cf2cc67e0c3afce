Public Class FrmMsg

End Class
