' Holds an incoming fiscal note as plain data: header fields, line items, totals, linked processes
' and addresses. No method reads or changes these values, and nothing ties the properties together
' beyond their names. The constructor gives the child lists and the product totals empty
' instances, so callers can add to them without null checks. NotaFiscalEndereco holds one address
' entry with its own Empresa and Numero values.
Namespace UAUApi.Models.UAUApi.Models


    Public Class NotaFiscalEntrada


        ''' <summary>
        ''' The constructor fills four lists and the product totals object, so a freshly built note
        ''' has zero items and addresses rather than Nothing. Replacing a list through its setter,
        ''' for example with Nothing during deserialization, removes that guarantee.
        ''' </summary>
        Public Sub New()




            Processos = New List(Of NotfiscProc)
            Enderecos = New List(Of NotaFiscalEndereco)
            ItensNotaFiscalEntProdutos = New List(Of ItensNotaFiscalEntProduto)
            ItensNotaFiscalEnt = New List(Of ItensNotaFiscalEnt)
            NotaFiscalEntTotalProduto = New NotaFiscalEntTotalProduto


        End Sub

        Public Property Empresa As Short
        Public Property Numero As Integer
        Public Property Serie As String
        Public Property CodigoFornecedor As Integer
        Public Property CNPJCPFFornecedor As String
        Public Property Especie As String
        Public Property NumeroNotaFiscal As String
        Public Property Usuario As String
        Public Property Tipo As Short
        Public Property Cfop As String
        Public Property IESubstituto As String
        ''' <summary>
        ''' These value-type dates default to DateTime.MinValue, not Nothing, when a caller never
        ''' sets them. Zero for numbers and False for flags work the same way.
        ''' </summary>
        Public Property DataEmissao As DateTime
        Public Property DataSaidaEntrada As DateTime
        Public Property PracaPagamento As String
        Public Property UFPagamento As String
        Public Property ValorTotalNota As Decimal
        Public Property UF As String
        Public Property Observacao As String
        Public Property Status As Byte
        Public Property CodigoServicoAuxiliar As String
        Public Property DataCadastro As DateTime
        Public Property UsuarioCadastroStatus As String
        Public Property DataCadastroStatus As DateTime
        Public Property EmpresaEscritura As Short
        Public Property EspecieAuxiliar As String
        Public Property SerieAuxiliar As String
        Public Property NumeroManufatura As Integer
        Public Property NotaFiscalEletronica As Boolean
        Public Property NaturezaOperacaoAuxiliar As String
        Public Property OptanteSimplesNacional As Short
        Public Property SPEDPisCofins As Boolean
        Public Property ObraRelacaoAdministrativa As String
        Public Property NumeroRelacaoAdministrativa As Integer
        Public Property ChaveNotaFiscalEletronica As String
        Public Property NumeroCidade As Integer
        Public Property ClasseConsumo As String
        Public Property TipoLigacao As Byte
        Public Property GrupoTensao As String
        Public Property TipoAssinante As Byte
        Public Property Anexos As Byte
        Public Property NotaFiscalEletronicaPropria As Boolean
        Public Property CodigoFiscal As String
        Public Property NumeroCsf As Integer
        Public Property NumeroApd As Integer
        ''' <summary>
        ''' Only this property can hold Nothing, so it alone can tell an unset value apart from
        ''' False.
        ''' </summary>
        Public Property EnviarSPEDReinf As Nullable(Of Boolean)
        Public Property CodigoTtsr As String
        Public Property CodigoTnrr As String
        Public Property Obra As String
        Public Property Processos As List(Of NotfiscProc)
        Public Property Enderecos As List(Of NotaFiscalEndereco)
        ''' <summary>
        ''' The constructor does not create this service totals object, so it stays Nothing until it
        ''' is assigned. The product totals below start as an empty instance.
        ''' </summary>
        Public Property NotaFiscalEntTotalServico As NotaFiscalEntTotalServico
        Public Property ItensNotaFiscalEntProdutos As List(Of ItensNotaFiscalEntProduto)
        Public Property ItensNotaFiscalEnt As List(Of ItensNotaFiscalEnt)
        Public Property NotaFiscalEntTotalProduto As NotaFiscalEntTotalProduto

    End Class


    ''' <summary>
    ''' Holds one address line, with identifiers and registration numbers as plain values. Nothing
    ''' here checks their format or links the entry to a note beyond the matching Empresa and Numero
    ''' property names.
    ''' </summary>
    Public Class NotaFiscalEndereco

        Public Property Empresa As Short

        Public Property Numero As Integer

        Public Property Tipo As Byte

        Public Property NumeroBairro As Integer

        Public Property NumeroLogradouro As Integer

        Public Property NumeroEndereco As String

        Public Property Complemento As String

        Public Property CNPJ As String

        Public Property InscrituraEstadual As String

        Public Property InscrituraMunicipal As String

        Public Property TipoPessoa As Byte

    End Class

End Namespace
