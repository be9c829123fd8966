Namespace [Global]

    ''' <summary>
    ''' Codes of the dependents' degree of kinship (the eSocial table of dependent types).
    ''' </summary>
    Public Class Enumeradores

        Public Enum GrauParentesco
            FilhoOuEnteado = 3
        End Enum

    End Class

End Namespace
