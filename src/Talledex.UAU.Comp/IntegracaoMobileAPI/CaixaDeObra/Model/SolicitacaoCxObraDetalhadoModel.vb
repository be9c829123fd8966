' Carries one detailed cash-box request with company, site, supplier and input item data. Most
' fields are strings, including codigo, codigoEmpresa, valor and saldoFornecedor, while
' PrecoInsumo is a Double.
Namespace IntegracaoMobileAPI.CaixaDeObra.Model
    <Runtime.InteropServices.ComVisible(False)>
    Public Class SolicitacaoCxObraDetalhadoModel
        Public Property codigo As String
        Public Property codigoEmpresa As String
        Public Property descricaoEmpresa As String
        Public Property codigoObra As String
        Public Property descricaoObra As String
        Public Property codigoFornecedor As String
        Public Property nomeFornecedor As String
        Public Property codigoInsumo As String
        Public Property descricaoInsumo As String
        Public Property codigoCategoriaInsumo As String
        Public Property CAPInsumo As String
        Public Property PrecoInsumo As Double
        Public Property UnidadeInsumo As String
        ''' <summary>
        ''' Held as text, unlike the Double valor in SolicitacaoCxObraAgrupadaModel, so it must be
        ''' parsed before any arithmetic or comparison.
        ''' </summary>
        Public Property valor As String
        Public Property saldoFornecedor As String
        Public Property dataVencimento As DateTime
        Public Property dataSolicitacao As DateTime
        Public Property observacao As String
    End Class
End Namespace
