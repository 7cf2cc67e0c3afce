Public Class Z高亮显示关键字

End Class
