' Data carriers that move stock-requisition items between the mobile API and the repository layer.
' ItemRequisicaoEstoqueDTO holds one requested item and its list of VinculoEstoqueDTO links. It
' can build a SaidaItemEstoqueDTO describing a stock exit for that item. Each GetInfoData copies
' the DTO's fields into the matching repository info object; links and the exit are not copied by
' the item's own mapping. SetSaidaInfo reads the item's keys at the moment it runs, so those keys
' must already be set.
Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.RequisicaoEstoque.DTOs
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ItemRequisicaoEstoqueDTO
        Public Property NumeroRequisicao As Integer
        Public Property NumeroItem As Integer

        Public Property CodigoEmpresa As Integer

        Public Property CodigoObra As String

        Public Property Insumo As String

        Public Property Unidade As String
        Public Property Saldo As Double
        Public Property Quantidade As Double
        Public Property PrecoUnitario As Double

        Public Property CasaDecimal As Integer
        Public Property DescricaoInsumo As String
        Public Property SaidaItem As SaidaItemEstoqueDTO
        ''' <summary>
        ''' Created empty by the constructor, so callers can add links without a null check unless
        ''' the property is later replaced.
        ''' </summary>
        Public Property Vinculos As List(Of VinculoEstoqueDTO)

        Public Sub New()
            Vinculos = New List(Of VinculoEstoqueDTO)
        End Sub

        ''' <summary>
        ''' Builds the exit record and sets its Status by comparing the requested Quantidade with
        ''' the exit amount. Equal gives 1. A smaller exit gives 2. A larger exit leaves 0. For
        ''' example, with Quantidade 10, an exit of 10 gives 1, 4 gives 2 and 12 gives 0. The
        ''' comparison is exact Double equality.
        ''' </summary>
        Public Sub SetSaidaInfo(quantidade As Double, observacao As String)
            Dim stat As Byte = 0

            If (Me.Quantidade = quantidade) Then
                stat = 1
            ElseIf (Me.Quantidade > quantidade) Then
                stat = 2
            End If

            ' Replaces any earlier SaidaItem. Keys are copied now, so later edits to this item do
            ' not reach the exit record.
            Me.SaidaItem = New SaidaItemEstoqueDTO With {.NumeroRequisicao = Me.NumeroRequisicao,
                                                         .NumeroItem = Me.NumeroItem,
                                                         .CodigoEmpresa = Me.CodigoEmpresa,
                                                         .CodigoObra = Me.CodigoObra,
                                                         .Quantidade = quantidade,
                                                         .Observacao = observacao,
                                                         .Status = stat}
        End Sub

        ''' <summary>
        ''' Maps the item to the repository row. SaidaItem and Vinculos are left out and must be
        ''' mapped through their own GetInfoData.
        ''' </summary>
        Public Function GetInfoData() As ItensRequisicaoEstoqueMobInfo
            Dim info As New Repositorio.ItensRequisicaoEstoqueMobInfo
            With info
                .NumReqEst_reitens = Me.NumeroRequisicao
                ' The item number is only assigned when positive; zero or negative leaves the info
                ' object's own default for that field.
                If (Me.NumeroItem > 0) Then .NumItemReq_reitens = Me.NumeroItem
                .EmpresaReqEst_reitens = Me.CodigoEmpresa
                .ObraReqEst_reitens = Me.CodigoObra
                .InsumoItemReq_reitens = Me.Insumo
                .UnidadeItemReq_reitens = Me.Unidade
                .SaldoItemReq_reitens = Me.Saldo
                .QuantidadeItemReq_reitens = Me.Quantidade
                .DescricaoInsumoItemReq_reitens = Me.DescricaoInsumo
                .PrecoUnitItemReq_reitens = Me.PrecoUnitario
                .CasasDecItemReq_reitens = Me.CasaDecimal
            End With
            Return info
        End Function
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class VinculoEstoqueDTO
        Public Property CodigoVinculo As Integer
        Public Property CodigoItem As Integer
        Public Property CodigoRequisicao As Integer
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property CasaDecimal As Integer
        Public Property Item As String
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property Servico As String
        Public Property DescricaoServico As String
        Public Property Insumo As String
        Public Property MesReferencia As DateTime
        Public Property Quantidade As Double
        Public Property Preco As Double
        Public Property Descricao As String
        Public Property Unidade As String
        Public Property CategoriaInsumo As String
        Public Property DescricaoInsumo As String
        Public Property NumeroItemContrato As Integer
        Public Property DescricaoProduto As String
        Public Property Tipo As Integer
        Public Property Total As Double
        Public Property percent As Double
        Public Property CodigoInsumoVinculado As String
        Public Property DescricaoCategoria As String
        Public Property Saldo As Double

        Sub New()
        End Sub

        ''' <summary>
        ''' Maps a link to its repository row. CodigoRequisicao and CodigoItem go to the requisition
        ''' and item number fields. Tipo, Total, Descricao, DescricaoInsumo and
        ''' CodigoInsumoVinculado are not carried over.
        ''' </summary>
        Public Function GetInfoData() As VinculoEstoqueSIMobInfo
            Return New VinculoEstoqueSIMobInfo With {.NumVinc_reitensSI = Me.CodigoVinculo,
                    .NumReqEst_reitensSi = Me.CodigoRequisicao,
                    .NumItemReq_reitensSi = Me.CodigoItem,
                    .EmpresaReqEst_reitensSi = Me.Empresa,
                    .ObraReqEst_reitensSi = Me.Obra,
                    .InsumoItemReq_reitensSi = Me.Insumo,
                    .UnidadeItemReq_reitensSi = Me.Unidade,
                    .SaldoItemReq_reitensSi = Me.Saldo,
                    .QuantidadeItemReq_reitensSi = Me.Quantidade,
                    .PrecoUnitItemReq_reitensSi = Me.Preco,
                    .CasasDecItemReq_reitensSi = Me.CasaDecimal,
                    .CategoriaInsumo_reitensSi = Me.CategoriaInsumo,
                    .DescCategInsumo_reitensSi = Me.DescricaoCategoria,
                    .CodContrato_reitensSi = Me.Contrato,
                    .Item_reitensSi = Me.Item,
                    .MesReferencia_reitensSi = Me.MesReferencia,
                    .NumeroItemContrato_reitensSi = Me.NumeroItemContrato,
                    .Produto_reitensSi = Me.Produto,
                    .DescProduto_reitensSi = Me.DescricaoProduto,
                    .Servico_reitensSi = Me.Servico,
                    .DescServico_reitensSi = Me.DescricaoServico,
                    .Percent_reitensSi = Me.percent}
        End Function
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class SaidaItemEstoqueDTO
        Public Property NumeroRequisicao As Integer
        Public Property NumeroItem As Integer
        Public Property NumeroSaida As Integer

        Public Property CodigoEmpresa As Integer

        Public Property CodigoObra As String
        ''' <summary>
        ''' Holds the 0, 1 or 2 computed by SetSaidaInfo when the record is built there.
        ''' </summary>
        Public Property Status As Byte
        Public Property Observacao As String
        Public Property Quantidade As Double
        ''' <summary>
        ''' Not used by GetInfoData; only the exit Quantidade is persisted through it.
        ''' </summary>
        Public Property QuantidadeSolicitada As Double
        Public Property UsuarioCadastro As String
        Public Property DataCadastro As DateTime
        Public Property DescricaoInsumo As String

        ''' <summary>
        ''' Maps the exit to its repository row, skipping optional values that were never filled in.
        ''' QuantidadeSolicitada and DescricaoInsumo are not mapped.
        ''' </summary>
        Public Function GetInfoData() As SaidaRequisicaoEstoqueMobInfo
            Dim info As New Repositorio.SaidaRequisicaoEstoqueMobInfo
            With info
                ' A zero or negative exit number leaves the info object's default, as for a record
                ' not yet numbered.
                If (Me.NumeroSaida > 0) Then .NumSaiReqEst_saitens = Me.NumeroSaida
                .NumReqEst_saitens = Me.NumeroRequisicao
                .NumItemReq_saitens = Me.NumeroItem
                .EmpresaReqEst_saitens = Me.CodigoEmpresa
                .ObraReqEst_saitens = Me.CodigoObra
                .StatusSaida_saitens = Me.Status
                .QuantSaiReqEst_saitens = Me.Quantidade
                ' Null or empty observations are always written as an empty string, never as
                ' Nothing.
                If (Not String.IsNullOrEmpty(Me.Observacao)) Then
                    .ObservacaoSaida_saitens = Me.Observacao
                Else
                    .ObservacaoSaida_saitens = String.Empty
                End If
                ' Left unassigned when empty, so the info object keeps whatever default it has.
                If (Not String.IsNullOrEmpty(Me.UsuarioCadastro)) Then .UsrCadReqEst_saitens = Me.UsuarioCadastro
                ' Nothing for a DateTime is its default value, so an unset DataCadastro is skipped
                ' rather than written.
                If (Me.DataCadastro <> Nothing) Then .DataCadReqEst_saitens = Me.DataCadastro
            End With
            Return info
        End Function
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class PersonalizacaoEstoqueDTO
        Public Property CodigoProduto As Integer
        Public Property CodigoPersonalizacao As Integer
        Public Property Descricao As String
        Public Property Identificador As String

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class LocalizacaoEstoqueDTO
        Public Property Codigo As Integer
        Public Property Descricao As String
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ResponsavelEstoqueDTO
        Public Property Codigo As Integer
        Public Property Nome As String
    End Class
End Namespace
