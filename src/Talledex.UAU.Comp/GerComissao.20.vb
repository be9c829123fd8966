Imports System.Text
Imports System.Data.SqlClient

Partial Public Class GerComissao
    Implements IDisposable

    ''' <summary>
    ''' Retorna as informações do vendedor e da comissão
    ''' </summary>
    ''' <param name="numcomissao">Identificador da comissão</param>
    Public Function ConsultaVendedor(ByVal numcomissao As Short?) As Repositorio.Comissao
        Dim rsComissao As Repositorio.Comissao = New Repositorio.Comissao
        Try
            ' The join path is commission, then its distribution by hierarchy and cargo, then the
            ' structure cargo, then the members in that cargo, then the person's data.
            Dim SQL As String = "SELECT DISTINCT cod_pes, nome_pes, cpf_pes FROM Comissao
                         INNER JOIN ComissaoDistribuicao                                                    
                                 ON ComissaoDistribuicao.NumCom_cob = Comissao.Num_com 
                         INNER JOIN HierarquiaEstrutura                                                     
                                 ON HierarquiaEstrutura.CodHrq_hqe = CodHrq_cob          
                                AND HierarquiaEstrutura.CodCargo_hqe = CodCargo_cob      
                         INNER JOIN HierarquiaIntegrante                                                    
                                 ON HierarquiaIntegrante.CodHrq_hqi = CodHrq_hqe          
                                AND HierarquiaIntegrante.CodCargo_hqi = CodCargo_hqe
                         INNER JOIN Pessoas
		                         ON cod_pes = CodPes_hqi"

            ' Without a commission number there is no WHERE clause, so sellers from every
            ' commission are returned. DISTINCT keeps one row per person even when they hold
            ' several cargos or appear in several commissions.
            If Not IsNothing(numcomissao) Then
                SQL += String.Format("     WHERE Num_com = {0}", numcomissao)
            End If

            rsComissao.LoadFromSqlRepository(SQL)

            Return rsComissao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads every hierarchy membership of one person, across all hierarchies and cargos.
    ''' </summary>
    Public Function ConsultarEstruturaComissaoPessoa(ByVal codPessoa As Integer) As Repositorio.HierarquiaIntegrante
        Try
            Dim rsComissao As Repositorio.HierarquiaIntegrante = New Repositorio.HierarquiaIntegrante
            Dim rsPessoa As Repositorio.Pessoas = New Repositorio.Pessoas
            ' The Pessoas join links CodPes_hqi to Cod_pes. This lets the Where parameters built
            ' on rsPessoa filter the HierarquiaIntegrante query by person columns.
            rsComissao.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.Inner)
            rsComissao.Joins("Pessoas").CodPes_hqi.JoinColumn = "Cod_pes"
            ' Only people with AtInat_pes = 0 are returned. A person who fails this filter gives
            ' an empty result, not an error.
            rsPessoa.Where.AtInat_pes.Value = 0
            rsComissao.Query.AddWhereParemeter(rsPessoa.Where.AtInat_pes)
            rsPessoa.Where.Cod_pes.Value = codPessoa
            rsComissao.Query.AddWhereParemeter(rsPessoa.Where.Cod_pes)

            rsComissao.Query.Load()

            Return rsComissao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Itens do extrato"

    ''' <summary>
    ''' Holds one sale's commission while its seller is being changed. It keeps the original person
    ''' and the new person, along with the commission status and an ordering number.
    ''' </summary>
    Private Class ControlesComissaoAlteracaoVendedor

        Property Empresa As Short
        Property Obra As String
        Property NumVenda As Integer
        Property NumComissao As Byte
        Property CodPesOrig As Integer
        Property StatusComissao As Byte
        Property CodPesNova As Integer
        Property NumComissaoNova As Byte
        Property NumeroOrdenado As Integer

        Public Sub New(Empresa As Short, Obra As String, NumVenda As Integer, NumComissao As Byte, CodPesOrig As Integer, CodPessoaNova As Integer, StatusComissao As Byte, NumeroOrdenado As Integer)
            Me.Empresa = Empresa
            Me.Obra = Obra
            Me.NumVenda = NumVenda
            Me.NumComissao = NumComissao
            Me.CodPesOrig = CodPesOrig
            Me.CodPesNova = CodPessoaNova
            Me.StatusComissao = StatusComissao
            Me.NumeroOrdenado = NumeroOrdenado
            ' The constructor takes no new commission number, so NumComissaoNova is 0 until it is
            ' assigned later.
            Me.NumComissaoNova = 0
        End Sub


    End Class


    ''' <summary>
    ''' A released-commission record for one company and project, holding a value and the PelaMargem
    ''' flag.
    ''' </summary>
    Public Class ComissoesLiberadas
        Implements IDisposable

        ' Dispose() calls Dispose(True)
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            ' Take yourself off the Finalization queue
            ' to prevent finalization code for this object
            ' from executing a second time.
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' This class holds no resources, so disposing only sets the disposed flag. The flag is set
        ''' only when the call comes from Dispose().
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub

