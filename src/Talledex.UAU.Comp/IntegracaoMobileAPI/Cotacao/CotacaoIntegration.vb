' Serves quotation (cotação) and quotation-simulation data to the mobile API by checking the
' user's permissions and lotação, building SQL text, loading DTO lists through Repositorio and DAL
' classes, and filtering, grouping, sorting or paging the results in memory. Most reads follow one
' path: a Ger* class or a private Query* helper produces an inner query, this class wraps it in an
' outer SELECT or adds a WHERE, and a repository's ToList turns the rows into DTOs. The three
' manager fields are created once per instance and reused, including inside the parallel loop of
' RetornaCotacoesPorUsuario through SeValidaCotacao. The confirmation methods pass their
' company/obra selection as text into the empresaObraSel argument of
' GerSimulacao.MontarConsultaCotacoesConfirmacaoPendente. Approval itself is handed to
' GerSimulacao.
Imports System.Text
Imports Talledex.UAU.Comp.Suprimentos
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Cotacao.DTOs
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports System.Runtime.InteropServices


Namespace IntegracaoMobileAPI.Cotacao


    ''' <summary>
    ''' ComVisible(False) keeps this class out of the COM type library even when the assembly as a
    ''' whole is COM-visible.
    ''' </summary>
    <ComVisible(False)> _
    Public Class CotacaoIntegration


        ''' <summary>
        ''' Used by SeValidaCotacao, QueryCotacoesConfirmacaoPendente, AprovarConfirmacaoCotacao and
        ''' ConsultarQuantidadeCotacaoPendentePorObra. ConsultarCotacoesConfirmacao creates its own
        ''' local GerSimulacao instead.
        ''' </summary>
        Private _GerSimulacao As GerSimulacao
        ''' <summary>
        ''' Used to build the mobile quotation query in RetornaCotacoesPorUsuario and to count
        ''' quotations in QuantidadeCotacaoUsuario.
        ''' </summary>
        Private _GerCotacao As GerCotacao
        ''' <summary>
        ''' Used only by RetornaCotacoesPorUsuario, for the ALSIMULCOT and ALCOTEMERGENCIAL
        ''' permission checks.
        ''' </summary>
        Private _GerPermissao As GerPermissoes

        ''' <summary>
        ''' Every manager field is assigned here, so none of them is Nothing once an instance
        ''' exists.
        ''' </summary>
        Public Sub New()
            _GerPermissao = New GerPermissoes
            _GerSimulacao = New GerSimulacao
            _GerCotacao = New GerCotacao
            _GerPermissao = New GerPermissoes
        End Sub

        ''' <summary>
        ''' Retorna as cotações para serem aprovadas;
        ''' </summary>
        ''' <param name="usuario">Usuário que será consultadas as cotações [Obrigatório]</param>
        ''' <param name="periodoinicial">Período Inicial da Pesquisa [Obrigatório]</param>
        ''' <param name="periodoFinal">Período Final da Pesquisa [Obrigatório]</param>
        ''' <param name="tipoConsultaAprovacao">Define o tipo da cotacao para ser pesquisada:  Aprovadas;Pendentes;Recusadas  [Obrigatório]</param>
        ''' <param name="numero_dias">Define o período em dias(Por tentativa, quando Pendentes; Por aprovação, quando Aprovadas; Por recusa, quando Recusadas) fictício para obter as cotações ainda não submetidas a todas as tentativas do processo de aprovação; 0 para buscar todas as cotações [Opcional]</param>
        ''' <param name="departamento">Departamento da Lotação do Usuário que será pesquisada as cotações [Opcional]</param>
        ''' <param name="cargo">Cargo da Lotação do Usuário que será pesquisada as cotações  [Opcional]</param>
        ''' <param name="empresas">Lita de Empresas que filtrara as cotações  [Opcional]</param>
        ''' <returns>Retorna uma lista de cotações</returns>
        Public Function RetornaCotacoesPorUsuario(ByVal usuario As String, ByVal periodoinicial As Date, ByVal periodoFinal As Date,
                                                 ByVal tipoConsultaAprovacao As EnTipoConsultaAprovacao, ByVal numero_dias As Integer,
                                                  Optional ByVal departamento As String = "", Optional ByVal cargo As String = "",
                                                  Optional ByVal empresas As List(Of Integer) = Nothing, Optional ByVal numeroCotacao As Integer = -1) As List(Of CotacaoMobDTO)
            ' The flow is: permission gate, query built by GerCotacao, optional date filter,
            ' per-row validation in parallel, then a sort by date.
            Try
                Dim listaRetorno As New List(Of CotacaoMobDTO)
                Dim lstretorno As New List(Of CotacaoMobDTO)
                ' Without the ALSIMULCOT approval permission the caller gets an empty list, not an
                ' exception, and no query is run.
                Dim possuiPermissao = _GerPermissao.UsuarioPossuiPermissao(usuario, "ALSIMULCOT", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao
                If possuiPermissao = False Then
                    Return listaRetorno
                End If
                ' Read once here and passed to every parallel SeValidaCotacao call, so the
                ' permission lookup is not repeated per quotation.
                Dim permissaoEmergencial = _GerPermissao.UsuarioPossuiPermissao(usuario, "ALCOTEMERGENCIAL", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao

                ' A caller that passes 0 gets the same query as one that leaves the argument at
                ' its default of -1.
                If numeroCotacao = 0 Then
                    numeroCotacao = -1
                End If

                ' The query is built for EnTipoConsultaAprovacao.Pendentes with -1 as the second
                ' argument. The approval type and the day count given to this method do not reach
                ' it.
                Dim consultaCot = _GerCotacao.MontaConsultaCotacoesMob(usuario, -1, numeroCotacao, "", empresas, EnTipoConsultaAprovacao.Pendentes)
                ' A Date compared with Nothing is compared with its default value, 01/01/0001
                ' 00:00. If either bound is left at that value, the date filter is skipped
                ' completely.
                If (periodoFinal = Nothing Or periodoinicial = Nothing) Then
                    listaRetorno = New Repositorio.Cotacao().ToList(Of CotacaoMobDTO)(consultaCot)
                Else
                    ' Both bounds are inclusive and compared with the time of day. For example,
                    ' with periodoFinal at 10/05 00:00, a quotation dated 10/05 09:30 is left out.
                    listaRetorno = New Repositorio.Cotacao().ToList(Of CotacaoMobDTO)(consultaCot).Where(
                                                             Function(x) x.DataCotacao >= periodoinicial AndAlso x.DataCotacao <= periodoFinal).ToList()
                End If
                ' Each quotation is validated on its own thread-pool task, so SeValidaCotacao, and
                ' the GerSimulacao calls inside it, run concurrently on the shared _GerSimulacao.
                ' The SyncLock on lstretorno serialises the Add calls because List(Of T) is not
                ' safe for concurrent writes.
                Parallel.ForEach(listaRetorno,
                                 Sub(c As CotacaoMobDTO)
                                     ' Or evaluates both operands, so SeValidaCotacao runs for
                                     ' every row. A quotation with Aprovada_Sml = 3 is kept even
                                     ' when that validation returns False.
                                     If (SeValidaCotacao(c, usuario, departamento, cargo, permissaoEmergencial) Or c.Aprovada_Sml = 3) Then
                                         SyncLock lstretorno
                                             'Se permissão emergencial não for negada
                                             lstretorno.Add(c)
                                         End SyncLock
                                     End If
                                 End Sub)

                ' Parallel adds arrive in completion order. The query does not return Row, so the
                ' result is sorted by DataCotacao, newest first, as the query's Row numbering is.
                If (lstretorno.Count() > 0) Then
                    ' OrderByDescending is a stable sort, so quotations with equal DataCotacao
                    ' keep the nondeterministic order in which the parallel loop added them.
                    lstretorno = lstretorno.OrderByDescending(Function(x) x.DataCotacao).ToList
                End If

                Return lstretorno
            Catch ex As Exception
                ' Any failure, including one raised inside the parallel loop, leaves the method
                ' from here with no partial list returned.
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Função que retorna a lista de simulações de cotacão pendentes do usuário de todas as obras
        ''' </summary>
        ''' <param name="usuario"></param>
        ''' <param name="periodoinicial"></param>
        ''' <param name="periodoFinal"></param>
        ''' <param name="departamento"></param>
        ''' <param name="cargo"></param>
        ''' <param name="empresas"></param>
        ''' <returns></returns>
        Public Function retornaSimulacoesPorUsuario(ByVal usuario As String, ByVal periodoinicial As Date, ByVal periodoFinal As Date,
                                                Optional ByVal departamento As String = "", Optional ByVal cargo As String = "",
                                                Optional ByVal empresas As List(Of Integer) = Nothing,
                                                Optional ByVal numeroCotacao As Integer = -1, Optional ByVal tipoStatusContrato As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes,
                                                Optional ByVal numero_dias As Integer = 0, Optional ByVal empresaObra As String = "") As List(Of SimulacaoMobDTO)

            ' Builds the simulation list from a GerAprovacao query, then narrows it in memory by
            ' date, quotation number and day count, in that order.
            Dim listaRetorno As New List(Of SimulacaoMobDTO)
            Dim ger As New GerAprovacao
            Dim repositorioSimulacao As New Repositorio.Simulacoes
            ' Declared as Object because the two GerAprovacao query builders feed the same
            ' repository ToList call.
            Dim queryCotacao As Object = ""

            ' The approved-items query takes only the user, empresaObra and status. Department and
            ' cargo are applied only on the pending/other branch.
            If tipoStatusContrato = EnTipoConsultaAprovacao.Aprovados Then
                queryCotacao = ger.ConsultarTipoProcessoCotacaoAprovadoQUERY(usuario, empresaObra, tipoStatusContrato)
            Else
                queryCotacao = ger.ConsultarTipoProcessoCotacaoQUERY(usuario, empresaObra,
                                                                   departamento, cargo, tipoStatusContrato)
            End If

            ' The same rule as in RetornaCotacoesPorUsuario applies: a default Date in either
            ' bound disables the range. Here the range is tested on Data_Sml, inclusive and with
            ' the time of day.
            If periodoFinal = Nothing Or periodoinicial = Nothing Then
                listaRetorno = repositorioSimulacao.ToList(Of SimulacaoMobDTO)(queryCotacao)
            Else
                listaRetorno = repositorioSimulacao.ToList(Of SimulacaoMobDTO)(queryCotacao).Where(
                                                         Function(x) x.Data_Sml >= periodoinicial AndAlso x.Data_Sml <= periodoFinal).ToList()
            End If

            ' The quotation filter runs after all rows are loaded, and both 0 and -1 mean "no
            ' filter". For example, numeroCotacao 42 keeps only rows whose NumCot_sml is 42.
            If numeroCotacao <> 0 AndAlso numeroCotacao <> -1 Then
                listaRetorno = listaRetorno.Where(Function(x) x.NumCot_sml = numeroCotacao).ToList
            End If

            ' Keeps simulations whose DiasTotais reaches the threshold. With numero_dias 5, rows
            ' with DiasTotais 5 or 7 stay and a row with 4 is dropped; 0 keeps everything.
            If numero_dias <> 0 Then
                listaRetorno = listaRetorno.Where(Function(x) x.DiasTotais >= numero_dias).ToList()
            End If
            Return listaRetorno
        End Function

        ''' <summary>
        ''' Função que retorna a lista de itens de uma simulação
        ''' </summary>
        ''' <param name="empresa">Codigo da Empresa [Obrigatório]</param>
        ''' <param name="obra">Codigo da Obra [Obrigatório]</param>
        ''' <param name="cotacao">Cotação da Obra [Obrigatório]</param>
        ''' <returns>Retorna uma lista de itens de cotação</returns>
        Public Function ConsultarItensCotacaoPorObra(ByVal empresa As Short, ByVal obra As String, ByVal cotacao As Integer) As List(Of ItemCotacaoDTO)
            Try
                Dim listaRetorno As New List(Of ItemCotacaoDTO)
                Dim consultaCot As String

                ' QueryItemCotacaoObra wraps the GerItensCotacao item query in an outer SELECT
                ' that renames the columns (Empresa, Preco, Total and so on). ItemCotacaoDTO is
                ' filled from that result.
                consultaCot = QueryItemCotacaoObra(empresa, obra, cotacao)
                listaRetorno = New Repositorio.ItensCotacao().ToList(Of ItemCotacaoDTO)(consultaCot)

                Return listaRetorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Função que aprova a confirmação de cotação
        ''' </summary>
        ''' <param name="cotacoes">Array de SimulacaoConfCotacao com dados de empresa, obra, cotação, numero da simulacão que sera aprovado, informacão de o usuário tem a permissão manual ou não [Obrigatório]</param>
        ''' <returns>Retorna o resultado</returns>
        Public Function AprovarConfirmacaoCotacao(ByVal cotacoes As List(Of SimulacaoConfCotacao)) As ResultadoExecucao
            Try
                ' All approval logic, including how the per-quotation permission flag in each
                ' SimulacaoConfCotacao is used, lives in
                ' GerSimulacao.AprovarConfirmacaoCotacaoPorObra. Its ResultadoExecucao is returned
                ' unchanged.
                Dim resultado = _GerSimulacao.AprovarConfirmacaoCotacaoPorObra(cotacoes)

                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Função que retorna a quantidade de cotações de usuário
        ''' </summary>
        ''' <param name="usuario">Usuário que será consultadas as cotações [Obrigatório]</param>
        ''' <returns>Retorna um inteiro com o número de cotações encontradas</returns>
        Public Function QuantidadeCotacaoUsuario(ByVal usuario As String) As Integer
            Try
                ' ContaCotacoesMob's result is cast to BusinessEntity and its Quantidade column is
                ' returned, converted implicitly to Integer by the function's return type.
                Dim dados = CType(_GerCotacao.ContaCotacoesMob(usuario), BusinessEntity)
                Return dados.GetColumn("Quantidade")
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Função que retorna a quantidades de confirmações de cotação por Obras
        ''' </summary>
        ''' <param name="usuario">Usuário que será consultadas as cotações de simulações [Obrigatório]</param>
        ''' <param name="departamento">Departamento que será consultadas as cotações [Obrigatório]</param>
        ''' <param name="cargo">Cargo que será consultadas as cotações de simulações [Obrigatório]</param>
        ''' <params name="empresaObras">Lista com Empresa e obras selecionadas [Obrigatório]</params>
        ''' <returns>Retorna um inteiro com quantidade de cotações encontradas</returns>
        Public Function ConsultarQuantidadeCotacaoPendentePorObra(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String,
                                                             ByVal empresaObras As List(Of String)) As Integer

            Try
                Dim qrySimulacao As New GerSimulacao

                Dim consulta = String.Empty
                Dim geUsuarios As New GerUsuarios

                ' The user must exist in the user registry; otherwise an ApiValidateException with
                ' a user-facing message is thrown before any count is run.
                If CType(geUsuarios.ConsultarUsuarioPorChave(usuario), BusinessEntity).RowCount = 0 Then
                    Throw New ApiValidateException("O usuário informado não existe no cadastro.")
                Else
                    ' The lotação check runs only when a department is given, so a cargo passed
                    ' without a department is not validated here.
                    If Not String.IsNullOrEmpty(departamento) Then
                        Dim resultadoValidacao = geUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario, departamento, cargo)
                        If (Not resultadoValidacao.Sucesso) Then
                            Throw New ApiValidateException("O usuário não está lotado no departamento/cargo informado.")
                        End If
                    End If
                End If

                ' Entries are joined with commas, for example {"1|OB01", "2|OB07"} becomes
                ' "1|OB01,2|OB07". A null or empty list leaves the filter as String.Empty.
                If Not empresaObras Is Nothing AndAlso empresaObras.Count > 0 Then
                    consulta = String.Join(",", empresaObras.ToArray)
                End If

                ' The count itself comes from the shared _GerSimulacao, which receives the joined
                ' selection together with the already-validated user, department and cargo.
                Return _GerSimulacao.ConsultarQuantidadeCotacaoPendentePorObra(consulta, usuario, departamento, cargo)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Função que retorna a lista de confimação realizada por obra
        ''' </summary>
        ''' <param name="codigoEmpresa">Codigo da Empresa [Obrigatório]</param>
        ''' <param name="codigoObra">Codigo da Obra [Obrigatório]</param>
        ''' <param name="numeroSimulacao">Numero da simulação realizada na obra [Obrigatório]</param>
        ''' <param name="numeroCotacao">Numero da cotação referente a simulação [Obrigatório]</param>
        ''' <returns>Retorna uma lista de simulações</returns>
        Public Function ConsultarAprovacaoDaCotacaoPorObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroSimulacao As Integer, ByVal numeroCotacao As Integer) As List(Of ConfirmacaoSimulacaoDTO)
            Try
                Dim lista As New List(Of ConfirmacaoSimulacaoDTO)
                Dim repAprovacaoConfirmacao = New Repositorio.AprovacaoSimulacaoConf
                Dim dtoDadosAprovacao = New DtoDadosAprovacaoSimulacaoConf
                ' The final True argument is passed through to ConsultarAprovacaoSimulacaoConf.
                ' Its rows are materialised as AprovacaoSimulacaoConfInfo before projection.
                Dim repListaConfirmacao = dtoDadosAprovacao.ConsultarAprovacaoSimulacaoConf(codigoEmpresa, codigoObra, numeroSimulacao, numeroCotacao, True).ToList(Of Repositorio.AprovacaoSimulacaoConfInfo)()
                ' Only the approval date and the approving user's name are kept from each
                ' confirmation record, one ConfirmacaoSimulacaoDTO per record.
                Return repListaConfirmacao.Select(Function(x) New ConfirmacaoSimulacaoDTO() With {.DataAprovacao = x.DataAprov_apSC, .NomeUsuario = x.UsrAprov_apSC}).ToList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Função que retorna a lista de cotações para confirmacao de todas as obras do usuario 
        ''' </summary>
        ''' <param name="usuario">Usuário que será consultadas as cotações de simulações [Obrigatório]</param>
        ''' <param name="departamento">Departamento que será consultadas as cotações [Obrigatório]</param>
        ''' <param name="cargo">Cargo que será consultadas as cotações de simulações [Obrigatório]</param>
        ''' <params name="empresaObras">Lista com Empresa e obras selecionadas [Obrigatório]</params>
        ''' <param name="cotacao">Numero da cotacão que será pesquisada </param>
        ''' <param name="Page">Define a página que será trazida os itens</param>
        ''' <param name="PageSize">Define a quantidade de itens que será retornada por página</param>
        Public Function ConsultarCotacoesConfirmacaoPendente(usuario As String, departamento As String, cargo As String, empresaObras As List(Of String),
                                                             cotacao As Integer, Page As Integer, PageSize As Integer) As CotacaoConfirmacaoAgrupadaDTO
            ' Validates the user like ConsultarQuantidadeCotacaoPendentePorObra, then groups the
            ' pending confirmation rows per company and obra in SQL and returns one page of those
            ' groups.
            Try
                Dim listaCotacaoConfirmacao As New List(Of CotacaoConfirmacaoPendentePaginadaDTO)
                Dim reposConsultaCotacao As New Repositorio.Simulacoes
                Dim consulta As New GerSimulacao
                Dim geUsuarios As New GerUsuarios

                Dim consultaStr = String.Empty
                Dim qry As New StringBuilder

                If CType(geUsuarios.ConsultarUsuarioPorChave(usuario), BusinessEntity).RowCount = 0 Then
                    Throw New ApiValidateException("O usuário informado não existe no cadastro.")
                Else
                    If Not String.IsNullOrEmpty(departamento) Then
                        Dim resultadoValidacao = geUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario, departamento, cargo)
                        If (Not resultadoValidacao.Sucesso) Then
                            Throw New ApiValidateException("O usuário não está lotado no departamento/cargo informado.")
                        End If
                    End If
                End If

                ' Unlike the count method, an empty list is also joined here, which gives the same
                ' String.Empty filter.
                If Not empresaObras Is Nothing Then
                    consultaStr = String.Join(",", empresaObras.ToArray)
                End If

                ' Page is 1-based for the caller. The SQL works with @page = Page - 1 so that the
                ' row range below can start at zero pages skipped.
                With qry
                    .AppendLine("DECLARE @page as int")
                    .AppendLine($"SET @page = {Page - 1}")
                    .AppendLine("DECLARE @pageSize as int")
                    .AppendLine($"SET @pageSize = {PageSize}")
                    .AppendLine("SELECT * FROM (")
                    .AppendLine("SELECT ")
                    .AppendLine("CodigoEmpresa,")
                    .AppendLine("DescricaoEmpresa,")
                    .AppendLine("CodigoObra,")
                    .AppendLine("DescricaoObra,")
                    .AppendLine("COUNT(*) AS Quantidade,")
                    ' RowN numbers the grouped company/obra rows after GROUP BY, so paging counts
                    ' groups, not individual simulations.
                    .AppendLine("ROW_NUMBER() OVER(ORDER BY CodigoEmpresa, DescricaoEmpresa ASC) AS RowN, ")
                    ' Evaluated over the grouped result before the outer WHERE, so Total is the
                    ' number of groups across all pages, not just this page.
                    .AppendLine("COUNT(*) OVER() AS Total,")
                    .AppendLine("SUM(ValorTotal) AS valor_total,")
                    ' QntSimulacoes and PrecoSimulacoes come from window totals in
                    ' QueryCotacoesConfirmacaoPendente and are the same on every inner row.
                    ' Grouping by them therefore does not split any company/obra group.
                    .AppendLine("QntSimulacoes,")
                    .AppendLine("PrecoSimulacoes")
                    .AppendLine("FROM (")
                    .AppendLine(QueryCotacoesConfirmacaoPendente(usuario, departamento, cargo, consultaStr, cotacao))
                    .AppendLine(") AS G")
                    .AppendLine("GROUP BY CodigoEmpresa, DescricaoEmpresa, CodigoObra, DescricaoObra, QntSimulacoes, PrecoSimulacoes")
                    .AppendLine(") AS A ")
                    ' This keeps rows pageSize*page+1 through pageSize*(page+1). For example, Page
                    ' 2 with PageSize 10 gives @page 1 and RowN 11 to 20.
                    .AppendLine("WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page")
                End With

                Dim cotacoes = reposConsultaCotacao.ToList(Of CotacaoConfirmacaoPendentePaginadaDTO)(qry.ToString())
                Dim cotacoes2 As New CotacaoConfirmacaoAgrupadaDTO
                cotacoes2.Lista = cotacoes
                cotacoes2.Page = Page
                If cotacoes2.Lista.Count > 0 Then
                    ' VB's / operator divides as floating point, so Total 23 with PageSize 10
                    ' gives 2.3, which is rounded up to 3 pages.
                    cotacoes2.TotalPage = Math.Ceiling(cotacoes2.Lista(0).Total / PageSize)
                    ' Any row can supply the overall simulation count and price, because those
                    ' window values are identical on every row.
                    cotacoes2.QntSimulacoes = cotacoes2.Lista(0).QntSimulacoes
                    cotacoes2.PrecoSimulacoes = cotacoes2.Lista(0).PrecoSimulacoes
                Else
                    ' With no rows the response still reports one page. QntSimulacoes and
                    ' PrecoSimulacoes are left at their defaults.
                    cotacoes2.TotalPage = 1
                End If

                Return cotacoes2

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Função que retorna a lista de cotações para serem confirmadas.
        ''' </summary>
        '''<param name="usuario">Usuário que será consultadas as cotações [Obrigatório]</param>
        '''<param name="departamento">Departamento que será consultadas as cotações [Opcional]</param>
        '''<param name="cargo">Cargo que será consultadas as cotações [Opcional]</param> 
        '''<param name="empresaObraSel">Empresa e obra selecionada [Obrigatório]</param>
        '''<param name="cotacao">Numero da cotacao [Obrigatório]</param>
        '''<param name="tipoConsultaAprovacao">Define o tipo da cotacao para ser pesquisada:  Aprovadas;Pendentes;Recusadas  [Obrigatório]</param>
        '''<param name="numero_dias">Define o período em dias(Por tentativa, quando Pendentes; Por aprovação, quando Aprovadas; Por recusa, quando Recusadas) fictício para obter as simulações ainda não submetidas a todas as tentativas do processo de aprovação; 0 para buscar todas as simulações [Opcional]</param>
        ''' <returns>Retorna uma lista de simulações</returns>
        Public Function ConsultarCotacoesConfirmacao(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal empresaObraSel As String, ByVal cotacao As Integer,
                                                     ByVal tipoConsultaAprovacao As EnTipoConsultaAprovacao, ByVal numero_dias As Integer) As CotacaoConfirmacaoAgrupadaDTO

            ' Unlike ConsultarCotacoesConfirmacaoPendente, this version reads a recordset row by
            ' row and groups in memory, without paging.
            Try
                Dim listaCotacaoConfirmacao As New List(Of CotacaoConfirmacaoPendentePaginadaDTO)
                Dim consultaCotacao As New UAUrecordset
                Dim geUsuarios As New GerUsuarios
                Dim geSimilacao As New GerSimulacao
                Dim gerAprovacao As New GerAprovacao

                ' Approved confirmations come from GerSimulacao with the day count. Every other
                ' type goes through GerAprovacao, which also receives the department and cargo.
                If tipoConsultaAprovacao = EnTipoConsultaAprovacao.Aprovados Then
                    consultaCotacao = geSimilacao.ConsultarConfCotacaoAprovadoPorUsuarioEmpresaObra(usuario, empresaObraSel, cotacao, numero_dias)
                Else
                    consultaCotacao = gerAprovacao.ConsultarTipoProcessoConfirmacaoCotacao(usuario, empresaObraSel, tipoConsultaAprovacao, departamento,
                                                                                           cargo, cotacao,
                                                                                           numero_dias)
                End If
                ' The two branches run different queries, so each column is read only if
                ' FieldExists finds it. A missing column becomes String.Empty or 0. Data_Venc is
                ' also checked for DBNull and becomes Nothing when null.
                Dim cots As New List(Of CotacaoConfirmacaoDTO)
                While Not consultaCotacao.EOF
                    cots.Add(New CotacaoConfirmacaoDTO With {
                            .CodigoEmpresa = If(FieldExists(consultaCotacao, "Empresa_Smlc"), consultaCotacao.Fields("Empresa_Smlc").Value.ToString, String.Empty),
                             .DescricaoEmpresa = If(FieldExists(consultaCotacao, "Desc_emp"), consultaCotacao.Fields("Desc_emp").Value.ToString, String.Empty),
                             .CodigoObra = If(FieldExists(consultaCotacao, "ObraCot_Smlc"), consultaCotacao.Fields("ObraCot_Smlc").Value.ToString, String.Empty),
                             .DescricaoObra = If(FieldExists(consultaCotacao, "descr_obr"), consultaCotacao.Fields("descr_obr").Value.ToString, String.Empty),
                             .NumeroCotacao = If(FieldExists(consultaCotacao, "NumCot_Smlc"), Convert.ToInt32(consultaCotacao.Fields("NumCot_Smlc").Value), 0),
                             .DescricaoCotacao = If(FieldExists(consultaCotacao, "Descricao_cot"), consultaCotacao.Fields("Descricao_cot").Value.ToString, String.Empty),
                             .NumeroSimulacao = If(FieldExists(consultaCotacao, "Numero_Smlc"), Convert.ToInt32(consultaCotacao.Fields("Numero_Smlc").Value), 0),
                             .TipoCotacao = If(Not FieldExists(consultaCotacao, "Tipo_cot"), 0, Convert.ToInt16(consultaCotacao.Fields("Tipo_cot").Value)),
                             .DescricaoTipoCotacao = If(FieldExists(consultaCotacao, "DescTipoCot"), consultaCotacao.Fields("DescTipoCot").Value.ToString, String.Empty),
                             .SubTotal = If(FieldExists(consultaCotacao, "SubTotalCot"), Convert.ToDouble(consultaCotacao.Fields("SubTotalCot").Value), 0),
                             .ValorDesconto = If(FieldExists(consultaCotacao, "ValorDesconto"), Convert.ToDouble(consultaCotacao.Fields("ValorDesconto").Value), 0),
                             .ValorTransporte = If(FieldExists(consultaCotacao, "ValorTransporte"), Convert.ToDouble(consultaCotacao.Fields("ValorTransporte").Value), 0),
                             .ValorTotal = If(FieldExists(consultaCotacao, "ValorTotalCot"), Convert.ToDouble(consultaCotacao.Fields("ValorTotalCot").Value), 0),
                             .ValorDifAliqICMS = If(FieldExists(consultaCotacao, "ValorDIfAliq"), Convert.ToDouble(consultaCotacao.Fields("ValorDIfAliq").Value), 0),
                             .TotalDifAliqICMS = If(FieldExists(consultaCotacao, "ValorTotalDifICMS"), Convert.ToDouble(consultaCotacao.Fields("ValorTotalDifICMS").Value), 0),
                             .DataVencimento = If(FieldExists(consultaCotacao, "Data_Venc") AndAlso Not IsDBNull(consultaCotacao.Fields("Data_Venc").Value), Convert.ToDateTime(consultaCotacao.Fields("Data_Venc").Value), Nothing),
                             .AprovacaoSeqUsuario = If(Not FieldExists(consultaCotacao, "AprovacaoSeqUsuario"), 0, Convert.ToByte(consultaCotacao.Fields("AprovacaoSeqUsuario").Value)),
                             .CasasDecimais = If(FieldExists(consultaCotacao, "casaDecPreco_cot"), Convert.ToInt32(consultaCotacao.Fields("casaDecPreco_cot").Value), 0),
                             .CasasDecimaisQuantidade = If(FieldExists(consultaCotacao, "casaDecQtde_cot"), Convert.ToInt32(consultaCotacao.Fields("casaDecQtde_cot").Value), 0),
                             .TituloCotacao = If(FieldExists(consultaCotacao, "NumCot_Smlc"), consultaCotacao.Fields("NumCot_Smlc").Value.ToString, String.Empty),
                             .DiasTotais = If(FieldExists(consultaCotacao, "DiasTotais"), Convert.ToInt32(consultaCotacao.Fields("DiasTotais").Value), 0),
                             .DiasAprovacao = If(FieldExists(consultaCotacao, "DiasAprovacao"), Convert.ToInt32(consultaCotacao.Fields("DiasAprovacao").Value), 0),
                             .PosicaoDoAprovador = If(FieldExists(consultaCotacao, "PosicaoDoAprovador"), Convert.ToInt32(consultaCotacao.Fields("PosicaoDoAprovador").Value), 0),
                             .condicaoPagamento = If(Not FieldExists(consultaCotacao, "condicaoPagamento"), 0, Convert.ToByte(consultaCotacao.Fields("condicaoPagamento").Value))
                         })
                    ' Advancing the cursor is what eventually makes EOF true; without it the loop
                    ' would add the first row forever.
                    consultaCotacao.MoveNext()
                End While

                ' The anonymous type's Key fields make two rows fall in the same group only when
                ' all four company/obra values match. Each group keeps its rows in recordset
                ' order.
                Dim cotacoes = cots.GroupBy(Function(c) New With {Key c.CodigoEmpresa,
                                                                   Key c.DescricaoEmpresa,
                                                                   Key c.CodigoObra,
                                                                   Key c.DescricaoObra}) _
                                   .Select(Function(g) New CotacaoConfirmacaoPendentePaginadaDTO With {.CodigoEmpresa = g.Key.CodigoEmpresa,
                                       .DescricaoEmpresa = g.Key.DescricaoEmpresa,
                                       .CodigoObra = g.Key.CodigoObra,
                                       .DescricaoObra = g.Key.DescricaoObra,
                                       .valor_total = g.Sum(Function(y) y.ValorTotal),
                                       .Quantidade = g.Count(),
                                       .ListaCotacoesConfirmacoes = g.Select(Function(m) New CotacaoConfirmacaoDTO() With {
                                                                                  .CodigoEmpresa = Convert.ToInt16(m.CodigoEmpresa),
                                                                                  .DescricaoEmpresa = m.DescricaoEmpresa,
                                                                                  .CodigoObra = m.CodigoObra,
                                                                                  .DescricaoObra = m.DescricaoObra,
                                                                                  .NumeroCotacao = m.NumeroCotacao,
                                                                                  .DescricaoCotacao = m.DescricaoCotacao,
                                                                                  .NumeroSimulacao = m.NumeroSimulacao,
                                                                                  .TipoCotacao = m.TipoCotacao,
                                                                                  .DescricaoTipoCotacao = m.DescricaoTipoCotacao,
                                                                                  .SubTotal = m.SubTotal,
                                                                                  .ValorDesconto = m.ValorDesconto,
                                                                                  .ValorTransporte = m.ValorTransporte,
                                                                                  .ValorTotal = m.ValorTotal,
                                                                                  .ValorDifAliqICMS = m.ValorDifAliqICMS,
                                                                                  .TotalDifAliqICMS = m.TotalDifAliqICMS,
                                                                                  .DataVencimento = m.DataVencimento,
                                                                                  .AprovacaoSeqUsuario = m.AprovacaoSeqUsuario,
                                                                                  .CasasDecimais = m.CasasDecimais,
                                                                                  .CasasDecimaisQuantidade = m.CasasDecimaisQuantidade,
                                                                                  .TituloCotacao = m.TituloCotacao,
                                                                                  .DiasTotais = m.DiasTotais,
                                                                                  .DiasAprovacao = m.DiasAprovacao,
                                                                                  .PosicaoDoAprovador = m.PosicaoDoAprovador,
                                                                                  .condicaoPagamento = m.condicaoPagamento
                                                                              }).ToList}).ToList

                ' The grand totals are summed from the groups. For example, groups with Quantidade
                ' 2 and 3 and valor_total 100 and 50 give QntSimulacoes 5 and PrecoSimulacoes 150.
                Dim cotacoes2 As New CotacaoConfirmacaoAgrupadaDTO
                cotacoes2.Lista = cotacoes
                Dim quantidadeCotacao = 0
                Dim precoCotacao As Double = 0
                For Each cotacaoAgrupada In cotacoes2.Lista
                    quantidadeCotacao += cotacaoAgrupada.Quantidade
                    precoCotacao += cotacaoAgrupada.valor_total
                Next
                ' As in the paged version, the totals stay at their defaults when nothing was
                ' found. Page and TotalPage are not set by this method.
                If cotacoes2.Lista.Count > 0 Then
                    cotacoes2.QntSimulacoes = quantidadeCotacao
                    cotacoes2.PrecoSimulacoes = precoCotacao
                End If
                Return cotacoes2
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Tests for a column by reading it under On Error Resume Next. Any error while reading the
        ''' value, not only a missing name, makes it report False.
        ''' </summary>
        Private Function FieldExists(ByVal rs As UAUADODB.Recordset, ByVal fieldName As String) As Boolean
            On Error Resume Next
            Dim str As Object = rs.Fields(fieldName).Value
            If Err.Number = 0 Then
                FieldExists = True
            Else
                ' Err is cleared so the failed lookup does not leave an error number behind for
                ' the caller's next Err.Number check.
                Err.Clear()
                FieldExists = False
            End If
        End Function
        ''' <summary>
        ''' Função que retorna as Simulacões Para serem Confirmadas por Empresa e Obra Pré Selecionadas Pelo DVQ
        ''' </summary>
        ''' <param name="Usuario">Usuario Utilizador [Obrigatorio]</param>
        ''' <param name="Departamento">Departamento Utilizador [Obrigatorio]</param>
        ''' <param name="Cargo">Cargo Utilizador [Obrigatorio]</param>
        ''' <param name="Empresa">Empresa Selecionada no DVQ [Obrigatorio]</param>
        ''' <param name="Obra">Obra Selecionada no Dvq [Obrigatorio]</param>
        ''' <param name="Cotacao">Cotação selecionada no DVQ [Obrigatorio]</param>
        ''' <returns>Lista de Simulções para Confirmar</returns>
        Public Function RetornarSimulacoesDVQ(ByVal Usuario As String, ByVal Departamento As String, ByVal Cargo As String, ByVal Empresa As Integer,
                                       ByVal Obra As String, ByVal Cotacao As Integer) As List(Of CotacaoConfirmacaoDTO)
            ' Reuses the pending-confirmation query for one company and obra and filters the
            ' wrapped TabItens result directly, returning individual rows instead of groups.
            Try
                Dim reposConsultaCotacao As New Repositorio.Simulacoes
                Dim strSql = New StringBuilder()
                ' The selection is passed in the same empresa|obra form, for example "3|OB12".
                ' Cotação 0 is passed on purpose, so QueryCotacoesConfirmacaoPendente adds no
                ' WHERE of its own and the clause below is the only one.
                strSql.AppendLine(QueryCotacoesConfirmacaoPendente(Usuario, Departamento, Cargo, CStr(Empresa) & "|" & Obra, 0))
                ' Single quotes in Obra are doubled and a Nothing obra becomes an empty string
                ' before it is placed in the SQL literal.
                strSql.AppendLine($"WHERE TabItens.Empresa_Smlc = '{Empresa}' AND TabItens.ObraCot_Smlc = '{If(Obra, String.Empty).Replace("'", "''")}'")
                ' The quotation number is appended as an extra AND only when it is nonzero. With
                ' 0, all quotations of that company and obra are returned.
                strSql.AppendLine(IIf(Cotacao <> 0, $"AND TabItens.NumCot_Smlc = '{Cotacao}'", ""))

                Return reposConsultaCotacao.ToList(Of CotacaoConfirmacaoDTO)(strSql.ToString())
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds the price history of one insumo: optional obra and supplier SQL fragments are
        ''' passed to GerHistoricoInsumo's query, and the rows are reduced to overall extremes plus
        ''' one price per month.
        ''' </summary>
        Public Function ConsultaHistoricoInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal fornecedor As Integer, ByVal insumo As String, ByVal periodoBusca As Byte, ByVal sePorFornecedor As Boolean, ByVal sePorObra As Boolean,
                                                ByVal usuarioLogado As String) As HistoricoInsumoGeralDTO
            Dim reposHistoricoItens As New Repositorio.Simulacoes

            Try
                Dim historicosInsumos As New List(Of HistoricoConsultaDTO)
                Dim historicoInsumoGeral As New HistoricoInsumoGeralDTO
                Dim consultaFornecedor As String = ""
                Dim consultaObra As String = ""

                ' When sePorObra is False the fragment stays empty, leaving the obra restriction
                ' out of the GerHistoricoInsumo query. The same holds for the supplier fragment
                ' below.
                If sePorObra = True Then
                    consultaObra = $" Codigo_Emp = {empresa} AND Obra_Simc = '{If(obra, String.Empty).Replace("'", "''")}' "
                End If
                If sePorFornecedor = True Then
                    consultaFornecedor = $" CodForn_Simc = {fornecedor} "
                End If

                Dim ger As New GerHistoricoInsumo
                Dim queryHistoricoItens = ger.QueryConsultaHistoricoItens(insumo, periodoBusca, consultaFornecedor, consultaObra, usuarioLogado)
                historicosInsumos = reposHistoricoItens.ToList(Of HistoricoConsultaDTO)(queryHistoricoItens)

                ' Maximum and minimum are taken over every returned row, not only the monthly
                ' prices added below.
                historicoInsumoGeral.MaiorPreco = historicosInsumos.Max(Function(x) x.Preco)
                historicoInsumoGeral.MenorPreco = historicosInsumos.Min(Function(x) x.Preco)

                ' Groups by MesAno in the order months first appear in the query result. Each
                ' month contributes its latest entry; for example, prices of 10 on the 3rd and 12
                ' on the 20th give 12 for that month.
                For Each historicosAgrupados In historicosInsumos.GroupBy(Function(x) x.MesAno).Select(Function(y) y.ToList()).ToList()
                    ' OrderBy is stable, so when two entries share the latest Data, the one that
                    ' came later in the query result is chosen.
                    Dim historico = historicosAgrupados.OrderBy(Function(x) x.Data).Last()
                    historicoInsumoGeral.HistoricoInsumos.Add(New HistoricoInsumoDTO(historico.Preco, historico.Data))
                    historico = Nothing
                Next

                Return historicoInsumoGeral

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Wraps GerItensCotacao's item query in an outer SELECT that renames its columns for
        ''' ItemCotacaoDTO.
        ''' </summary>
        Private Function QueryItemCotacaoObra(ByVal empresa As Short, ByVal obra As String, ByVal cotacao As Integer) As String

            Try
                Dim qry As New StringBuilder
                Dim gerItensCotacao As New GerItensCotacao


                qry.AppendLine("SELECT TabItens.Empresa_Simc					AS Empresa,")
                qry.AppendLine("       TabItens.Desc_emp						AS DescricaoEmpresa,")
                qry.AppendLine("       TabItens.Obra_temp						AS Obra,")
                qry.AppendLine("       TabItens.Descr_obr						AS DescricaoObra,")
                qry.AppendLine("       TabItens.Cotacao_simc					AS Cotacao,")
                ' COALESCE turns a null quotation description, and below a null brand, into an
                ' empty string, so these two fields are never null in the DTO.
                qry.AppendLine("       COALESCE(TabItens.Descricao_cot, '')	AS DescricaoCotacao,")
                qry.AppendLine("       TabItens.CodIns_Simc					AS Item,")
                qry.AppendLine("       TabItens.Descr_ins						AS DescricaoItem,")
                qry.AppendLine("       TabItens.QtdeSimu_Simc					AS Quantidade,")
                qry.AppendLine("       TabItens.Preco_item						AS Preco,")
                qry.AppendLine("       TabItens.PrecoSemIpi					AS PrecoSemIPI,")
                qry.AppendLine("       TabItens.TotalItem						AS Total,")
                qry.AppendLine("       TabItens.Ipi_item						AS IPI,")
                qry.AppendLine("       TabItens.ValorIcms_Item					AS ICMS,")
                qry.AppendLine("       TabItens.TotalSemIpi					AS TotalSemIPI,")
                qry.AppendLine("       TabItens.ValorDiferencaAliquota			AS ValorDiferencaAliquota,")
                qry.AppendLine("       TabItens.Unid_item						AS UnidadeItem,")
                qry.AppendLine("       COALESCE(TabItens.Descricao_Mar, '')	AS Marca,")
                qry.AppendLine("       TabItens.CodForn_Simc					AS Fornecedor,")
                qry.AppendLine("       TabItens.Nome_pes						AS NomeFornecedor,")
                qry.AppendLine("       TabItens.Cpf_pes						AS CNPJ,")
                qry.AppendLine("       TabItens.CidadeObra						AS CidadeObra,")
                qry.AppendLine("       TabItens.CidadeFornecedor				AS CidadeFornecedor,")
                qry.AppendLine("       TabItens.PrecoOrcado					AS PrecoOrcado")
                qry.AppendLine("FROM   (")
                qry.AppendLine(gerItensCotacao.QueryItensCotacaoPorObra(empresa, obra, cotacao))
                qry.AppendLine("       ) AS TabItens")

                Return qry.ToString()

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Função que retorna as queries de cotacões ou confimação . A consulta do usuário é retirada, para trazer apenas a montagem das cotações  
        ''' </summary>
        ''' <param name="usuario">Utilizador</param>
        ''' <param name="departamento">Departamento</param>
        ''' <param name="cargo">Cargo</param>
        ''' <param name="empresaObraSel">Empresa e obra selecionada</param>
        ''' <param name="cotacao">numero da cotação</param>
        ''' <returns></returns>
        Private Function QueryCotacoesConfirmacaoPendente(ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal empresaObraSel As String, ByVal cotacao As Integer) As String
            ' Builds the shared inner query behind the confirmation listing, the paged grouping
            ' and the DVQ lookup. The result ends at the derived table TabItens, so callers can
            ' wrap it or add a WHERE.
            Try
                Dim qry As New StringBuilder

                qry.AppendLine("SELECT TabItens.Empresa_Smlc					AS CodigoEmpresa,")
                qry.AppendLine("       TabItens.Desc_emp						AS DescricaoEmpresa,")
                qry.AppendLine("       TabItens.ObraCot_Smlc					AS CodigoObra,")
                qry.AppendLine("       TabItens.descr_obr						AS DescricaoObra,")
                qry.AppendLine("       TabItens.NumCot_Smlc					AS NumeroCotacao,")
                qry.AppendLine("       COALESCE(TabItens.Descricao_cot, '')	AS DescricaoCotacao,")
                qry.AppendLine("       TabItens.Numero_Smlc					AS NumeroSimulacao,")
                qry.AppendLine("       TabItens.Tipo_cot						AS TipoCotacao,")
                qry.AppendLine("       TabItens.DescTipoCot					AS DescricaoTipoCotacao,")
                qry.AppendLine("       TabItens.SubTotalCot					AS SubTotal,")
                qry.AppendLine("       TabItens.ValorDesconto					AS ValorDesconto,")
                qry.AppendLine("       TabItens.ValorTransporte				AS ValorTransporte,")
                qry.AppendLine("       TabItens.ValorTotalCot					AS ValorTotal,")
                qry.AppendLine("       TabItens.ValorDIfAliq					AS ValorDifAliqICMS,")
                qry.AppendLine("       TabItens.ValorTotalDifICMS				AS TotalDifAliqICMS,")
                qry.AppendLine("       TabItens.Data_Venc			            AS DataVencimento,")
                qry.AppendLine("       TabItens.AprovacaoSeqUsuario			AS AprovacaoSeqUsuario,")
                qry.AppendLine("       TabItens.casaDecPreco_cot	            AS CasasDecimais,")
                qry.AppendLine("       TabItens.casaDecQtde_cot				AS CasasDecimaisQuantidade,")
                qry.AppendLine("       TabItens.NumCot_Smlc					AS TituloCotacao,")
                ' COUNT and SUM OVER() with an empty window are computed after this SELECT's own
                ' WHERE. Every row therefore carries the total number and value of the simulations
                ' that passed the quotation filter.
                qry.AppendLine("       COUNT(*) OVER()                         AS QntSimulacoes,")
                qry.AppendLine("       SUM(ValorTotalCot) OVER()               AS PrecoSimulacoes")
                qry.AppendLine("FROM   (")
                ' The inner query is always built for Pendentes with both trailing numeric
                ' arguments 0. The cotação filter is applied only on the outer level below.
                qry.AppendLine(_GerSimulacao.MontarConsultaCotacoesConfirmacaoPendente(empresaObraSel, usuario, departamento, cargo, EnTipoConsultaAprovacao.Pendentes, 0, 0))
                qry.AppendLine("       ) AS TabItens")
                ' With cotacao 0 an empty line is appended. That leaves the query open for
                ' RetornarSimulacoesDVQ to add its own WHERE.
                qry.AppendLine(IIf(cotacao <> 0, $"WHERE TabItens.NumCot_Smlc = '{cotacao}'", ""))

                Return qry.ToString()
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Decides whether a quotation stays in the mobile list. The checks run from cheapest to
        ''' most expensive and stop at the first failure, so later GerSimulacao calls are skipped
        ''' for rejected quotations.
        ''' </summary>
        Private Function SeValidaCotacao(ByVal cotacao As CotacaoDTO, ByVal usuario As String, ByVal departamento As String, ByVal cargo As String, ByVal permissaoEmergencial As Boolean) As Boolean

            Try
                'remove emergencial quando o usuario não tem a permissao emergencial
                If cotacao.CodTipo = 5 AndAlso permissaoEmergencial = False Then
                    ' CodTipo 5 quotations are dropped for users without the ALCOTEMERGENCIAL
                    ' permission, before any GerSimulacao call.
                    Return False
                End If

                'Se não houver parcelamento, coloca se o historico
                If _GerSimulacao.ValidaParcelamentoHistoricoSimulacao(cotacao.CodTipo, cotacao, usuario) = False Then
                    ' A quotation that fails GerSimulacao's parcelamento/histórico validation for
                    ' this user is rejected before simulations are searched.
                    Return False
                End If

                'Se não houver simulacoes com a cotacao, histórico, parametros e usuario, remove
                Dim simu = _GerSimulacao.FiltraSimulacoesAPP(usuario,
                            cotacao.CodCotacao, False,
                            cotacao.CodEmpresa, cotacao.CodTipo, True, departamento, cargo, False)

                ' At least one simulation matching the quotation, company, type, department and
                ' cargo must exist for the user; an empty result rejects the quotation.
                If simu.Count <= 0 Then
                    Return False
                End If

                Return True

            Catch ex As Exception
                Throw

            End Try
        End Function
    End Class
End Namespace
