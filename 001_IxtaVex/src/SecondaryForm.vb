Public Class SecondaryForm

End Class
