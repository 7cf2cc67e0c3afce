Public Class 小计年月

End Class
