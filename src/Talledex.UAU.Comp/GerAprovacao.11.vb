' Supports the approval panel by loading approval data, approval structures and edit-permission
' checks for orders and requisitions. For planning approvals, the repository loads the user's
' requests, each request is given its approver position and day counts, and the rows go into a
' DataTable. That table is bulk-copied into a temporary SQL table, which is read back as a
' recordset. Purchase-requisition queries take their SQL from GerRequisicaoCompra and load it
' through Repositorio.RequisicaoCompra. GerarListaEstruturaDeAprovavao fills the shared structure
' list that RetornarDepCargoDaSequencia later searches, so it must run first. The permission
' checks pick a security code from the order's approval state and origin, then ask GerPermissoes
' about the current user.
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.Pagamentos
Imports System.Text
Imports Talledex.UAU.GestaoArmazenamentos
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Utils.Email
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Comp.PlanoPagamento
Imports System.Linq

Partial Public Class GerAprovacao
    Inherits DtoAprovacao
    Implements IDisposable

    ''' <summary>
    ''' Backing list for the approval structure. Nothing here creates it;
    ''' GerarListaEstruturaDeAprovavao clears and refills it, and RetornarDepCargoDaSequencia
    ''' searches it.
    ''' </summary>
    Private __listaEstruturaDeAprovacao As List(Of DtoDepartamento)

    ''' <summary>
    ''' Loads the user's planning requests through GerAprovacaoPlanejamento. For every mode except
    ''' Aprovados, it fills approver position and day counts from a second list built for this user,
    ''' department and cargo. For Aprovados, the position is fixed at 1 and the day counts come from
    ''' the request's own dates. The rows are written to a temporary table and returned as a
    ''' recordset read from it.
    ''' </summary>
    Public Function ConsultarTipoProcessoPlanejamento(ByVal login As String, ByVal empresaObra As String _
                                                      , ByVal tipoAprovacao As Aprovacao.Enumeradores.EnTipoConsultaAprovacao _
                                                      , Optional ByVal departamento As String = "" _
                                                      , Optional ByVal cargo As String = "" _
                                                      , Optional ByVal tipoStatus As Integer = 0 _
                                                      , Optional visualizarValoresObra As Boolean = False) _
           As Talledex.UAU.DAL.UAUrecordset
        Dim objRepositorio As New GerAprovacaoPlanejamento
        Dim listaProcessos As List(Of GerAprovacaoPlanejamento.ClsSolicitacaoAprovacaoPlanejamento)


        Dim objDataSetConverter As New DataSetConverter()
        Dim dt As DataTable

        Dim _bulkApi As UAUBulkApi = New UAUBulkApi("")
        Dim table_Name As String
        Dim sysInfo As New SystemInformation
        ' The "##" prefix makes this a global SQL Server temporary table, visible to other
        ' connections, which the bulk insert and the final SELECT may use. Hyphens are stripped
        ' from the GetGuid value so the name works as an unquoted identifier and differs on each
        ' call.
        table_Name = String.Format("##{0}", Replace(sysInfo.GetGuid, "-", ""))
        Dim sqlClient As New Talledex.UAU.DAL.SqlClientEntity

        Dim lstAprovados As Collections.Generic.List(Of GerAprovacaoPlanejamento.DTOSolicitacaoAprovPl) = _
        New List(Of GerAprovacaoPlanejamento.DTOSolicitacaoAprovPl)
        Try

            ' False only for the Aprovados mode. When false, the per-user list is never built and
            ' every value comes from the request itself.
            Dim bConsultarPendentesUauHomolog As Boolean = tipoAprovacao <> Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Aprovados


            ' The columns follow the properties of ClsSolicitacaoAprovacaoPlanejamento. An extra
            ' Anexo column is added, which MontarDataRowPlanejamento fills with 0.
            dt = objDataSetConverter.CriarDataTableVazio(GetType(GerAprovacaoPlanejamento.ClsSolicitacaoAprovacaoPlanejamento))
            dt.Columns.Add(New DataColumn("Anexo"))

            listaProcessos = objRepositorio.BuscarSolicitacaoPendenteAprovacaoUsuario(login, tipoAprovacao, departamento, cargo,
                                                                                                 tipoStatus, empresaObra, visualizarValoresObra)

            ' The per-user list is built only when there is something to match and the mode is not
            ' Aprovados. Otherwise it stays empty and is not read.
            If listaProcessos.Count > 0 And bConsultarPendentesUauHomolog Then
                lstAprovados = objRepositorio.GerarListaDadosDaAprovavaoSolicitacaoPl(listaProcessos, login, departamento, cargo)
            End If

            Dim posicao As Integer = -1
            Dim posAprov As Byte
            For Each procAprovacao In listaProcessos
                ' Reset on each pass so an index found for an earlier request cannot feed the day
                ' calculations of this one.
                posicao = -1
                If bConsultarPendentesUauHomolog Then
                    ' Requests are paired with their approval data by request number, -1 meaning
                    ' no pair was found.
                    posicao = lstAprovados.FindIndex(Function(f) f.NumeroSolicitacaoAprovPl = procAprovacao.Num_Sap)
                    ' AndAlso binds looser than And, so lstAprovados(posicao) is read only after
                    ' posicao > -1 holds. In Pendentes mode, a matched request whose structure
                    ' controls sequence and whose approver position is not 0 is left out of the
                    ' result. For example, ControlaSequencia True with position 2 is skipped,
                    ' while position 0 is kept.
                    If posicao > -1 _
                       And tipoAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes _
                       AndAlso (lstAprovados(posicao).ControlaSequencia And lstAprovados(posicao).PosicaoDoAprovador <> 0) Then
                        Continue For
                    End If
                    ' An unmatched request gets position 0; a matched one takes the position from
                    ' the per-user list.
                    posAprov = CByte(If(posicao <= -1, 0, lstAprovados(posicao).PosicaoDoAprovador))
                Else
                    posAprov = 1
                End If

                procAprovacao.PosicaoDoAprovador = posAprov
                ' A matched request takes DiasAprovacao from the per-user list. Otherwise the
                ' value is the days from the approval date to today. With no approval date, today
                ' is used on both ends and the result is 0; an approval made 10 days ago gives 10.
                procAprovacao.DiasAprovacao = CInt(If(bConsultarPendentesUauHomolog And posicao > -1,
                                                                      lstAprovados(posicao).DiasAprovacao,
                                                                      DateDiff(DateInterval.Day,
                                                                            If(IsNothing(procAprovacao.DataAprovacao_sap),
                                                                               Now.Date,
                                                                               CDate(procAprovacao.DataAprovacao_sap).Date),
                                                                               Now.Date)))

                ' A matched request takes DiasTotais from the per-user list. Otherwise the value
                ' is the days from registration to approval, or to today while unapproved. A
                ' request registered 14 days before its approval gives 14, whatever today is.
                procAprovacao.DiasTotais = CInt(If(bConsultarPendentesUauHomolog And posicao > -1,
                                                                      lstAprovados(posicao).DiasTotais,
                                                                      DateDiff(DateInterval.Day,
                                                                               procAprovacao.DataCad_sap.Date,
                                                                               If(IsNothing(procAprovacao.DataAprovacao_sap),
                                                                                  Now.Date,
                                                                                  CDate(procAprovacao.DataAprovacao_sap).Date))))

                dt.Rows.Add(MontarDataRowPlanejamento(dt, procAprovacao))
            Next

            ' The table must exist before the bulk insert, so this order is required; its columns
            ' come from the same DataTable that is then copied in.
            sqlClient.ExecuteSql(MetodosGerais.CreateTable(table_Name, dt))
            _bulkApi.BulkInsert(dt, table_Name)


            ' The temporary table is not dropped here; the recordset is read from it after the
            ' insert.
            Return sqlClient.LoadSqlRecordset(String.Format("SELECT * FROM {0}", table_Name))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a row for the given table with a default in every planning column, DBNull for the
    ''' registration date and zero or empty text elsewhere. The table must have all these column
    ''' names, or the assignment throws ArgumentException.
    ''' </summary>
    Private Function CriarDataTablePlanejamentoRow(ByVal tabela As DataTable) As DataRow
        Dim linha As DataRow

        linha = tabela.NewRow()
        linha("Anexo") = 0
        linha("Num_Sap") = 0
        linha("Empresa_sap") = 0
        linha("Obra_sap") = ""
        linha("Desc_emp") = ""
        linha("DescObra_sap") = ""
        linha("Origem_sap") = 0
        linha("UsrCad_sap") = ""
        linha("DataCad_sap") = DBNull.Value
        linha("ValorImpactoCustoObra_sap") = 0
        linha("Descricao_sap") = ""

        linha("StatusAprovacao_sap") = 0
        linha("Justificativa_sap") = ""
        linha("PosicaoDoAprovador") = 0
        linha("DiasAprovacao") = 0
        linha("DiasTotais") = 0
        linha("ValorCustoTotalObra") = 0
        linha("ValorSaldoObra") = 0

        Return linha
    End Function

    ''' <summary>
    ''' Starts from the default row and overwrites each column from the request. The row is only
    ''' returned, and the caller adds it to the table.
    ''' </summary>
    Private Function MontarDataRowPlanejamento(ByVal dt As DataTable, ByVal info As GerAprovacaoPlanejamento.ClsSolicitacaoAprovacaoPlanejamento) As DataRow
        Dim linha As DataRow
        Try

            linha = CriarDataTablePlanejamentoRow(dt)

            linha("Anexo") = 0
            linha("Num_Sap") = info.Num_Sap
            linha("Empresa_sap") = info.Empresa_sap
            linha("Obra_sap") = info.Obra_sap
            linha("Desc_emp") = info.Desc_emp
            linha("DescObra_sap") = info.DescObra_sap
            linha("Origem_sap") = info.Origem_sap
            linha("UsrCad_sap") = info.UsrCad_sap
            ' The registration date is converted to text and parsed back. It is then stored as a
            ' short-date string in the current culture, so any time of day is dropped and the
            ' column holds text.
            linha("DataCad_sap") = DateTime.Parse(info.DataCad_sap).ToString("d")
            linha("ValorImpactoCustoObra_sap") = info.ValorImpactoCustoObra_sap
            linha("Descricao_sap") = info.Descricao_sap

            linha("StatusAprovacao_sap") = info.StatusAprovacao_sap
            linha("Justificativa_sap") = info.Justificativa_sap
            linha("PosicaoDoAprovador") = info.PosicaoDoAprovador
            linha("DiasAprovacao") = info.DiasAprovacao
            linha("DiasTotais") = info.DiasTotais
            linha("ValorCustoTotalObra") = info.ValorCustoTotalObra
            linha("ValorSaldoObra") = info.ValorSaldoObra

            Return linha
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the pending-requisition SQL from GerRequisicaoCompra and appends an ordering by
    ''' company, work and requisition number. The query is loaded into the requisition repository,
    ''' and its DefaultView is returned.
    ''' </summary>
    Private Function ConsultarTipoProcessoRequisicaoCompra(ByVal login As String, ByVal empresaObra As String _
                                                        , ByVal tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao _
                                                        , Optional ByVal departamento As String = "" _
                                                        , Optional ByVal cargo As String = "" _
                                                        , Optional tipoRequisicaoCompra As Aprovacao.Enumeradores.TipoProcessoPainelAprovacao = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao) As UAUADODB.Recordset
        Try
            Dim repositorio As New Repositorio.RequisicaoCompra
            Dim objRepositorio As New GerRequisicaoCompra

            repositorio.loadDefaultView(objRepositorio.MontarConsultaRequisicoesCompraPendentes(empresaObra, login,
                                                                                                departamento, cargo,
                                                                                                0, 0,
                                                                                                tipoConsulta,
                                                                                                tipoRequisicaoCompra) &
                                                                                                " ORDER BY Empresa_ped, Obra_ped, Num_Reqcomp ")

            Return repositorio.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Wraps any requisition query as the derived table TabRequisicoes and renames its columns for
    ''' the panel. That query must expose every column listed. COUNT(*) OVER() and SUM(Total) OVER()
    ''' repeat the row count and the overall total on each row. For example, three rows totalling
    ''' 10, 20 and 30 each carry QtdeRequisicoes 3 and PrecoRequisicoes 60.
    ''' </summary>
    Public Function QueryRequisicoesCompraAprov(ByVal queryRequisicaoCompra As String) As String
        Try
            Dim sql As New StringBuilder
            Dim objRepositorio As New GerRequisicaoCompra

            sql.Append(" SELECT Num_ReqComp                     AS NumeroRequisicao
                                    ,cod_ped                         AS NumPedidoReq 
                                    ,Empresa_ped                     AS CodigoEmpresa
                                    ,Desc_emp                        AS DescricaoEmpresa
                                    ,Obra_ped                        AS CodigoObra
                                    ,descr_obr                       AS DescricaoObra
                                    ,uf_obr                          AS UFObra
                                    ,CodForn_ReqComp                 AS CodigoFornecedor
                                    ,nome_pes                        AS NomeFornecedor
                                    ,NumAc_ReqComp                   AS NumeroAcordoCorp
                                    ,Objeto_ac                       AS ObjetoAcordoCorp
                                    ,Confirmada_ReqComp              AS StatusConfirmacao      
                                    ,Estagio_ReqComp                 AS EstagioRequisicao
                                    ,TipoFrete
                                    ,CasaDecPreco_Ped                AS CasasDecimaisPreco
                                    ,CasaDecQtde_Ped                 AS CasasDecimaisQuantidade       
                                    ,DtPedido_ped                    AS DataRequisicao
                                    ,Quem_ped                        AS UsuarioCadastro
                                    ,ObsPedido_ped                   AS ObervacaoRequisicao                                                          
                                    ,Total                           AS TotalRequisicao
                                    ,COUNT(*) OVER()                 AS QtdeRequisicoes 
                                    ,SUM(Total) OVER()               AS PrecoRequisicoes
                                    ,Tipo_ReqComp                    AS TipoRequisicao
									,PosicaoDoAprovador
									,DiasTotais				
                                    ,DiasAprovacao ")

            ' SQL Server rejects ORDER BY inside a derived table unless TOP, OFFSET or FOR XML is
            ' present. The query passed in therefore cannot carry an ordering such as the one
            ' ConsultarTipoProcessoRequisicaoCompra appends.
            sql.AppendLine("FROM   (")
            sql.AppendLine(queryRequisicaoCompra)
            sql.AppendLine("       ) AS TabRequisicoes ")

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the requisitions that have an approval by this user, with SQL built by
    ''' GerRequisicaoCompra. No ordering is added, so rows come in whatever order that query gives.
    ''' </summary>
    Private Function ConsultarRequisicaoCompraComAprovUsuario(ByVal login As String, ByVal empresaObra As String _
                                                            , Optional tipoRequisicaoCompra As Aprovacao.Enumeradores.TipoProcessoPainelAprovacao = Aprovacao.Enumeradores.TipoProcessoPainelAprovacao.Requisicao) As UAUADODB.Recordset
        Try
            Dim repositorio As New Repositorio.RequisicaoCompra
            Dim objRepositorio As New GerRequisicaoCompra
            repositorio.loadDefaultView(objRepositorio.MontarConsultaRequisicoesCompraComAprovUsuario(empresaObra,
                                                                                                      login,
                                                                                                      tipoRequisicaoCompra))

            Return repositorio.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Estrutura de Aprovacao"

    ''' <summary>
    ''' Callers must assign a list here before calling GerarListaEstruturaDeAprovavao. That method
    ''' reads Count and adds entries but never creates the list.
    ''' </summary>
    Public Property _listaEstruturaDeAprovacao As List(Of DtoDepartamento)
        Get
            Return __listaEstruturaDeAprovacao
        End Get
        Set(value As List(Of DtoDepartamento))
            __listaEstruturaDeAprovacao = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the shared list's contents with one DtoDepartamento per structure step found for
    ''' the company, work, type and value. Rows arrive in query order, and the query has no ORDER
    ''' BY. For that reason, RetornarDepCargoDaSequencia searches by OrdemAprovacao instead of by
    ''' index.
    ''' </summary>
    Public Sub GerarListaEstruturaDeAprovavao(ByVal empresa As Integer, ByVal obra As String _
                                                       , ByVal tipoAprovacao As EnTipoAprovacaoDepto _
                                                       , ByVal valorProc As Double)
        Dim objEstruturaAprovEmpresa As Repositorio.AprovEmpresa
        Dim objEstruturaAprov As Aprovacao.Classes.EstruturaAprovEmpresa
        Dim departamento As DtoDepartamento
        Try
            If _listaEstruturaDeAprovacao.Count > 0 Then
                _listaEstruturaDeAprovacao.Clear()
            End If

            With ConsultarEstruturaDeAprovavao(empresa, obra, tipoAprovacao, valorProc)
                While Not .EOF
                    departamento = New DtoDepartamento
                    ' Rows from the department-only branch of the query carry empty strings for
                    ' the cargo columns, so those entries have empty CodigoCargo and
                    ' DescricaoCargo.
                    departamento.OrdemAprovacao = CInt(.Fields("Sequencia").Value)
                    departamento.CodigoDepartamento = CStr(.Fields("CodDepartamento").Value)
                    departamento.Departamento = CStr(.Fields("DescDepartamento").Value)
                    departamento.CodigoCargo = CStr(.Fields("CodCargo").Value)
                    departamento.DescricaoCargo = CStr(.Fields("DescCargo").Value)
                    departamento.ControlaSequencia = CBool(.Fields("ControlaSequencia").Value)
                    _listaEstruturaDeAprovacao.Add(departamento)
                    .MoveNext()
                End While
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns steps from two sources joined by UNION ALL: department-only steps from
    ''' AprovEmpDepartamento, and department-plus-cargo steps from the value range where
    ''' ValorInicial &lt;= valorProc &lt;= ValorFinal. In each source, a company-wide configuration
    ''' (null Obra_ApEmp) counts only when the same company and type has no work-specific
    ''' configuration. Otherwise the work-specific one is used. For example, if a row exists for
    ''' this work and type, only that row's steps come back.
    ''' </summary>
    Private Function ConsultarEstruturaDeAprovavao(ByVal empresa As Integer, ByVal obra As String _
                                                       , ByVal tipoAprovacao As EnTipoAprovacaoDepto _
                                                       , ByVal valorProc As Double) As UAUADODB.Recordset
        Dim objEstruturaAprovEmpresa As New Repositorio.AprovEmpresa
        Dim objEstruturaAprov As New Aprovacao.Classes.EstruturaAprovEmpresa
        Dim sql As New StringBuilder
        Dim rs As UAUADODB.Recordset
        ' Doubling single quotes keeps the work code inside its SQL literal; A'1 becomes A''1.
        Dim obraSql As String = Replace(obra, "'", "''")

        Try
            ' The WHERE opens "((company-wide AND no work-specific row" here. The optional
            ' ObraAprovacoes test goes inside that first alternative, and the OR for the
            ' work-specific row closes both parentheses.
            sql.AppendLine(String.Format("SELECT aed.Sequencia_ApEmpDep      As Sequencia,
                           aed.CodDep_ApEmpDep         As CodDepartamento,
							      Departamentos.Descr_cad     As DescDepartamento,
                           ''                          As CodCargo, 
							      ''                          As DescCargo,
								  ControlarSeq_ApEmp AS ControlaSequencia
                   FROM AprovEmpresa ae
	                        INNER JOIN AprovEmpDepartamento aed
		                        ON ae.Num_ApEmp = aed.Num_ApEmpDep
                           INNER JOIN Departamentos
								      ON Departamentos.Cod_cad = aed.CodDep_ApEmpDep
                   WHERE Empresa_ApEmp = {0}
	                        AND ae.Tipo_ApEmp = {1}
	                        AND ((ae.Obra_ApEmp IS NULL 
                            AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = {2} AND ap2.Obra_ApEmp = '{3}' AND ap2.Tipo_ApEmp = {4}))",
                                                   empresa, tipoAprovacao.GetHashCode, empresa, obraSql, tipoAprovacao.GetHashCode))


            ' The ObraAprovacoes test is skipped for types whose numeric value is 3 or 9. For
            ' other types, a company-wide configuration is also dropped when the work has a row
            ' whose column, named by retornaColunaNumAprovObra, is >= 0.
            If Not (New Byte() {3, 9}).Contains(CByte(tipoAprovacao)) Then
                sql.AppendLine(String.Format(" AND NOT EXISTS (SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = {0} AND oa.Obra_oa = '{1}' AND {2} >= 0)",
                                             empresa, obraSql,
                                             objEstruturaAprov.retornaColunaNumAprovObra(tipoAprovacao)))
            End If

            ' Str always writes a period as the decimal separator and a leading space for
            ' non-negative numbers, so the range test reads the same under any culture. For
            ' example, 1500.5 is written as " 1500.5".
            sql.AppendLine(String.Format(" OR (ae.Obra_ApEmp = '{0}'))
                        UNION ALL
                        SELECT FaixaAprovDepartamento.Sequencia_fApDep             As Sequencia,
                               FaixaAprovDepartamento.CodCadDepartamentos_fApDep   As CodDepartamento,
							          Departamentos.Descr_cad                             As DescDepartamento,
                               FaixaAprovDepartamento.CodCadCargos_fApDep          As CodCargo, 
							          Cargos.Descr_cad                                    As DescCargo,
								  ControlarSeq_ApEmp AS ControlaSequencia
                        FROM AprovEmpresa ae
	                        INNER JOIN EstruturaAprovacao
		                        ON EstruturaAprovacao.Num_EstAp = ae.NumEstruturaAprovacao_ApEmp
	                        INNER JOIN FaixaAprovacao
		                        ON FaixaAprovacao.NumEstAp_faixaAp = EstruturaAprovacao.Num_EstAp
			                        AND FaixaAprovacao.ValorInicial_faixaAp <= {1}
			                        AND FaixaAprovacao.ValorFinal_faixaAp >= {2}
	                        INNER JOIN FaixaAprovDepartamento
		                        ON FaixaAprovDepartamento.NumFaixaAp_fApDep = FaixaAprovacao.Num_FaixaAp
			                        AND FaixaAprovDepartamento.NumEstAp_fApDep = FaixaAprovacao.NumEstAp_faixaAp
                           INNER JOIN Departamentos
								      ON Departamentos.Cod_cad = FaixaAprovDepartamento.CodCadDepartamentos_fApDep
							      INNER JOIN Cargos
								      ON Cargos.Cod_cad = FaixaAprovDepartamento.CodCadCargos_fApDep
	                        WHERE Empresa_ApEmp = {3}
                              AND ae.Tipo_ApEmp = {4}
		                    AND ((ae.Obra_ApEmp IS NULL AND NOT EXISTS (SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = {5} AND ap2.Obra_ApEmp = '{6}' AND ap2.Tipo_ApEmp = {7}))",
                                                   obraSql,
                                                   Str(MetodosGerais.Dbl(valorProc)),
                                                   Str(MetodosGerais.Dbl(valorProc)),
                                                   empresa, tipoAprovacao.GetHashCode, empresa, obraSql, tipoAprovacao.GetHashCode))

            ' The same ObraAprovacoes rule is applied to the company-wide part of the range
            ' branch.
            If Not (New Byte() {3, 9}).Contains(CByte(tipoAprovacao)) Then
                sql.AppendLine(String.Format(" AND NOT EXISTS (SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = {0} AND oa.Obra_oa = '{1}' AND {2} >= 0)",
                                             empresa, obraSql,
                                             objEstruturaAprov.retornaColunaNumAprovObra(tipoAprovacao)))
            End If

            ' Closes the second branch's alternatives with the work-specific configuration.
            sql.AppendLine(String.Format(" OR (ae.Obra_ApEmp = '{0}'))", obraSql))

            rs = objEstruturaAprovEmpresa.LoadSqlRecordset(sql.ToString)

            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the structure query returns at least one step for these inputs. The shared list is
    ''' left untouched.
    ''' </summary>
    Public Function PossuiEstruturaDeAprovacao(ByVal empresa As Integer, ByVal obra As String _
                                                       , ByVal tipoAprovacao As EnTipoAprovacaoDepto _
                                                       , ByVal valorProc As Double) As Boolean
        Dim rs As UAUADODB.Recordset

        Try
            rs = ConsultarEstruturaDeAprovavao(empresa, obra, tipoAprovacao, valorProc)

            Return rs.RecordCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarDepCargoDaSequencia(ByVal seqEstrutura As Integer) As DtoDepartamento
        Try
            ' Returns the first entry in list order with that sequence number, or Nothing if there
            ' is none. Both query branches can yield the same number, and only the first one is
            ' returned.
            Return _listaEstruturaDeAprovacao.Find(Function(f) f.OrdemAprovacao = seqEstrutura)
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' True when one of the user's placements has the step's department and cargo.
    ''' </summary>
    Private Function CoincideCargoCodigoEntidades(ByVal codigoEmpresa As Short, ByVal codigoDepartamento As String, ByVal codigoCargo As String, ByVal listaDepartamentos As List(Of DepartamentoCargoUsuario)) As Boolean
        ' Both codes must match on the same placement; a department on one placement and a cargo
        ' on another do not count. An empty list gives False.
        Return listaDepartamentos.Any(Function(lotacao) lotacao.codDepto = codigoDepartamento AndAlso lotacao.codCargo = codigoCargo)
    End Function

    ''' <summary>
    ''' Holds one placement of a user, with department and cargo codes and their descriptions;
    ''' CoincideCargoCodigoEntidades compares only the two codes.
    ''' </summary>
    Private Class DepartamentoCargoUsuario

        Private _codDepto As String
        Private _descDepto As String

        Private _codCargo As String
        Private _descCargo As String

        Public Property codDepto As String
            Get
                Return _codDepto
            End Get
            Set(value As String)
                _codDepto = value
            End Set
        End Property

        Public Property descDepto As String
            Get
                Return _descDepto
            End Get
            Set(value As String)
                _descDepto = value
            End Set
        End Property

        Public Property codCargo As String
            Get
                Return _codCargo
            End Get
            Set(value As String)
                _codCargo = value
            End Set
        End Property

        Public Property descCargo As String
            Get
                Return _descCargo
            End Get
            Set(value As String)
                _descCargo = value
            End Set
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Holds two texts and a count with no behaviour of its own. As a Structure, it is copied on
    ''' assignment, so changing a copy leaves the original untouched.
    ''' </summary>
    Public Structure tipo
        Private _tipoAprov As String
        Private _qtde As Integer
        Private _tp As String

        Public Property tipoAprov() As String
            Get
                tipoAprov = _tipoAprov
            End Get
            Set(Value As String)
                _tipoAprov = Value
            End Set
        End Property

        Public Property qtde() As Integer
            Get
                qtde = _qtde
            End Get
            Set(Value As Integer)
                _qtde = Value
            End Set
        End Property

        Public Property tp() As String
            Get
                tp = _tp
            End Get
            Set(Value As String)
                _tp = Value
            End Set
        End Property

    End Structure 'tipo

    Partial Public Class EmpObra
        Private _empresa As Short
        Private _obra As String
    End Class

    ''' <summary>
    ''' Validar se o usuário tem permissão para alterar o pedido
    ''' </summary>
    Public Function ValidarPermissaoAlteracaPedido(ByVal empresa As Short, ByVal obra As String,
                                           ByVal numPedido As Integer, ByVal tipoPedido As Integer) As ResultadoExecucao
        Try
            ' -1 means the caller does not know the order type, so it is looked up by company,
            ' work and number.
            If tipoPedido = -1 Then
                Dim objPedido As New GerPedidos
                tipoPedido = objPedido.ConsultarTipoDePedidoPorChave(empresa, obra, numPedido)
            End If

            ' An order with any approval record needs the approved-order code; otherwise the plain
            ' order code is checked, both for Alteracao permission.
            Dim codigoSeguranca = If(VerificarPedidoAprovado(empresa, obra, numPedido, tipoPedido),
                                 "ALPEDIDOAPROVADO", "ALPEDIDO")

            Return ValidarPermissaoUsuario(codigoSeguranca, EnumPermissaoUAU.Alteracao)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The order type decides whether service or material approval records are read. The order
    ''' counts as approved when at least one record exists for that company, work and number.
    ''' </summary>
    Private Function VerificarPedidoAprovado(ByVal empresa As Short, ByVal obra As String, ByVal numPedido As Integer, ByVal tipoPedido As Byte) As Boolean
        Dim pedidoEstaAprov As Boolean

        Dim objPedido As New GerPedidos

        If objPedido.PedidoServico(tipoPedido) Then
            Dim objAprovacaoPedServ As New Repositorio.AprovacaoPedServ
            objAprovacaoPedServ.Consultar(empresa, obra, numPedido)
            pedidoEstaAprov = (objAprovacaoPedServ.RowCount > 0)
        Else
            Dim objAprovacaoPedMat As New Repositorio.AprovacaoPedMat
            objAprovacaoPedMat.Consultar(empresa, obra, numPedido)
            pedidoEstaAprov = (objAprovacaoPedMat.RowCount > 0)
        End If

        Return pedidoEstaAprov

    End Function

    ''' <summary>
    ''' Função que valida se usuário tem permissão
    ''' </summary>
    ''' <param name="codigoPermissao">Codigo da permissão</param>
    Private Function ValidarPermissaoUsuario(ByVal codigoPermissao As String, ByVal tipoPermissao As EnumPermissaoUAU) As ResultadoExecucao
        Try
            Dim objGerPermissoes As New GerPermissoes
            ' Declared as Object, so TemPermissao and MensValidacao are resolved by late binding
            ' at run time. A result without them fails at that point, not at compile time.
            Dim validacao As Object = objGerPermissoes.UsuarioPossuiPermissao(Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, codigoPermissao, tipoPermissao)
            Return New ResultadoExecucao With {.Sucesso = validacao.TemPermissao, .Mensagem = validacao.MensValidacao}
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chooses the security code for changing a requisition, treating -1 in tipoPedido or origem as
    ''' "look it up". An approved requisition always needs ALREQUISICAOCOMPRAAPROVADA. An unapproved
    ''' one with origin 3 or 4 needs OBFATURAMENTODIRETO, and any other needs ALREQUISICAOCOMPRA;
    ''' for example, unapproved with origin 4 gives OBFATURAMENTODIRETO.
    ''' </summary>
    Public Function ValidarPermissaoAlteracaoRequisicao(ByVal empresa As Short, ByVal obra As String,
                                                  ByVal numPedido As Integer, ByVal tipoPedido As Integer, ByVal origem As Integer,
                                                  Optional tipoPermissao As EnumPermissaoUAU = EnumPermissaoUAU.Alteracao) As ResultadoExecucao
        Try
            Dim codigoSeguranca As String

            If tipoPedido = -1 Then
                Dim objPedidoBase As New GerPedidos
                tipoPedido = objPedidoBase.ConsultarTipoDePedidoPorChave(empresa, obra, numPedido)
            End If

            If origem = -1 Then
                Dim objRequisicao As New Repositorio.RequisicaoCompra
                ' The key order here is company, number, work. If no requisition is found, origem
                ' stays -1 and falls to the plain requisition code.
                objRequisicao.LoadByPrimaryKey(empresa, numPedido, obra)
                If objRequisicao.RowCount > 0 Then
                    origem = objRequisicao.Origem_ReqComp
                End If
            End If

            If VerificarPedidoAprovado(empresa, obra, numPedido, tipoPedido) Then
                codigoSeguranca = "ALREQUISICAOCOMPRAAPROVADA"
            Else
                If ({3, 4}.Contains(origem)) Then
                    codigoSeguranca = "OBFATURAMENTODIRETO"
                Else
                    codigoSeguranca = "ALREQUISICAOCOMPRA"
                End If
            End If


            Return ValidarPermissaoUsuario(codigoSeguranca, tipoPermissao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only suppresses finalization; no other resource is released here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
