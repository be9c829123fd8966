''' <summary>
''' Nations (Nacao) as the eSocial code stored in ESocial_Nacao names them.
''' </summary>
Public Class GerNacao

    ''' <summary>ESocial_Nacao codes: 105 Brazil.</summary>
    Public Enum enumNacao
        Brasil = 105
    End Enum

End Class
