Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' Values of Tipo_nfe: 0 products (state invoice), 1 services (municipal invoice), 2 both.
    ''' </summary>
    Public Enum TipoNF
        Produto = 0
        Servico = 1
        ProdutoServico = 2
    End Enum

    ''' <summary>
    ''' Tax regime code (CRT) of the issuer, as the NF-e layout writes it in CRT_nfee.
    ''' </summary>
    Public Enum CRTNFe
        SimplesNacional = 1
        SimplesNacionalEMEI = 4
    End Enum

    ''' <summary>
    ''' StatusNFe_ProcPar of the payment process whose access key is imported: 1 imported, 2 failed.
    ''' </summary>
    Public Enum EnumStatusChaveNFe As Byte
        Importada = 1
        Nao_importada = 2
    End Enum

    ''' <summary>
    ''' Values GerarNFSeEntrada passes to BuscarDadosGeraisNFEntrada to look an invoice up by its
    ''' access key: NFEletronica 1, the only value that searches by key, and tipoNF 3, which
    ''' skips the key length check.
    ''' </summary>
    Public Class Nota
        Public Enum EnumNotasFiscaisTrato As Byte
            Todos = 1
        End Enum

        Public Enum EnumTipoNota As Byte
            Ambos = 3
        End Enum
    End Class

    ''' <summary>WDataProcLancFiscal: the date the fiscal period check reads, 0 emission, 1 entry.</summary>
    Public Enum TipoDataValidadeFiscal
        Emissao = 0
        Entrada = 1
    End Enum

End Class
