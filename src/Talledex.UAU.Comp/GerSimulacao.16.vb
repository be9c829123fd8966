' Updates maintenance-item unit prices from a quote's simulated prices, lists the simulations a
' user may approve in the app, builds the SQL that summarises one simulation's items, and approves
' a purchase simulation from mobile inside a transaction. The approval path validates first, then
' opens a transaction and uses the out-of-sequence approval list held in _listaAprovForaSequencia.
' That list is either stored beforehand through SetListaDadosAprovacaoDoUsuarioForaSequencia or
' built during the approval. The field is cleared after every attempt, so GetQtdeAprovacaoUsuario
' reports a count above 1 only between the Set call and the approval. ConsultaSimulacoesAPP wraps
' FiltraSimulacoesAPP and converts its list into a DataSet.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerSimulacao
    Implements IDisposable

    ''' <summary>
    ''' Método para realizar atualização do preço unitário dos itens de manutenção para o preço simulado dos itens
    ''' </summary>
    ''' <param name="infoSimulacoes">Infostructure da simulação</param>
    ''' <param name="blnRemoverPreco">Define se o método fará a remoção do preço dos itens de manutenção.</param>
    Public Function AtualizarPrecoUnitItensManutencao(infoSimulacoes As SimulacoesInfo, Optional blnRemoverPreco As Boolean = False) As ResultadoExecucao

        ' Sucesso stays False on every early return and becomes True only after every simulated
        ' item has been walked; exceptions are rethrown unchanged.
        Try
            'Declaração de Variáveis
            Dim resultado As New ResultadoExecucao
            Dim itensSimulados As New UAU.Repositorio.ItensSimulados
            Dim itensManutInfo As New UAU.Repositorio.ItensManutInfo
            Dim itensManut As New UAU.Repositorio.ItensManut
            ' GerEmp is used only to look up the company description shown in the failure
            ' messages.
            Dim GerEmp As New GerEmpresas

            resultado.Sucesso = False

            ' The second argument is a byte flag: 0 when prices are being removed and 1 when they
            ' are being applied. CByte converts the string that IIf picks.
            itensSimulados = ConsultarItensSimuladosComSimulacoes(infoSimulacoes, CByte(IIf(blnRemoverPreco, "0", "1")))

            ' No simulated items means there is nothing to update, so the call fails with a
            ' message naming the quote and the company with its description.
            If itensSimulados.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não foi encontrado nenhum item de manutenção vinculado a cotação [" & infoSimulacoes.NumCot_sml & "] da empresa [" & infoSimulacoes.Empresa_sml & " - " & GerEmp.ConsultarEmpresaChave(infoSimulacoes.Empresa_sml).Desc_emp & "].")
                Return resultado
            End If

            ' Walks the simulated items one row at a time; each row's CodIns_Sim selects the
            ' maintenance items of that same input within this company and quote.
            Do While Not itensSimulados.DefaultView.EOF

                itensManut = ConsultarItensCotTempComItensManut(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, CType(itensSimulados, UAU.Repositorio._ItensSimulados).CodIns_Sim)

                ' A simulated item with no matching maintenance item stops the whole run with
                ' failure; Alter calls already made for earlier rows are not undone by this
                ' method.
                If itensManut.DefaultView.EOF Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não foi encontrado nenhum item de manutenção vinculado a cotação [" & infoSimulacoes.NumCot_sml & "] da empresa [" & infoSimulacoes.Empresa_sml & " - " & GerEmp.ConsultarEmpresaChave(infoSimulacoes.Empresa_sml).Desc_emp & "].")
                    Return resultado
                End If

                ' When blnRemoverPreco is True the price stays 0, so every matching maintenance
                ' item gets unit price 0. Otherwise it receives the simulated row's Preco_Sim,
                ' e.g. Preco_Sim 12.5 sets PrecoUnit_ItensMnt to 12.5.
                Do While Not itensManut.DefaultView.EOF
                    'Reajuste o preço unitário do item para o preço simulado
                    Dim PrecoSimulacao As Double = 0
                    ' Se não foi definida remoção do preço utiliza o preço para atualizar o item de Manutenção
                    If Not blnRemoverPreco Then
                        PrecoSimulacao = CType(itensSimulados, UAU.Repositorio._ItensSimulados).Preco_Sim
                    End If
                    ' Reads the current maintenance row into an info object, changes only the unit
                    ' price and hands the object back to Alter, so the rest of the row is passed
                    ' back as it was read.
                    itensManutInfo = CType(itensManut, UAU.Repositorio._ItensManut).GetInfoData
                    itensManutInfo.PrecoUnit_ItensMnt = PrecoSimulacao
                    CType(itensManut, UAU.Repositorio._ItensManut).Alter(itensManutInfo)
                    itensManut.MoveNext()
                Loop

                ' The outer cursor advances only after every maintenance row for the current input
                ' has been altered.
                itensSimulados.DefaultView.MoveNext()
            Loop

            resultado.Sucesso = True

            Return resultado

        Catch xOue As Exception

            Throw

        End Try

    End Function

    Public Function ConsultaSimulacoesAPP(Usuario As String, CodigoCotacao As Integer, SeCotacaoGeral As Boolean, CodigoEmpresa As Integer, TipoCotacao As Integer, departamento As String, cargo As String, Optional permiteAprovacaoForaSequencia As Boolean = False) As DataSet
        Try

            Dim listSimulacoes As New List(Of SimulacaoDTO)
            Dim ds As New DataSet

            ' Always runs the filter in listing mode (SeFiltroCotacao False), so the user's
            ' approval permission for the quote type is checked.
            listSimulacoes = FiltraSimulacoesAPP(Usuario, CodigoCotacao, SeCotacaoGeral, CodigoEmpresa, TipoCotacao, False, departamento, cargo, permiteAprovacaoForaSequencia)

            ' With no simulations the result is a new DataSet with no tables rather than a
            ' converted empty list, so callers must check for tables before reading.
            If listSimulacoes.Count > 0 Then ds = New DataSetConverter().ListToDataSet(Of SimulacaoDTO)(listSimulacoes)

            Return ds

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function FiltraSimulacoesAPP(Usuario As String, CodigoCotacao As Integer, SeCotacaoGeral As Boolean, CodigoEmpresa As Integer, TipoCotacao As Integer, Optional SeFiltroCotacao As Boolean = False, Optional departamento As String = "", Optional cargo As String = "", Optional permiteAprovarForaSequencia As Boolean = False) As List(Of SimulacaoDTO)

        Try
            Dim listSimulacoesRetornar As New List(Of SimulacaoDTO)
            Dim listSimulacoesNaoAgrupadas As New List(Of SimulacaoDTO)
            Dim Aprov As New GerAprovacao
            Dim Cot As New GerCotacao
            Dim Alcada As New GerAlcada
            Dim infoSimulacao As New SimulacoesInfo

            ' Every early exit returns an empty list, never Nothing. In listing mode a user
            ' without approval permission for this quote type gets an empty list; filter mode
            ' skips that check.
            If Not SeFiltroCotacao AndAlso Not ValidaPermissaoAprovacaoSimulacao(Usuario, CByte(TipoCotacao)) Then Return listSimulacoesRetornar
            ' A company that is not configured for approval yields an empty list in both modes.
            If Not SeEmpresaConfiguradaAprovacao(CodigoEmpresa) Then Return listSimulacoesRetornar

            ' Fetches this quote's simulations for the user and company; the IsNothing check
            ' guards the converted result before it is counted.
            listSimulacoesNaoAgrupadas = RetornaSimulacoesPorCotacaoAPP(Usuario, CodigoCotacao, SeCotacaoGeral, CodigoEmpresa).ToList(Of SimulacaoDTO)()

            If Not IsNothing(listSimulacoesNaoAgrupadas) AndAlso
                listSimulacoesNaoAgrupadas.Count > 0 Then

                For Each itemListagem As SimulacaoDTO In listSimulacoesNaoAgrupadas

                    ' Monta objeto referente à simulação
                    infoSimulacao = RetornaInfoSimulacao(itemListagem, CodigoEmpresa, CodigoCotacao)
                    ' The caller's user is set on the info before validation, so
                    ' ValidaInfoSimulacaoAPP judges each simulation for this user.
                    infoSimulacao.Usr_Sml = Usuario

                    ' Verifica se simulação é válida para exibição
                    If ValidaInfoSimulacaoAPP(infoSimulacao, itemListagem, CodigoEmpresa, CodigoCotacao, CByte(TipoCotacao), Usuario, SeFiltroCotacao, departamento, cargo, permiteAprovarForaSequencia) Then

                        ' In filter mode the method only needs to know whether any simulation is
                        ' valid. The first valid one returns the whole unfiltered list, and if
                        ' none is valid the empty list comes back.
                        If SeFiltroCotacao Then Return listSimulacoesNaoAgrupadas

                        ' Adiciona simulação à lista de retorno
                        listSimulacoesRetornar.Add(itemListagem)

                    End If

                Next
            End If

            ' In listing mode only simulations that passed validation are returned, in their
            ' original order.
            Return listSimulacoesRetornar

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultaItensSimulacaoMob(NumSimulacao As Integer, tipoCotacao As Integer, codCotacao As Integer, seCotacaoGeral As Boolean, Optional codEmpresa As Integer = -1) As UAU.DAL.UAUrecordset
        Dim simulacoes As New UAU.Repositorio.Simulacoes()
        Dim sb As New StringBuilder()

        ' Builds one of two grouped SELECT statements and loads it as a recordset.
        ' GerCotacao.CotacaoServico(tipoCotacao) chooses between them. Both return Codigo,
        ' Descricao, Unidade, CodFornecedor, NomeFornecedor, Quantidade, Total and Preco for one
        ' simulation.
        With sb
            ' Non-service quotes read ItensSimulados and take the unit from the ItensCotacao row
            ' that matches on company, quote, input, supplier and payment condition. The
            ' description comes from InsumosGeral.
            If Not New GerCotacao().CotacaoServico(tipoCotacao) Then
                .AppendLine("SELECT ")
                .AppendLine("       ItensSimulados.CodIns_Sim AS Codigo, ")
                .AppendLine("       ItensSimulados.CodForn_Sim AS CodFornecedor, ")
                .AppendLine("       Pessoas.nome_pes AS NomeFornecedor, ")
                .AppendLine("       InsumosGeral.Descr_Ins AS Descricao, ")
                .AppendLine("       ItensCotacao.Unid_item AS Unidade, ")
                .AppendLine("       SUM(COALESCE(ItensSimulados.QtdeSimu_Sim, 0)) AS Quantidade, ")
                .AppendLine("       SUM(( ")
                .AppendLine("           ROUND( ")
                ' Each line rounds quantity to CasaDecQtde_Cot places and price to
                ' CasaDecPreco_Cot places, then rounds the product to 2. E.g. 2.345 at 2 places
                ' gives 2.35, 10.005 gives 10.01, and 2.35 × 10.01 = 23.5235 rounds to 23.52.
                ' Total sums these per group.
                .AppendLine("               ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot), 2) ")
                .AppendLine("       )) AS Total, ")
                .AppendLine("       Preco_Sim AS Preco ")
                .AppendLine("FROM   Simulacoes ")
                .AppendLine("       INNER JOIN ItensSimulados ")
                .AppendLine("            ON  Simulacoes.Empresa_sml = ItensSimulados.Empresa_sim ")
                .AppendLine("            AND Simulacoes.Numero_sml = ItensSimulados.NumSimu_sim ")
                .AppendLine("            AND Simulacoes.NumCot_sml = ItensSimulados.Cotacao_sim ")
                .AppendLine("       INNER JOIN Cotacao ")
                .AppendLine("            ON  Empresa_Sim = Empresa_cot AND Cotacao_Sim = Num_cot ")
                .AppendLine("       INNER JOIN ItensCotacao ")
                .AppendLine("            ON  ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item ")
                .AppendLine("            AND ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item ")
                .AppendLine("            AND ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item ")
                .AppendLine("            AND ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item ")
                .AppendLine("            AND ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item ")
                .AppendLine("       INNER JOIN InsumosGeral ")
                .AppendLine("            ON  (ItensSimulados.CodIns_Sim = InsumosGeral.Cod_Ins) ")
                .AppendLine("       INNER JOIN Empresas ")
                .AppendLine("            ON  Empresas.Codigo_emp = Cotacao.Empresa_cot ")
                .AppendLine("       INNER JOIN Pessoas ")
                .AppendLine("            ON Pessoas.cod_pes = ItensSimulados.CodForn_Sim ")
                .AppendLine("WHERE  ( ")
                .AppendLine("           ROUND( ")
                ' Lines whose rounded total is zero or less are left out, so items simulated with
                ' no quantity or no price do not appear.
                .AppendLine("               ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot),  2)) > 0 ")
                ' For a general quote only NumCotG_sml is matched and any company qualifies.
                ' Otherwise both the quote number and codEmpresa must match, and the default of -1
                ' is compared literally, so callers of this branch need to pass the company.
                If seCotacaoGeral Then
                    .AppendLine("       AND Simulacoes.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       AND Simulacoes.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND Simulacoes.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND Simulacoes.Numero_Sml = " & NumSimulacao)
                .AppendLine("GROUP BY ")
                .AppendLine("       ItensSimulados.CodIns_Sim, ")
                .AppendLine("       Pessoas.nome_pes, ")
                .AppendLine("       ItensSimulados.CodForn_Sim, ")
                .AppendLine("       InsumosGeral.Descr_Ins, ")
                .AppendLine("       ItensCotacao.Unid_item, ")
                ' Preco_Sim is a grouping key, so the same input and supplier at two different
                ' prices yields two separate rows.
                .AppendLine("       Preco_Sim")

            Else
                ' Service quotes read ItensSimuladosServ and describe each line from Composicoes;
                ' no ItensCotacao join is made in this branch.
                .Append("SELECT Composicoes.Descr_comp AS Descricao, ")
                .Append("       Composicoes.Unid_comp AS Unidade, ")
                .Append("       Composicoes.Cod_comp AS Codigo, ")
                .Append("       ItensSimuladosServ.CodForn_SimServ AS CodFornecedor, ")
                .Append("       Pessoas.nome_pes AS NomeFornecedor, ")
                .Append("       SUM(COALESCE(ItensSimuladosServ.QtdeSimu_SimServ, 0)) AS Quantidade, ")
                .Append("       SUM((ROUND(ROUND(QtdeSimu_SimServ, CasaDecQtde_Cot) * ROUND(Preco_SimServ, CasaDecPreco_Cot), 2))) AS Total, ")
                .Append("       Preco_SimServ AS Preco ")
                .Append("FROM   Simulacoes ")
                .Append("       INNER JOIN ItensSimuladosServ ")
                .Append("            ON  Simulacoes.Empresa_sml = ItensSimuladosServ.Empresa_SimServ ")
                .Append("            AND Simulacoes.Numero_sml = ItensSimuladosServ.NumSimu_SimServ ")
                .Append("            AND Simulacoes.NumCot_sml = ItensSimuladosServ.Cotacao_SimServ ")
                .Append("       INNER JOIN Cotacao ")
                .Append("            ON  Empresa_SimServ = Empresa_cot AND Cotacao_SimServ = Num_cot ")
                .Append("       INNER JOIN Composicoes ")
                .Append("            ON  ItensSimuladosServ.Serv_SimServ = Composicoes.Cod_Comp ")
                .Append("       INNER JOIN Pessoas ")
                .Append("            ON Pessoas.cod_pes = ItensSimuladosServ.CodForn_SimServ ")
                .Append("WHERE  ( ")
                .Append("           ROUND(ROUND(QtdeSimu_SimServ, CasaDecQtde_Cot) * ROUND(Preco_SimServ, CasaDecPreco_Cot), 2)) > 0 ")
                If seCotacaoGeral Then
                    .AppendLine("       AND Simulacoes.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       AND Simulacoes.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND Simulacoes.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND Simulacoes.Numero_Sml = " & NumSimulacao)
                ' Most fragments in this branch use Append without a line break, so each piece
                ' relies on its own leading or trailing spaces to keep SQL tokens apart; keep
                ' those spaces when editing.
                .Append("GROUP BY ")
                .Append("       Composicoes.Descr_comp, ")
                .Append("       Composicoes.Unid_comp, ")
                .Append("       Composicoes.Cod_comp, ")
                .Append("       Preco_SimServ, ")
                .Append("       Pessoas.nome_pes,")
                .Append("       ItensSimuladosServ.CodForn_SimServ")
            End If
        End With

        ' The statement is sent as plain text with no parameter collection, since the integer
        ' arguments are already inlined into it.
        Return simulacoes.LoadSqlRecordset(sb.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Function AprovaSimulacaoCompraMobile(InfoSimulacao As SimulacoesInfo, Confirmacao As Integer,
                                          Usuario As String, TipoCotacao As Integer,
                                          TipoAprovacao As Byte, ValorTransporte As Double, departamento As String, cargo As String,
                                          codJustificativa As Integer, obsJustificativa As String, Optional tipoConfirmacaoCotServ As Integer = 0) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim dadosAprovSim As New DtoDadosAprovacaoSimulacao
        ' BeginTransaction, CommitTransaction and RollbackTransaction below are all called on this
        ' one manager taken from ThreadTransactionMgr.
        Dim TmgrLocal As UAU.DAL.TransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr

        Try

            ' Validation runs before any transaction is opened, and a failed validation result is
            ' returned as is. The justification flag is True only when codJustificativa is above
            ' 0.
            result = ValidarAprovacaoSimulacaoMobile(InfoSimulacao, Usuario, TipoCotacao, TipoAprovacao, ValorTransporte, departamento, cargo, codJustificativa > 0, codJustificativa)

            If result.Sucesso Then

                TmgrLocal.BeginTransaction()

                ' A list stored earlier through SetListaDadosAprovacaoDoUsuarioForaSequencia is
                ' used as is. Only when none is pending is it built here, inside the transaction,
                ' so any justification it inserts is committed or rolled back together with the
                ' approval.
                If IsNothing(_listaAprovForaSequencia) Then
                    _listaAprovForaSequencia = PrepararListaDadosAprovacaoDoUsuarioForaSequencia(InfoSimulacao, Usuario, departamento, cargo, codJustificativa, obsJustificativa)
                End If

                result = dadosAprovSim.AprovarSimulacaoCompra(InfoSimulacao, Confirmacao, Usuario, TipoCotacao, TipoAprovacao, Usuario, cargo, departamento, _listaAprovForaSequencia, tipoConfirmacaoCotServ)

                ' The list serves this attempt only, so the next call on this instance never
                ' reuses it, whether the approval is committed or rolled back.
                _listaAprovForaSequencia = Nothing

                ' A failed approval rolls back everything done since BeginTransaction, including a
                ' justification recorded while the list was built in this call.
                If Not result.Sucesso Then
                    TmgrLocal.RollbackTransaction()
                    Return result
                End If

                TmgrLocal.CommitTransaction()

            End If

            Return result

        Catch ex As Exception

            ' Any exception rolls back and clears the pending list before rethrowing, so a retry
            ' on this instance starts without the old out-of-sequence data.
            TmgrLocal.RollbackTransaction()
            _listaAprovForaSequencia = Nothing
            Throw

        End Try
    End Function

    Private Function PrepararListaDadosAprovacaoDoUsuarioForaSequencia(InfoSimulacao As SimulacoesInfo, Usuario As String, departamento As String, cargo As String, codJustificativaAprov As Integer, obsJustificativaAprov As String) As AprovacaoSimulacaoInfo()
        ' Returns an empty array, never Nothing, unless codJustificativaAprov is positive and
        ' GerAprovacao returns at least one department/cargo pair for this simulation and user.
        Try

            Dim GerAprov As New GerAprovacao
            Dim ListaAprovInfo As New List(Of AprovacaoSimulacaoInfo)

            If (codJustificativaAprov > 0) Then

                ' Gathers the simulation's company, quote, number and total together with the
                ' user's department and cargo; GerAprovacao turns this into the pairs for which
                ' entries are built below.
                Dim infoDadosAprov = New GerCotacao().MontaDadosCotacao(InfoSimulacao.Empresa_sml,
                                                                        InfoSimulacao.NumCot_sml,
                                                                        InfoSimulacao.Numero_Sml,
                                                                        InfoSimulacao.ValorTot_Sml,
                                                                        Usuario,
                                                                        departamento,
                                                                        cargo)

                Dim listaDepCargoFaltantes = GerAprov.RetornarListaDadosAprovacaoForaSequenciaUsuario(infoDadosAprov)

                If listaDepCargoFaltantes.Count > 0 Then
                    ' The justification is stored once as the cleaned text, a pipe and the code.
                    ' E.g. text left as "absent" by TrocarCaracteresEspeciais with code 7 becomes
                    ' "absent|7". The value returned by the insert is shared by every entry.
                    Dim ObsAprovacao = MetodosGerais.TrocarCaracteresEspeciais(obsJustificativaAprov) & "|" & codJustificativaAprov
                    'Salvar Justificativa de ausência de segundo usuário do mesmo cargo em aprovações 
                    Dim resultado = GerAprov.InserirJustificativaAprovacao(ObsAprovacao, AprovacaoSimulacaoInfo.OrigemAprov.SegUsrDepCargo, Usuario)
                    ' Builds one entry per returned pair, each carrying that department and cargo,
                    ' the shared justification number, the approving user and the simulation's
                    ' company; two pairs give an array of two.
                    For Each usrDep In listaDepCargoFaltantes

                        Dim infoAprov As New AprovacaoSimulacaoInfo()
                        infoAprov.CodDep_apsim = usrDep.CodigoDepartamento
                        infoAprov.CodCargo_apsim = usrDep.CodigoCargo
                        infoAprov.NumJusAprov_apsim = resultado
                        infoAprov.UsrAprov_apsim = Usuario
                        infoAprov.Empresa_apsim = InfoSimulacao.Empresa_sml
                        ListaAprovInfo.Add(infoAprov)

                    Next
                End If

            End If

            Return ListaAprovInfo.ToArray()

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub SetListaDadosAprovacaoDoUsuarioForaSequencia(InfoSimulacao As SimulacoesInfo,
                                                            Usuario As String,
                                                            departamento As String,
                                                            cargo As String,
                                                            codJustificativaAprov As Integer,
                                                            obsJustificativaAprov As String)
        Try

            ' Stores the list on the instance so the next AprovaSimulacaoCompraMobile uses it
            ' instead of building one, and so GetQtdeAprovacaoUsuario can report its size
            ' beforehand. Calling this again replaces the list and may insert another
            ' justification.
            _listaAprovForaSequencia = PrepararListaDadosAprovacaoDoUsuarioForaSequencia(InfoSimulacao,
                                                                                         Usuario,
                                                                                         departamento,
                                                                                         cargo,
                                                                                         codJustificativaAprov,
                                                                                         obsJustificativaAprov)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetQtdeAprovacaoUsuario() As Integer
        ' Starts at one approval, the user's own; a pending list of more than one entry raises it
        ' to that count. E.g. three entries give 3, while zero or one entry, or no list, give 1,
        ' as after an approval attempt clears the field.
        Dim qtdeAprov = 1

        Try
            If Not IsNothing(_listaAprovForaSequencia) AndAlso
                _listaAprovForaSequencia.Count > 1 Then
                qtdeAprov = _listaAprovForaSequencia.Count
            End If

            Return qtdeAprov
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
