Public Class 求和

End Class