#Region " Atributos "

        Private disposed As Boolean = False

        Private _Empresa As Short

#End Region

#Region " Propriedades "

        Property Empresa() As Short
            Get
                Return CShort(_Empresa)
            End Get
            Set(ByVal value As Short)
                _Empresa = value
            End Set
        End Property

        Private _Obra As String
        Property Obra() As String
            Get
                Return _Obra
            End Get
            Set(ByVal value As String)
                _Obra = value
            End Set
        End Property

        Private _Valor As Double
        Property Valor() As Double
            Get
                Return _Valor
            End Get
            Set(value As Double)
                _Valor = value
            End Set
        End Property

        Private _PelaMargem As Boolean
        Property PelaMargem() As Boolean
            Get
                Return _PelaMargem
            End Get
            Set(value As Boolean)
                _PelaMargem = value
            End Set
        End Property

#End Region

    End Class

#End Region

#Region "Enumeradores e Constantes"

    ''' <summary>
    ''' Enum de tipo de consulta para retornar as informações
    ''' </summary>
    Public Enum ComissaoTipoParamConsulta
        ''' <summary>Consultar por informações de uma obra</summary>
        PorEmpresaEObra = 1
        ''' <summary>Consulta por informações de uma venda de uma obra</summary>
        PorEmpresaObraEVenda
    End Enum

    ''' <summary>
    ''' Estrutura com as informações da pessoa, cargo, realtivo a comissão de acordo com a estrutura da comissão.
    ''' </summary>
    Public Structure DadosComissao
        ''' <summary>Código de identificação da pessoa.</summary>
        Public CodPessoa As Integer?
        ''' <summary>Nome da pessoa</summary>
        Public NomePessoa As String
        ''' <summary>Descrição do cargo</summary>
        Public DescCargo As String
        ''' <summary>Percentual definido para o cargo da estrutura</summary>
        Public PercCom As Double
        ''' <summary>Valor comissionado para o integrante</summary>
        Public ValorCom As Double
        ''' <summary>Tipo de pagamento para a pessoa da estrutura</summary>
        ''' <remarks>0 - À Vista, 1 - Somente Último, 2 - Somente Primeiro, 3 - Todos</remarks>
        Public TipoPgto As Byte
        ''' <summary>Determina o tipo de cálculo da pessoa na comissão</summary>
        ''' <remarks>0-Por Percentual, 1-Por Valor</remarks>
        Public TipoLcto As Byte
        ''' <summary>Código do cargo</summary>
        Public CodCargo As String
        ''' <summary>Código do recebimento da Nota Fiscal da parcela a Vista que será gerado o pagamento</summary>
        Public Recebimento As Byte
        ''' <summary>Indica se deve ser gerado o processo de pagamento para este integrante ou não</summary>
        Public ProcessaPgto As Byte
        ''' <summary>Indica se é um integrante oriundo da estrutura ou criado no momento da alteração da mesma</summary>
        Public Estrututa As Byte
        ''' <summary>Indica se o último integrante da estrutura foi marcado por ser Captador</summary>
        Public Captador As Byte
        ''' <summary>Indicador se deve ser gerado uma comissão para este integrante; 0-Não, 1-Sim</summary>
        Public GerarComissao As Byte
        ''' <summary>Código do Primeiro Integrante da estrutura</summary>
        Public CodPrimeiroIntegrante As Integer
        Public PodeAlterarLancamento As Integer
        Public CpfCnpj As String
    End Structure

#End Region

