Public Class N替换星号

End Class
