' Defines the stock requisition and stock input DTOs used by the mobile API. RequisicaoEstoqueDTO
' carries a requisition header plus its items, and GetInfoData maps the header onto the
' repository's RequisicaoEstoqueMobInfo. InsumoEstoqueDTO holds an input's description, balance,
' price and decimal-place settings together with TotalPage and RowN.
Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.RequisicaoEstoque.DTOs

<System.Runtime.InteropServices.ComVisible(False)>
Public Class RequisicaoEstoqueDTO

    Public Property NumeroRequisicao As Integer
    Public Property CodigoEmpresa As Integer
    Public Property CodigoObra As String
    Public Property MesAplicacao As Date
    Public Property Emergencial As Boolean
    Public Property CodigoResponsavel As Integer
    Public Property Responsavel As String
    Public Property Observacao As String
    Public Property Personalizacao As Integer
    Public Property PersonalizacaoDescricao As String
    Public Property Status As Byte
    Public Property UsuarioCadastro As String
    Public Property DataCadastro As Date
    Public Property Aprovada As String
    Public Property DescricaoEmpresa As String
    Public Property DescricaoObra As String
    Public Property QuantidadeItens As Integer
    ''' <summary>
    ''' Neither the items nor QuantidadeItens, Responsavel, the descriptions or
    ''' PersonalizacaoDescricao are copied by GetInfoData.
    ''' </summary>
    Public Property ItensRequisicao As List(Of ItemRequisicaoEstoqueDTO)

    ''' <summary>
    ''' Copies the header fields onto a new info object. The requisition number and responsible code
    ''' are set only when positive, and the observation and approval only when non-empty, so zero or
    ''' empty values leave the info object's own defaults in place.
    ''' </summary>
    Public Function GetInfoData() As RequisicaoEstoqueMobInfo

        Dim x As New RequisicaoEstoqueMobInfo

        With x

            If (NumeroRequisicao > 0) Then
                .NumReqEst_rest = NumeroRequisicao
            End If

            .EmpresaReqEst_rest = CodigoEmpresa
            .ObraReqEst_rest = CodigoObra
            .MesReqEst_rest = MesAplicacao
            .EmergencialReqEst_rest = Emergencial
            .CodPersonReqEst_rest = Personalizacao
            .StatusReqEst_rest = Status
            .DataCadReqEst_rest = DataCadastro
            .UsrCadReqEst_rest = UsuarioCadastro
            If (CodigoResponsavel > 0) Then
                .CodRespReqEst_rest = CodigoResponsavel
            End If
            If Not (String.IsNullOrEmpty(Observacao)) Then
                .ObservacaoReqEst_rest = Observacao
            End If
            If Not (String.IsNullOrEmpty(Aprovada)) Then
                ' Only the exact uppercase "SIM" gives True, so "sim" or "NAO" both give False.
                ' IIf returns an Object that is converted to Boolean on assignment.
                .AprovadaReqEst_rest = IIf("SIM".Equals(Aprovada), True, False)
            End If

        End With

        Return x

    End Function

End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public Class InsumoEstoqueDTO

    Public Property Codigo As String
    Public Property CodigoEmpresa As Integer
    Public Property CodigoObra As String
    Public Property Descricao As String
    Public Property Unidade As String
    Public Property Categoria As String
    Public Property CategoriaDescricao As String
    Public Property Saldo As Double
    Public Property CasasDecimalQtde As Double
    Public Property CasasDecimalPreco As Double
    Public Property PrecoUnitario As Double
    Public Property Total As Double
    Public Property TotalPage As Integer
    Public Property RowN As Integer

End Class

End Namespace
