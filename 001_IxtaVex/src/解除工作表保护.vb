Public Class 解除工作表保护

End Class
