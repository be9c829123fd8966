' Stores and queries the per-user approval records of a quotation-confirmation simulation (table
' AprovacaoSimulacaoConf), keyed by company, work, quotation number and simulation number. The
' instance also carries the identifying data of one simulation, and several methods cast the
' DtoAprovacao they receive back to this class to read those keys.
' AprovarSimulacaoCompraPorUsuario is the main flow. It works out how many approvals are required,
' counts the ones already stored, rejects a repeat approval by the logged user and writes new
' records through GravarAprovacaoSimulacaoConf until the required count is reached. Other members
' build the approval structure for display, produce the rejection message, delete pending
' approvals and check whether value-band structures exist.
Option Strict Off

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual makes COM callers see a dual interface generated from this class's public members, so
''' reordering or removing public members changes that interface's layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoSimulacaoConf : Inherits DtoAprovacao : Implements IDisposable

    ''' <summary>TipoDoProcesso of the quotation confirmation: 6 (EnTipoAprovacao.ConfirmacaoCotacao).</summary>
    Public Enum TipoDeProcessoDaEstruturaDeAprovacao
        SMLACONF = EnTipoAprovacao.ConfirmacaoCotacao
    End Enum

    ''' <summary>EstruturaAprovacao of the quotation confirmation: 5 (EnTipoAprovacaoDepto.ConfirmacaoCotacao).</summary>
    Public Enum EstrutAprov
        CONFAMENTO = EnTipoAprovacaoDepto.ConfirmacaoCotacao
    End Enum

    Private _NumeroSimulacao As Integer
    Private _NumeroCotacao As Integer
    Private _ValorSimulacaoCompra As Double
    Private _CodigoObra As String
    ''' <summary>
    ''' Only set by Dispose(Boolean), so the cleanup block runs at most once.
    ''' </summary>
    Private disposedValue As Boolean

    Public Property NumeroSimulacao() As Integer
        Get
            Return _NumeroSimulacao
        End Get
        Set(ByVal Value As Integer)
            _NumeroSimulacao = Value
        End Set
    End Property

    Public Property NumeroCotacao() As Integer
        Get
            Return _NumeroCotacao
        End Get
        Set(ByVal Value As Integer)
            _NumeroCotacao = Value
        End Set
    End Property

    ''' <summary>
    ''' Used by AprovarSimulacaoCompraPorUsuario and ListarEstruturaDeAprovacaoPorFaixaValor to pick
    ''' the value band. The second also copies it into ValorSolicitado.
    ''' </summary>
    Public Property ValorSimulacaoCompra() As Double
        Get
            Return _ValorSimulacaoCompra
        End Get
        Set(ByVal Value As Double)
            _ValorSimulacaoCompra = Value
        End Set
    End Property

    ''' <summary>
    ''' Several queries here skip the work filter when this is empty, so an empty value widens the
    ''' rows they match.
    ''' </summary>
    Public Property CodigoObra() As String
        Get
            Return _CodigoObra
        End Get
        Set(ByVal Value As String)
            _CodigoObra = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the entity even when the key matches nothing. Callers test RowCount to tell the two
    ''' cases apart.
    ''' </summary>
    Public Function ConsultarAprovacaoSimulacaoConfPorChave(ByVal numAprov As Integer) As AprovacaoSimulacaoConf
        Dim InfoAprovSec As New AprovacaoSimulacaoConf
        Try
            InfoAprovSec.LoadByPrimaryKey(numAprov)
            Return InfoAprovSec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' All five criteria are combined with AND. AprovarSimulacaoCompraPorUsuario relies on this to
    ''' detect whether the given user already approved this exact simulation.
    ''' </summary>
    Public Function ConsultarAprovacaoSimulacaoConfPorUsuario(ByVal empresaAprovacao As Integer, ByVal cotacaoAprovacao As Integer, ByVal numeroSimulacao As Integer,
                                                        ByVal obraAprovacao As String, ByVal usuarioAprovacao As String) As AprovacaoSimulacaoConf
        Dim InfoAprovSec As New AprovacaoSimulacaoConf
        Try
            With InfoAprovSec
                .Where.Empresa_apSC.Value = empresaAprovacao
                .Where.NumCot_apSC.Value = cotacaoAprovacao
                .Where.NumeroSim_apSC.Value = numeroSimulacao
                .Where.Obra_apSC.Value = obraAprovacao
                .Where.UsrAprov_apSC.Value = usuarioAprovacao
                .Query.Load("AND")
            End With
            Return InfoAprovSec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Upsert keyed by Info.Num_apSC. An existing row with that key is altered in place, otherwise
    ''' a new row is inserted. Sucesso becomes True only when neither call throws.
    ''' </summary>
    Public Function GravarAprovacaoSimulacaoConf(ByVal Info As AprovacaoSimulacaoConfInfo) As ResultadoExecucao
        Dim InfoAprovSec As New AprovacaoSimulacaoConf
        Dim Resultado As New ResultadoExecucao
        Try
            Resultado.Sucesso = False
            InfoAprovSec = ConsultarAprovacaoSimulacaoConfPorChave(Info.Num_apSC)
            If InfoAprovSec.RowCount > 0 Then
                InfoAprovSec.Alter(Info)
            Else
                InfoAprovSec.Insert(Info)
            End If
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every row matching all five values. Sucesso is True even when no row matched, so it
    ''' does not say whether anything was removed.
    ''' </summary>
    Public Function ExcluirAprovacaoSimulacaoConf(ByVal empresa As Integer, ByVal obra As String, ByVal numCot As Integer,
                                             ByVal numSim As Integer, ByVal usuario As String) As ResultadoExecucao
        Try
            Dim info As New AprovacaoSimulacaoConf
            Dim resultado As New ResultadoExecucao With {.Sucesso = False}
            With info
                .Where.Empresa_apSC.Value = empresa
                .Where.Obra_apSC.Value = obra
                .Where.NumCot_apSC.Value = numCot
                .Where.NumeroSim_apSC.Value = numSim
                .Where.UsrAprov_apSC.Value = usuario
                .Query.DeleteFromQuery("AND")
            End With

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirAprovacaoSimulacaoConfPorCotacao(ByVal codEmpresa As Integer, ByVal numCot As Integer,
                                                ByVal numSimulacao As Integer, Optional obra As String = "") As ResultadoExecucao
        Dim info As New AprovacaoSimulacaoConf
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False
        Try
            With info
                .Where.Empresa_apSC.Value = codEmpresa
                .Where.NumCot_apSC.Value = numCot
                .Where.NumeroSim_apSC.Value = numSimulacao
                ' A blank or whitespace-only work leaves the work filter off. The delete then
                ' covers that quotation and simulation in every work of the company.
                If Trim(obra) <> "" Then _
                    .Where.Obra_apSC.Value = obra
                .Query.DeleteFromQuery("AND")
            End With
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports through the caller's ResultadoExecucao instead of a return value. If ExecuteSql
    ''' throws, Sucesso keeps whatever value the caller gave it.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(ByVal codigoEmpresa As Integer, ByVal resultado As ResultadoExecucao)
        Try
            Dim strSQL As String = String.Empty
            Dim dao As New SqlClientEntity
            strSQL &= String.Format(" DECLARE @CodigoEmpresa As SmallInt ")
            ' codigoEmpresa is an Integer, so formatting it into the script yields a plain numeric
            ' literal.
            strSQL &= String.Format(" SET @CodigoEmpresa = {0} ", codigoEmpresa)
            strSQL &= String.Format(" DELETE FROM AprovacaoSimulacaoConf ")
            strSQL &= String.Format(" FROM AprovacaoSimulacaoConf ")
            ' The join ties each approval row to its own simulation across company, number,
            ' quotation and work. The two NOT EXISTS tests below are appended to this ON clause,
            ' which for an inner join filters the same way as putting them in WHERE.
            strSQL &= String.Format(" INNER JOIN SimulacoesConf ON  Empresa_Smlc = Empresa_apSC ")
            strSQL &= String.Format("                       AND Numero_Smlc = NumeroSim_apSC  ")
            strSQL &= String.Format("                       AND Numcot_Smlc = NumCot_apSC  ")
            strSQL &= String.Format("                       AND ObraCot_Smlc = Obra_apSC  ")
            strSQL &= String.Format(" AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = Empresa_Smlc AND Obra_ApEmp = ObraCot_Smlc AND Tipo_ApEmp = " & 4 & ")") ' se existir alguma estrutura para a Empresa e Tipo Confirmação de Cotação, então a aprovação é feita pela estrutura 
            ' Approvals are also kept when the simulation's work has an ObraAprovacoes row with
            ' NumAprovSimulacao_oa of zero or more. Only works with neither kind of configuration
            ' lose their pending approvals.
            strSQL &= String.Format(" AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = Empresa_Smlc AND Obra_oa =  ObraCot_Smlc AND NumAprovSimulacao_oa >= 0 )")
            strSQL &= String.Format(" WHERE Empresa_Smlc = @CodigoEmpresa  ")
            ' Only approvals of simulations not yet marked approved are removed, so completed
            ' confirmations keep their history.
            strSQL &= String.Format("       AND Aprovada_Smlc = 0 ")
            dao.ExecuteSql(strSQL)
            resultado.Sucesso = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirAprovacaoNaoConcluidaPorObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            Dim dao As New SqlClientEntity
            ' Unlike ExcluirAprovacaoNaoConcluida, this ignores the structure and
            ' work-configuration checks and clears every pending approval of the given work.
            Dim sql = String.Format("DELETE FROM AprovacaoSimulacaoConf 
                    FROM AprovacaoSimulacaoConf 
                    INNER JOIN SimulacoesConf ON  Empresa_Smlc = Empresa_apSC 
                    AND Numero_Smlc = NumeroSim_apSC  
                    AND Numcot_Smlc = NumCot_apSC  
                    AND ObraCot_Smlc = Obra_apSC  
                    WHERE Empresa_Smlc = {0}
                    AND ObraCot_Smlc = '{1}'
                    AND Aprovada_Smlc = 0", codigoEmpresa, Replace(codigoObra, "'", "''"))
            dao.ExecuteSql(sql)
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one DtoDepartamento per department row of the company's structure, in the order the
    ''' rows come back. It walks the rows with MoveNext, one per loop pass, so the loop count must
    ''' stay tied to RowCount.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(ByVal dadosAprovacao As DtoDadosAprovacaoSimulacaoConf, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Dim estruturaDeAprovacao As New List(Of DtoDepartamento)
        Dim AprovDepartamentos = ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)
        For contador As Integer = 1 To AprovDepartamentos.RowCount
            Dim dto As New DtoDepartamento
            With dto
                .OrdemAprovacao = AprovDepartamentos.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = AprovDepartamentos.GetColumn("CodDep_ApEmpDep")
                .CodigoEmpresa = AprovDepartamentos.GetColumn("Empresa_ApEmpDep")
                .Departamento = AprovDepartamentos.GetColumn("Descr_cad")
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                ' Looks up who, if anyone, already approved this simulation for that department.
                ' The result is empty when nobody has.
                Dim div = Me.RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)
                Dim usuariosAprovadores = estruturaDeAprovacao.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(div)).Select(Function(u) u).ToList
                ' Without sequence control, a user already shown on an earlier department is
                ' blanked on later ones. For example, if joao approved departments A and B and
                ' ControlarSeq_ApEmp is false, A shows joao and B shows empty. With sequence
                ' control both show joao. The And operator evaluates both sides.
                .UsuarioAprovacao = If(usuariosAprovadores.Count > 0 And Not .IsSequencia, String.Empty, div)

            End With
            estruturaDeAprovacao.Add(dto)
            AprovDepartamentos.MoveNext()
        Next

        Return estruturaDeAprovacao

    End Function

    ''' <summary>
    ''' dadosAprovacao must actually be a DtoDadosAprovacaoSimulacaoConf, or the DirectCast calls
    ''' throw InvalidCastException. An empty codigoDoCargo leaves the role out of the filter.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(ByVal dadosAprovacao As DtoAprovacao, ByVal codigoDepto As String, Optional ByVal codigoDoCargo As String = "") As String
        Dim usuario As String = String.Empty
        Dim InfoAprovSec As New AprovacaoSimulacaoConf()
        With InfoAprovSec
            .Where.Empresa_apSC.Value = dadosAprovacao.CodigoDaEmpresa
            .Where.Obra_apSC.Value = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra
            .Where.NumCot_apSC.Value = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroCotacao
            .Where.NumeroSim_apSC.Value = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroSimulacao
            .Where.CodDep_ApSC.Value = codigoDepto
            If codigoDoCargo <> "" Then _
                .Where.CodCargo_ApSC.Value = codigoDoCargo
            .Query.Load("AND")
            ' When several rows match, the user comes from the row the entity is positioned on
            ' after Load. No row gives an empty string.
            If .RowCount > 0 Then usuario = .UsrAprov_apSC
        End With
        Return usuario

    End Function

    ''' <summary>
    ''' Same construction as ListarEstruturaDeAprovacao, but the rows come from the band that fits
    ''' ValorSimulacaoCompra. Each entry also carries a role, which narrows the lookup of the
    ''' approving user.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(ByVal dadosAprovacao As DtoDadosAprovacaoSimulacaoConf, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim estruturaDeAprovacao As New List(Of DtoDepartamento)
            Dim vAprovFaixa = ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorSimulacaoCompra)
            ' Side effect on the caller's DTO: ValorSolicitado is overwritten with the simulation
            ' value.
            dadosAprovacao.ValorSolicitado = dadosAprovacao.ValorSimulacaoCompra
            Dim nrdepartamentos As Integer = vAprovFaixa.RowCount
            For contador As Integer = 1 To nrdepartamentos
                Dim dto As New DtoDepartamento
                With dto
                    .CodigoEmpresa = vAprovFaixa.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = vAprovFaixa.GetColumn("Sequencia_fApDep")
                    .CodigoDepartamento = vAprovFaixa.GetColumn("CodigoDepartamento")
                    .Departamento = vAprovFaixa.GetColumn("DescDepartamento")

                    .CodigoCargo = vAprovFaixa.GetColumn("CodigoCargo")
                    .DescricaoCargo = vAprovFaixa.GetColumn("DescCargo")
                    .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")
                    ' The role is passed too, so two approvals in the same department under
                    ' different roles resolve to different users.
                    Dim div = Me.RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)
                    Dim usuariosAprovadores = estruturaDeAprovacao.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(div)).Select(Function(u) u).ToList
                    .UsuarioAprovacao = If(usuariosAprovadores.Count > 0 And Not .IsSequencia, String.Empty, div)

                End With
                estruturaDeAprovacao.Add(dto)
                vAprovFaixa.MoveNext()
            Next

            Return estruturaDeAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ConsultarAprovacaoSimulacaoConf(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumeroSimulacao As Integer, ByVal NumeroCotacao As Integer, Optional ByVal todosCampos As Boolean = False) As Repositorio.AprovacaoSimulacaoConf
        Dim InfoAprovSec As New Repositorio.AprovacaoSimulacaoConf
        Try
            With InfoAprovSec
                .Query.AddResultColumn("1", "AS Confirmacao")

                If todosCampos Then
                    .Query.AddResultExpression("AprovacaoSimulacaoConf.*")
                Else
                    .Query.AddResultColumn("UsrAprov_apSC")
                    .Query.AddResultColumn("DataAprov_apSC")
                    .Query.AddResultColumn("CodDep_ApSC")
                    .Query.AddResultColumn("CodCargo_ApSC")
                    .Query.AddResultColumn("NumJusAprov_apSC")
                    .Query.AddResultColumn("Num_apSC")
                    .Query.AddResultColumn("Departamentos.Descr_cad", "DescDepartamento")
                    .Query.AddResultColumn("Cargos.Descr_cad", "DescCargo")
                End If

                ' Left joins keep approvals whose department or role code has no matching
                ' Departamentos or Cargos row. Their descriptions come back empty instead of the
                ' row being dropped.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Departamentos").CodDep_ApSC.JoinColumn = "Cod_cad"

                .Joins.Add("Cargos", JoinParameter.enumJoinType.LeftJoin)
                .Joins("Cargos").CodCargo_ApSC.JoinColumn = "Cod_cad"

                .Where.Empresa_apSC.Value = Empresa
                .Where.Empresa_apSC.Operator = WhereParameter.Operand.Igual

                ' An empty Obra leaves the work filter off, so approvals of the same simulation
                ' and quotation in any work are returned.
                If Obra <> "" Then
                    .Where.Obra_apSC.Value = Obra
                    .Where.Obra_apSC.Operator = WhereParameter.Operand.Igual
                End If

                .Where.NumeroSim_apSC.Value = NumeroSimulacao
                .Where.NumeroSim_apSC.Operator = WhereParameter.Operand.Igual

                .Where.NumCot_apSC.Value = NumeroCotacao
                .Where.NumCot_apSC.Operator = WhereParameter.Operand.Igual

                ' Ascending approval date puts the rows in the order approvals were given.
                .Query.AddOrderBy("DataAprov_apSC", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return InfoAprovSec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters only by company and quotation, across all works and simulations, and loads just
    ''' user, date and work.
    ''' </summary>
    Public Function ConsultarAprovacaoSimulacaoConfPorEmpresaCotacao(ByVal empresa As Integer, ByVal numeroCotacao As Integer) As Repositorio.AprovacaoSimulacaoConf
        Try
            Dim InfoAprovSec As New Repositorio.AprovacaoSimulacaoConf()
            InfoAprovSec.Query.AddResultColumn("UsrAprov_apSC")
            InfoAprovSec.Query.AddResultColumn("DataAprov_apSC")
            InfoAprovSec.Query.AddResultColumn("Obra_apSC")
            With InfoAprovSec
                .Where.Empresa_apSC.Value = empresa
                .Where.NumCot_apSC.Value = numeroCotacao
                .Query.AddOrderBy("DataAprov_apSC", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return InfoAprovSec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Always returns Sucesso False, with one aggregated multi-line message. It performs one
    ''' company lookup and one work lookup to print their descriptions beside the codes.
    ''' </summary>
    Public Function RetornaMensagemSimulacaoConfNaoAprovada(ByVal dadosAprovacao As DtoAprovacao, ByVal strMotivo As String) As Comp.ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Dim GerEmpresas As New GerEmpresas
            Dim GerObras As New GerObras
            Dim msgAgregada As New System.Text.StringBuilder

            Resultado.Sucesso = False

            msgAgregada.AppendLine("Não foi possível confirmar a cotação.")
            msgAgregada.AppendLine("Simulação : " & CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroSimulacao)
            msgAgregada.AppendLine("Empresa   : " & dadosAprovacao.CodigoDaEmpresa _
                                        & " - " & GerEmpresas.ConsultarEmpresaChave(dadosAprovacao.CodigoDaEmpresa).Desc_emp)
            msgAgregada.AppendLine("Obra      : " & CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra _
                                        & " - " & GerObras.ConsultarObraChave(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra).Descr_obr)

            msgAgregada.AppendLine("Cotação   : " & DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroCotacao)

            ' The reason line is added only when the reason is non-blank after trimming.
            If strMotivo.Trim <> "" Then
                msgAgregada.AppendLine("Motivo    : " & strMotivo.Trim)
            End If

            Resultado.AddMensagem(msgAgregada.ToString)

            Return Resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Option Strict Off makes InfoAprovacoes late-bound. It must support GetUpperBound(0), and its
    ''' elements must expose CodCargo_ApSC, CodDep_ApSC and NumJusAprov_apSC. flagSimAprovada is
    ''' ByRef and is reset to False before any work.
    ''' </summary>
    Public Function AprovarSimulacaoCompraPorUsuario(ByVal dadosAprovacao As DtoAprovacao, ByVal InfoAprovacoes As Object, ByRef flagSimAprovada As Boolean) As Comp.ResultadoExecucao
        Try
            Dim gerAprov As New GerAprovacao
            Dim InfoAprovSec As New Repositorio.AprovacaoSimulacaoConf
            Dim Info As New Repositorio.AprovacaoSimulacaoConfInfo
            Dim Resultado As New Comp.ResultadoExecucao
            Dim contador As Integer
            Dim NumeroAprovacaoFaixa As Integer = 0
            Dim NumeroAprovacaoFluxograma As Integer = 0
            Dim index As Integer = 0

            Resultado.Sucesso = False
            flagSimAprovada = False

            ' The required approval count comes first from the value band matching
            ' ValorSimulacaoCompra. A result of zero means no band applies.
            NumeroAprovacaoFluxograma = gerAprov.ConsultarNumeroDeAprovacaoPorFaixa(dadosAprovacao.CodigoDaEmpresa _
                , DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).ValorSimulacaoCompra _
                , EnTipoAprovacaoDepto.ConfirmacaoCotacao)
            If NumeroAprovacaoFluxograma = 0 Then
                NumeroAprovacaoFaixa = gerAprov.BuscarNumeroAprovacaoCadEmpresaObra(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra, TipoAprovEmpConfSimulacao, EnTipoAprovacaoDepto.ConfirmacaoCotacao)

                ' Without a band, the company or work setting is used, and zero or negative is
                ' raised to 1, so at least one approval is always required.
                If NumeroAprovacaoFaixa <= 0 Then
                    NumeroAprovacaoFaixa = 1
                End If
            Else
                NumeroAprovacaoFaixa = NumeroAprovacaoFluxograma
            End If
            ' Loads every existing approval of this simulation regardless of user. The loop below
            ' only counts them.
            InfoAprovSec = ConsultarAprovacaoSimulacaoConf(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra _
                                                    , DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroSimulacao, DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroCotacao)
            contador = 0

            If Not InfoAprovSec.DefaultView.EOF Then
                Do While Not InfoAprovSec.DefaultView.EOF
                    contador = contador + 1
                    InfoAprovSec.DefaultView.MoveNext()
                Loop
            End If

            InfoAprovSec = ConsultarAprovacaoSimulacaoConfPorUsuario(dadosAprovacao.CodigoDaEmpresa, CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroCotacao,
                            CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroSimulacao, CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra, dadosAprovacao.UsuarioLogado)
            ' Returns the rejection message instead of throwing when the logged user already has a
            ' record. Sucesso is then False and nothing is written.
            If Not InfoAprovSec.DefaultView.EOF Then
                Return RetornaMensagemSimulacaoConfNaoAprovada(dadosAprovacao, "O(a) usuário(a) " & dadosAprovacao.UsuarioLogado & " já realizou a aprovação!")
            End If

            ' Each element becomes one record for the logged user, with the current time. Blank
            ' department or role and a zero justification are left unset. For example, with 3
            ' required, 1 already stored and 3 elements, elements 0 and 1 are written and the loop
            ' stops before element 2.
            For index = 0 To InfoAprovacoes.GetUpperBound(0)
                If contador >= NumeroAprovacaoFaixa Then Exit For
                Info = New AprovacaoSimulacaoConfInfo
                With Info
                    .Empresa_apSC = dadosAprovacao.CodigoDaEmpresa
                    .Obra_apSC = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).CodigoObra
                    .NumeroSim_apSC = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroSimulacao
                    .NumCot_apSC = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).NumeroCotacao
                    .UsrAprov_apSC = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).UsuarioLogado
                    .DataAprov_apSC = Date.Now
                    If InfoAprovacoes(index).CodCargo_ApSC <> "" Then _
                        .CodCargo_ApSC = InfoAprovacoes(index).CodCargo_ApSC
                    If InfoAprovacoes(index).CodDep_ApSC <> "" Then _
                        .CodDep_ApSC = InfoAprovacoes(index).CodDep_ApSC
                    If InfoAprovacoes(index).NumJusAprov_apSC <> 0 Then _
                        .NumJusAprov_apSC = InfoAprovacoes(index).NumJusAprov_apSC
                End With
                ' Each record is saved immediately. An exception on a later element leaves the
                ' earlier ones stored.
                GravarAprovacaoSimulacaoConf(Info)
                contador = contador + 1
            Next
            ' Approvals already recorded at or above the required number also set the flag.
            If contador >= NumeroAprovacaoFaixa Then
                flagSimAprovada = True
            End If
            Resultado.Sucesso = True
            Return Resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is True only when no structure of that type joined to at least one FaixaAprovacao
    ''' row exists for the company. The inner join drops structures without bands.
    ''' </summary>
    Public Function ConsultarExisteEstruturaAprovacaoFaixaPorEmpresaETipo(ByVal Empresa As Integer) As Comp.ResultadoExecucao
        Dim InfoAprovSecEstrut As New Repositorio.AprovEmpresa
        Dim InfoFaixa As New FaixaAprovacao
        Dim Resultado As New ResultadoExecucao
        Try
            Resultado.Sucesso = True
            With InfoAprovSecEstrut
                .Where.Empresa_ApEmp.Value = Empresa
                .Where.Empresa_ApEmp.Operator = WhereParameter.Operand.Igual
                .Where.Tipo_ApEmp.Value = 5
                .Where.Tipo_ApEmp.Operator = WhereParameter.Operand.Igual
                .Joins.Add("FaixaAprovacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("FaixaAprovacao").NumEstruturaAprovacao_ApEmp.JoinColumn = "NumEstAp_faixaAp"
                .Query.Load("AND")

                ' DefaultView.EOF right after Load means the query returned no rows.
                Resultado.Sucesso = .DefaultView.EOF
                If Not Resultado.Sucesso Then
                    Resultado.Mensagem = "Não é possível alterar a confirmação de cotação por obra para 0 (zero), definindo a confirmação automática, pois existe estrutura de aprovação por faixa vinculada à empresa. "
                End If

            End With
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same check as ConsultarExisteEstruturaAprovacaoFaixaPorEmpresaETipo, narrowed to one work.
    ''' An empty obra is still applied as a filter here, so it matches only rows whose work is
    ''' stored that way.
    ''' </summary>
    Public Function ConsultarExisteEstruturaAprovacaoFaixaPorEmpresaObraETipo(ByVal empresa As Integer, ByVal obra As String) As Comp.ResultadoExecucao
        Dim infoAprovSec As New AprovEmpresa
        Dim infoFaixa As New FaixaAprovacao
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Try
            resultado.Sucesso = True
            With infoAprovSec
                .Where.Empresa_ApEmp.Value = empresa
                .Where.Empresa_ApEmp.Operator = WhereParameter.Operand.Igual
                .Where.Obra_ApEmp.Value = obra
                .Where.Obra_ApEmp.Operator = WhereParameter.Operand.Igual
                .Where.Tipo_ApEmp.Value = 5
                .Where.Tipo_ApEmp.Operator = WhereParameter.Operand.Igual
                .Joins.Add("FaixaAprovacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("FaixaAprovacao").NumEstruturaAprovacao_ApEmp.JoinColumn = "NumEstAp_faixaAp"
                .Query.Load("AND")

                resultado.Sucesso = .DefaultView.EOF
                If Not resultado.Sucesso Then
                    resultado.Mensagem = "Não é possível alterar a confirmação de cotação por obra para 0 (zero), definindo a confirmação automática, pois existe estrutura de aprovação por faixa vinculada à empresa e obra."
                End If
            End With
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


#Region " IDisposable Support "
    ' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' There are no resources to release. The flag only marks the instance as disposed.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para manipular corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza no método Dispose(ByVal disposing As Boolean).
        Dispose(True)
        ' Suppresses finalization after an explicit Dispose, in keeping with the standard pattern
        ' even though the class declares no finalizer.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
