' Builds SQL text for the simulation-of-quotation screens and checks whether a quotation has
' approved simulations, as one part of the GerSimulacao class. Each query method writes its SQL
' into a StringBuilder, putting the caller's numbers straight into the text. It then hands the
' text to a repository collection (Simulacoes, ItensSimulados or SimulacoesConf), which loads the
' rows. The validation method reports its outcome through a ResultadoExecucao rather than an
' exception. Every method rethrows any exception unchanged, so callers see the original error.
Imports UAU.Repositorio.CotacaoRelatorio
Imports UAU.Repositorio.CotacaoInfo
Imports UAU.Repositorio.GerSimCot
Imports System.Data.SqlClient
Imports UAU.IBusinessEntity
Imports UAU.Repositorio.SimulacaoCotacao
Imports UAU.Comp.GerCotacao
Imports UAU.Repositorio.Simulacoes
Imports Talledex.UAU.Repositorio

Partial Public Class GerSimulacao

#Region "Consultar"

    ''' <summary>
    ''' Returns the distinct company, work and input code of each item in one simulation of one
    ''' quotation. Only items whose rounded value is above zero are included.
    ''' </summary>
    Public Function ConsultarItensSimulacaoPorCotacao(ByVal CodEmpresa As Integer, ByVal CodCotacao As Integer, ByVal CodSimulacao As Integer) As Simulacoes
        Try
            'Variáveis
            Dim SQL As New System.Text.StringBuilder
            Dim SimulacoesCol As New Simulacoes
            'Seleciona os dados da simulação de cotação
            With SQL
                ' DISTINCT collapses the repeats that come from several suppliers, payment
                ' conditions or ItensCot_temp rows for the same input. Each company, work and
                ' input combination then appears once.
                .AppendLine("SELECT DISTINCT Simulacoes.Empresa_sml, ")
                .AppendLine("       ItensCot_temp.Obra_temp, ")
                .AppendLine("       CodIns_Sim ")
                .AppendLine(" FROM  Simulacoes ")
                .AppendLine("       INNER JOIN ItensSimulados ")
                .AppendLine("             ON  Simulacoes.Empresa_sml = ItensSimulados.Empresa_sim ")
                .AppendLine("             AND Simulacoes.Numero_sml = ItensSimulados.NumSimu_sim ")
                .AppendLine("             AND Simulacoes.NumCot_sml = ItensSimulados.Cotacao_sim ")
                .AppendLine("	   LEFT  JOIN ComentFornCot ON  Empresa_sim = Empresa_cfc AND cotacao_sim = NumCot_cfc AND CodForn_Sim = CodForn_cfc AND Condicao_Sim = NumCondPgto_cfc ")
                .AppendLine("	   INNER JOIN Cotacao ")
                .AppendLine("            ON  Empresa_Sim = Empresa_cot AND Cotacao_Sim = Num_cot ")
                .AppendLine("       INNER JOIN ItensCotacao ")
                .AppendLine("            ON  ItensSimulados.Empresa_sim = ItensCotacao.Empresa_item ")
                .AppendLine("            AND ItensSimulados.Cotacao_sim = ItensCotacao.NumCot_item ")
                .AppendLine("            AND ItensSimulados.CodIns_sim = ItensCotacao.CodIns_item ")
                .AppendLine("            AND ItensSimulados.CodForn_sim = ItensCotacao.CodForn_item ")
                .AppendLine("            AND ItensSimulados.Condicao_sim = ItensCotacao.CondPag_item ")
                .AppendLine("       INNER JOIN ItensCot_temp ")
                .AppendLine("            ON  ItensSimulados.Empresa_sim = ItensCot_temp.Empresa_temp ")
                .AppendLine("            AND ItensSimulados.Cotacao_sim = ItensCot_temp.Cotacao_temp ")
                .AppendLine("            AND ItensSimulados.CodIns_sim = ItensCot_temp.Insumo_temp ")
                ' Quantity is rounded to the quotation's quantity decimals and price to its price
                ' decimals, and their product is rounded to 2 places. For example, quantity 0.004
                ' with 2 quantity decimals rounds to 0, so the value is 0 and the item is left
                ' out.
                .AppendLine(" WHERE " & "(ROUND(ROUND(QtdeSimu_Sim, CasaDecQtde_Cot) * ROUND(Preco_Sim, CasaDecPreco_Cot),2)) > 0 ")
                ' The Integer parameters are appended as plain numeric text, and all three filters
                ' must match.
                .AppendLine("	        AND Empresa_Sim = " & CodEmpresa)
                .AppendLine("			AND Cotacao_Sim = " & CodCotacao)
                .AppendLine("			AND NumSimu_Sim = " & CodSimulacao)
            End With
            SimulacoesCol.loadDefaultView(SQL.ToString)
            Return SimulacoesCol
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace; the Catch adds no handling.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns a recordset of material items and services whose total delivered quantity differs
    ''' from the simulated quantity by more than 0.01. Each row carries supplier, company and
    ''' description names.
    ''' </summary>
    Public Function ConsultarDiferencaQtdeEntregaComQtdeSimulada(ByVal empresa As Short, ByVal cotacao As Integer, ByVal cotacaoGeral As Integer) As UAUADODB.Recordset
        Dim itenSimuladoCol As New ItensSimulados
        Dim SQL As New System.Text.StringBuilder
        Try

            ' Material branch: the inner query sums ItensEntrega quantities per input, supplier,
            ' payment condition and simulation. It matches the simulation on company, quotation,
            ' number and condition.
            SQL.Append("SELECT * FROM (SELECT SUM(ie.Qtde_ItensEnt)  AS QtdeEntrega, QtdeSimu_Sim, CodIns_ItensEnt, ig.Descr_ins, CodForn_ItensEnt, p.nome_pes,
                                        ie.NumCot_ItensEnt, e.Codigo_emp, e.Desc_emp, NumCotG_sml, Condicao_Sim
                           FROM ItensEntrega AS ie
                     INNER JOIN ItensSimulados  AS is1
                             ON ie.Empresa_ItensEnt = is1.Empresa_sim
                            AND ie.NumCot_ItensEnt = is1.cotacao_sim
                            AND ie.CodForn_ItensEnt = is1.CodForn_Sim
                            AND ie.CodIns_ItensEnt = is1.CodIns_Sim
                            AND ie.CondPag_ItensEnt = is1.Condicao_Sim
                     INNER JOIN Simulacoes AS s
                             ON is1.Empresa_sim = s.Empresa_sml
                            AND is1.cotacao_sim = s.NumCot_sml
                            AND is1.NumSimu_sim = s.Numero_Sml
                            AND is1.Condicao_Sim = S.NumCond_Sml  
                     INNER JOIN Empresas        AS e
                             ON ie.Empresa_ItensEnt = e.Codigo_emp
                     INNER JOIN Pessoas         AS p
                             ON ie.CodForn_ItensEnt = p.cod_pes
                     INNER JOIN InsumosGeral    AS ig
                             ON ie.CodIns_ItensEnt = ig.Cod_ins ")
            ' A positive cotacaoGeral filters by the general quotation number alone, ignoring
            ' empresa and cotacao. Zero or a negative value falls back to filtering by the
            ' quotation and company.
            If (cotacaoGeral > 0) Then
                SQL.Append(String.Format(" WHERE NumCotG_sml = {0}", cotacaoGeral))
            Else
                SQL.Append(String.Format(" WHERE NumCot_sml = {0}
                                AND is1.Empresa_sim = {1} ", cotacao, empresa))
            End If
            ' HAVING keeps only real differences. For example, 10.005 delivered against 10
            ' simulated gives 0.005 and is dropped, while 10.02 gives 0.02 and is kept. The outer
            ' GROUP BY lists every column, so it only merges identical rows. UNION also removes
            ' duplicates across the two branches.
            SQL.Append("GROUP BY CodIns_ItensEnt, ig.Descr_ins, CodForn_ItensEnt, p.nome_pes, ie.NumCot_ItensEnt, e.Codigo_emp, e.Desc_emp, is1.QtdeSimu_Sim, NumCotG_sml,
                                 NumSmlG_sml, NumSimu_sim, Condicao_Sim
                        HAVING ABS(SUM(ie.Qtde_ItensEnt) - QtdeSimu_Sim) > 0.01) AS TABELA
                        GROUP BY QtdeEntrega, QtdeSimu_Sim, CodIns_ItensEnt, Descr_ins, CodForn_ItensEnt, nome_pes, NumCot_ItensEnt, Codigo_emp, Desc_emp, NumCotG_sml, Condicao_Sim
            UNION
                     SELECT * FROM (SELECT SUM(ie.Qtde_ItensEnt)  AS QtdeEntrega, QtdeSimu_SimServ AS QtdeSimu_Sim, CodServ_ItensEnt AS CodIns_ItensEnt, comp.Descr_comp AS Descr_ins, CodForn_ItensEnt, p.nome_pes,
                                        ie.NumCot_ItensEnt, e.Codigo_emp, e.Desc_emp, NumCotG_sml, 0 AS Condicao_Sim
                           FROM ItensEntrega AS ie
                     INNER JOIN ItensSimuladosServ  AS iss1
                             ON ie.Empresa_ItensEnt = iss1.Empresa_simServ
                            AND ie.NumCot_ItensEnt = iss1.cotacao_simServ
                            AND ie.CodForn_ItensEnt = iss1.CodForn_SimServ
                            AND ie.CodServ_ItensEnt = iss1.Serv_SimServ
                            AND ie.CondPag_ItensEnt = iss1.Condicao_SimServ
                     INNER JOIN Simulacoes AS s
                             ON iss1.Empresa_simServ = s.Empresa_sml
                            AND iss1.cotacao_simServ = s.NumCot_sml
                            AND iss1.NumSimu_simServ = s.Numero_Sml
                     INNER JOIN Empresas        AS e
                             ON ie.Empresa_ItensEnt = e.Codigo_emp
                     INNER JOIN Pessoas         AS p
                             ON ie.CodForn_ItensEnt = p.cod_pes
                     INNER JOIN Composicoes    AS comp
                             ON ie.Codserv_ItensEnt = comp.Cod_comp ")
            ' Service branch: the same choice between general quotation and quotation plus company
            ' applies, but the company filter reads from ItensSimuladosServ. Services return 0 as
            ' Condicao_Sim so their columns line up with the material branch for the UNION.
            If (cotacaoGeral > 0) Then
                SQL.Append(String.Format(" WHERE NumCotG_sml = {0}", cotacaoGeral))
            Else
                SQL.Append(String.Format(" WHERE NumCot_sml = {0}
                                AND iss1.Empresa_simServ = {1} ", cotacao, empresa))
            End If
            SQL.Append("GROUP BY CodServ_ItensEnt, comp.Descr_comp, CodForn_ItensEnt, p.nome_pes, ie.NumCot_ItensEnt, e.Codigo_emp, e.Desc_emp, iss1.QtdeSimu_SimServ, NumCotG_sml,
                                 NumSmlG_sml, NumSimu_simServ
                        HAVING ABS(SUM(ie.Qtde_ItensEnt) - QtdeSimu_SimServ) > 0.01) AS TABELA
                        GROUP BY QtdeEntrega, QtdeSimu_Sim, CodIns_ItensEnt, Descr_ins, CodForn_ItensEnt, nome_pes, NumCot_ItensEnt, Codigo_emp, Desc_emp, NumCotG_sml, Condicao_Sim ")

            ' The finished text is run through the ItensSimulados collection, which returns the
            ' rows as a Recordset.
            Return itenSimuladoCol.LoadSqlRecordset(SQL.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "Validações"

    ''' <summary>
    ''' Lists quotations whose simulations await confirmation, for the given company/work selection
    ''' and user. All SQL building is delegated to MontarConsultaCotacoesConfirmacaoPendente; this
    ''' method only loads and returns the result.
    ''' </summary>
    Public Function ConsultarCotacoesConfirmacaoPendente(ByVal empresaObraSel As String, ByVal usuario As String,
                    Optional departamento As String = "", Optional cargo As String = "",
                    Optional tipoConsulta As Aprovacao.Enumeradores.EnTipoConsultaAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes,
                    Optional cotacao As Integer = 0, Optional numero_dias As Integer = 0) As SimulacoesConf

        Dim SimulacoesConf As New SimulacoesConf()
        Dim SQL As New System.Text.StringBuilder

        Try

            ' The empty builder created above is replaced by one built from the delegated query
            ' text.
            SQL = New System.Text.StringBuilder(MontarConsultaCotacoesConfirmacaoPendente(empresaObraSel, usuario, departamento, cargo, tipoConsulta, cotacao, numero_dias))

            SimulacoesConf.loadDefaultView(SQL.ToString)
            Return SimulacoesConf
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reports whether the quotation has confirmed simulations for the given company and work. A
    ''' simulacao of -1, the default, means no specific simulation was given.
    ''' </summary>
    Public Function ValidaExisteCotacaoEmConfirmacoesPorObra(ByVal empresa As Short, ByVal obra As String, ByVal cotacao As Integer,
                               Optional ByVal simulacao As Integer = -1) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()

        Try
            ' Success starts true, so finding at least one confirmation returns success with no
            ' messages.
            resultado.Sucesso = True

            'Verificar se a cotação tem confirmações para ser desfeita
            If (Me.ConsultarSimulacoesConf(empresa, cotacao, obra, simulacao).RowCount = 0) Then
                resultado.Sucesso = False
                resultado.AddMensagem("Cotação ainda não possui simulação de compra aprovada ou não está cadastrada no sistema. Verifique os dados informados!")
                resultado.AddMensagem($"Empresa: {empresa}")
                resultado.AddMensagem($"Obra: {obra}")
                resultado.AddMensagem($"Cotação: {cotacao}")
                ' The simulation line is added only when a specific simulation was passed, so the
                ' default -1 never appears in the message.
                If simulacao <> -1 Then
                    resultado.AddMensagem($"Simulação: {simulacao}")
                End If
                ' The trailing empty message separates this block from any messages the caller
                ' adds later.
                resultado.AddMensagem("")
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
