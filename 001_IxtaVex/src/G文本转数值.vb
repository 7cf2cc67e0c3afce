Public Class G文本转数值

End Class
