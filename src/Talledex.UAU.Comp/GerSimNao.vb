''' <summary>
''' Yes/no indicators the eSocial events take as text.
''' </summary>
Public Class GerSimNao

    ''' <summary>"N" (no), as indPagtoAPI of S-2299 takes it.</summary>
    Public Class SimNao
        Public Const Nao As String = "N"
    End Class

End Class
