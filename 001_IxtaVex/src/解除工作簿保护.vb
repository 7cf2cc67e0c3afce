Public Class 解除工作簿保护

End Class
