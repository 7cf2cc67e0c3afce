Public Class ATS

End Class
