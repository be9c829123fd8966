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

End Class
