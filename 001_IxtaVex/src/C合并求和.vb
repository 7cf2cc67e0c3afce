Public Class C合并求和

End Class
