''' <summary>
''' The reference price list's codes (Status_lpr, Tipo_lpr) under the names the list import gives them.
''' </summary>
Public Class EnumeradoresAplicacao

    Public Enum SituacaoListaPrecoReferencia
        Cadastrada = 0
        Reprovada = 4
    End Enum

    Public Enum TipoListaPrecoReferencia
        Local = 0
        Regional = 1
    End Enum
End Class

Public Enum TEnumStatusListaPreco
    AguardandoAprovacao = 1
    CadastradaAprovada = 2
End Enum
