Public Class 小计汇总

End Class