#Region "ComissaoStatus"

    ''' <summary>
    ''' These values are 0 to 4, so they fit the Byte StatusComissao field of
    ''' ControlesComissaoAlteracaoVendedor.
    ''' </summary>
    Public Enum StatusComissao
        ''' <summary>As Comissões não estão liparadas para geração do processo de pagamento para os integrantes.</summary>
        NaoLiberada = 0

        ''' <summary>As Comissões estão liberadas para geração do processodo para os integrantes.</summary>
        Liberado = 1

        ''' <summary>As Comissões já foram pagas.</summary>
        Pago = 2

        ''' <summary>As Comissões estão canceladas não devendo ser geradas para os integrantes.</summary>
        Cancelada = 3

        ''' <summary>As Comissões estão bloqueadas para geração dos processos de pagamento para os integrantes.</summary>
        Bloqueada = 4
    End Enum

#End Region

    Enum GeraProcessoPagamento
        ''' <summary>Não gera Processo de Pagamento para os Integrantes da Comissão</summary>
        Nao = 0

        ''' <summary>Gera Processo de Pagamento para os Integrantes da Comissão</summary>
        Sim = 1
    End Enum

    Enum EnumHierarquiaComCaptador

        ''' <summary>Não define para que a comissão com esta estrutura possa ser usada em qualquer venda</summary>
        Não = 0

        ''' <summary>Define que a comissão com esta estrutura só pode ser usada em vendas com Captadores</summary>
        Sim = 1
    End Enum

    Enum EnumComissaoPadrao
        ''' <summary>Não Define Comissão como padrão</summary>
        Nao = 0
        ''' <summary>Define Comissão como padrão</summary>
        Sim = 1
    End Enum

    ''' <summary>
    ''' Returns True when the person is a member of a cargo in a hierarchy used by a commission for
    ''' this company and project. The matching hierarchy code is returned through codHierarquia.
    ''' </summary>
    Public Function VerificaVendedorEstrutura(ByVal empresa As Short, ByVal obra As String, ByVal pessoa As Integer, comissao As Integer, ByRef codHierarquia As Integer) As Boolean
        Dim strSQL As New StringBuilder
        Dim rsHierarquia As New Repositorio.HierarquiaIntegrante

        With strSQL
            .AppendLine("SELECT HierarquiaIntegrante.CodHrq_hqi")
            .AppendLine("FROM HierarquiaIntegrante")
            .AppendLine("INNER JOIN HierarquiaEstrutura")
            .AppendLine("   ON  HierarquiaEstrutura.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi")
            .AppendLine("   AND HierarquiaEstrutura.CodCargo_hqe = HierarquiaIntegrante.CodCargo_hqi")
            .AppendLine("INNER JOIN ComissaoDistribuicao ")
            .AppendLine("  ON  ComissaoDistribuicao.CodCargo_cob = HierarquiaEstrutura.CodCargo_hqe")
            .AppendLine("  AND ComissaoDistribuicao.CodHrq_cob = HierarquiaEstrutura.CodHrq_hqe")
            ' A LEFT JOIN is used because a commission may have no ComissaoObra row. The IS NULL
            ' branch lets such a commission match any company and project, so it counts for every
            ' empresa and obra.
            .AppendLine("LEFT JOIN ComissaoObra ")
            .AppendLine(" ON  ComissaoObra.NumCom_cob = ComissaoDistribuicao.NumCom_cob")
            .AppendLine(String.Format("WHERE ((ComissaoObra.Empresa_cob = {0}", empresa))
            ' A Nothing obra is sent as an empty string, and each single quote is doubled so the
            ' value stays inside the SQL literal; for example O'Brien becomes O''Brien.
            .AppendLine(String.Format("  AND ComissaoObra.Obra_cob = '{0}') OR (ComissaoObra.Empresa_cob IS NULL  AND ComissaoObra.Obra_cob IS NULL) )", If(obra, String.Empty).Replace("'", "''")))
            .AppendLine(String.Format("  AND HierarquiaIntegrante.CodPes_hqi = {0}", pessoa))
            ' When comissao is zero or negative, no commission filter is added, and the person
            ' matches through any commission whose structure includes them.
            If comissao > 0 Then
                .AppendLine(String.Format("  AND ComissaoDistribuicao.NumCom_cob = {0}", comissao))
            End If
        End With

        rsHierarquia.LoadFromSqlRepository(strSQL.ToString)
        ' Only the first returned row is read. If the person is in several hierarchies,
        ' codHierarquia gets whichever row comes first. When nothing matches, codHierarquia keeps
        ' the value the caller passed in.
        If Not rsHierarquia.DefaultView.EOF Then
            codHierarquia = rsHierarquia.CodHrq_hqi
            VerificaVendedorEstrutura = True
        Else
            VerificaVendedorEstrutura = False
        End If
    End Function

#Region " IDisposable Support "

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region
End Class
