Public Class C替换删除字符

End Class
