Public Class FrmB

End Class
