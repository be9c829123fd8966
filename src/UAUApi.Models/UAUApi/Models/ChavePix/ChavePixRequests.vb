' Request models for a buyer's Pix keys: one with the fields for creating a key, one with a unique
' code plus establishment and buyer, and one with company, user, provider, environment, site and
' unit. They hold data only.
Namespace UAUApi.Models.ChavePix
    ''' <summary>
    ''' Creates a buyer's Pix key at an establishment. The flags are one character each.
    ''' </summary>
    Public Class CriarChavePixRequest
        Public Property CodigoComprador As Integer
        Public Property CodigoEstabelecimento As Integer
        Public Property ChavePix As String
        ''' <summary>
        ''' A String, so any text binds; nothing here enforces the one-character length.
        ''' </summary>
        Public Property FlagAtivo As String
        Public Property Usuario As String
        Public Property FlagPrincipal As String
    End Class

    Public Class AtualizarChavePixRequest
        ''' <summary>
        ''' CodigoUnico is the only field here not present in the create request.
        ''' </summary>
        Public Property CodigoUnico As Integer
        Public Property CodigoEstabelecimento As Integer
        Public Property CodigoComprador As Integer
    End Class

    Public Class TipoChavePix
        Public Property CodigoEmpresa As Integer
        Public Property Usuario As String
        Public Property ProvedorChave As String
        Public Property Ambiente As String
        Public Property Obra As String
        Public Property UnidadeFuncional As String
    End Class
End Namespace
