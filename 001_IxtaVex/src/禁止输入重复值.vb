Public Class 禁止输入重复值

End Class
