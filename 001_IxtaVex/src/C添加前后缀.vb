Public Class C添加前后缀

End Class
