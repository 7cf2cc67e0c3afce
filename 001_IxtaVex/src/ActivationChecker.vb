''' <summary>
''' The licence check. No licence key is part of this program, so every copy is unregistered.
''' </summary>
Public Class ActivationChecker
    Public Function hong() As String
        Return CheckActivation()
    End Function

    Public Function CheckActivation() As String
        Return "weizhuce"
    End Function
End Class
