' Data models for a measurement report and for a request that lists measurements. RelatorioMedicao
' gathers contract, contracting party, contracted party, site and measurement fields as plain
' strings and numbers, plus DataTables and two totals lists. listaTotais is a recursive node: each
' one holds a description, a value, a type byte and a child list of the same type.
' ListaTotaisMedicaoAtual and ListaTotaisMedicaoAcumulada add no members and differ from
' listaTotais only by type. RetornarMedicoesRequest carries filter values and a limit.
Namespace UAUApi.Models.Medicao
Public Class RelatorioMedicao
    ''' <summary>
    ''' Both totals lists are created here, so a new report can take items without null checks. The
    ''' DataTable properties are not set here and stay Nothing until assigned.
    ''' </summary>
    Public Sub New()
        listaTotaisMedAcumulada = New ListaTotaisMedicaoAcumulada
        listaTotaisMedAtual = New ListaTotaisMedicaoAtual
    End Sub

    Public Property foneContratante As String
    Public Property IMContratante As String
    Public Property IEContratante As String
    Public Property cnpjContratante As String
    Public Property enderecoContratante As String
    Public Property nomeContratante As String
    Public Property nomeLabelCpfCnpj As String
    Public Property nomeLabelContratante As String
    Public Property codMedicaEDescricaoStatus As String
    Public Property observacaoMedicao As String
    Public Property dataAprovacaoMed As String
    Public Property dataCriacaoContrato As String
    Public Property dataCriacaoMedicao As String
    Public Property tipoContratoDescricao As String
    ''' <summary>
    ''' Byte holds values from 0 to 255 and defaults to 0 when unset.
    ''' </summary>
    Public Property TipoContrato As Byte
    Public Property usuAprovMed As String
    Public Property usuCadCont As String
    Public Property usuCadMed As String
    Public Property periodoContrato As String
    Public Property periodoMedicao As String
    Public Property objetoContrato As String
    Public Property faxContratante As String
    Public Property obraContratante As String
    Public Property enderecoObraContratante As String
    Public Property foneObraContratante As String
    ''' <summary>
    ''' Monetary values are Double, so sums over many items can carry binary rounding error.
    ''' </summary>
    Public Property vlrAdiantVincCalcNf As Double
    Public Property valorNF As Double
    Public Property totalDescNormalAcum As Double
    Public Property totalDescNaoCalcDesc As Double
    Public Property totalBrutoMedicaoAcum As Double
    Public Property totalBrutoMedicaoAtual As Double
    Public Property subTotalMedicaoEExcedenteAcum As Double
    Public Property subTotalMedicaoEExcedente As Double
    Public Property condicaoEntrega As String
    Public Property enderecoPagamento As String
    Public Property statusDescricaoMedicao As String
    Public Property condicoesPagamento As String
    Public Property faxContratado As String
    Public Property foneContratado As String
    Public Property IMContratado As String
    Public Property IEContratado As String
    Public Property nomeLabelCpfCnpjContratado As String
    Public Property cnpjContratado As String
    Public Property enderecoContratado As String
    Public Property nomeContratado As String
    Public Property CEIObraContratante As String
    Public Property faxObraContratante As String
    Public Property contatoContratado As String
    Public Property statusMedicao As String
    Public Property statusDescricaoContrato As String
    Public Property contrato As Integer
    ''' <summary>
    ''' The DataTable columns are not fixed by this class; they are whatever the assigning code
    ''' supplies.
    ''' </summary>
    Public Property dadosDescontoMedAcum As DataTable
    Public Property listaTotaisMedAcumulada As ListaTotaisMedicaoAcumulada
    Public Property listaTotaisMedAtual As ListaTotaisMedicaoAtual
    Public Property empresa As Integer
    Public Property empresaFat As Integer
    Public Property obra As String
    Public Property medicao As Integer
    Public Property nomeLabelCabecalho As String
    Public Property valorAdiantAcumul As Double
    Public Property repItensMedicao As DataTable
    Public Property valorTotalMedicoes As Double
    Public Property valorSaldoAdiantamento As Double
    Public Property valorTotalConsiderandoAdiant As Double
    Public Property valorReajuste As Double
    Public Property valorReajusteAcum As Double
    Public Property dadosContrato As DataTable
    Public Property dadosMedicao As DataTable
    Public Property dadosDescontoMedAtual As DataTable
    Public Property valorTotalReaj As Double

End Class

Public Class ListaTotaisMedicaoAtual
    Inherits listaTotais
End Class

Public Class ListaTotaisMedicaoAcumulada
    Inherits listaTotais
End Class


''' <summary>
''' Nesting is unbounded, since every item in itens is itself a listaTotais with its own itens.
''' </summary>
Public Class listaTotais
    Public Sub New()
        ' Each node starts with an empty child list, so a fresh node iterates over nothing.
        ' Building a tree allocates one list per node.
        itens = New List(Of listaTotais)
    End Sub

    Public Property itens As List(Of listaTotais)

    Public Property descricaoDescMed As String
    Public Property valorDesc As Double
    Public Property tipo As Byte
End Class
''' <summary>
''' Every Integer field defaults to 0 and every String field to Nothing when a caller leaves it
''' unset.
''' </summary>
Public Class RetornarMedicoesRequest
    Public Property medicao As Integer
    Public Property usuario As String
    Public Property empresa As Integer
    Public Property obra As String
    Public Property contrato As Integer
    Public Property departamento As String
    Public Property cargo As String
    Public Property limit As Integer

End Class
End Namespace
