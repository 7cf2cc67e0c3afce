Public Class InputDialog

End Class
