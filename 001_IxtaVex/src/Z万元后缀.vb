Public Class Z万元后缀

End Class
