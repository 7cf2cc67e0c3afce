Namespace Global.Resources

    ''' <summary>
    ''' Looks up the add-in's hidden strings by number. The table is not part of this source, so
    ''' every lookup gives an empty string.
    ''' </summary>
    Public NotInheritable Class StringLookup
        Public Shared Function GetString(ByVal id As Integer) As String
            Return ""
        End Function
    End Class

End Namespace
