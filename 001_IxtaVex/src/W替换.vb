Public Class W替换

End Class
