Public Class FrmC

End Class
