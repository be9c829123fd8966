' Flat record of one structure item within a contract. It carries company, work, contract,
' contract item and service codes with their descriptions, alongside the same sequence, type, item
' and status fields the tree node holds.
Namespace IntegracaoMobileAPI.Estrutura.DTOs
    Public Class ItemEstrutaContratoDados

        Public Property CodigoEmpresa As Integer
        Public Property DescricaoEmpresa As String

        Public Property CodigoObra As String
        Public Property DescricaoObra As String

        Public Property CodigoContrato As Integer
        Public Property DescricaoContrato As String

        Public Property ItemContrato As Integer

        Public Property CodigoServico As String
        Public Property DescricaoItemServico As String
        Public Property SequenciaEstrutura As String

        Public Property TipoEstrutura As Byte
        Public Property CodigoItem As String
        Public Property DescricaoItem As String

        Public Property Situacao As Byte

    End Class

End Namespace
