' Validates and lists the suppliers of a purchase quotation and its price simulations.
' MontaDadosCotacao fills an approval DTO for a simulation. ValidarCIFouFOB checks each supplier
' of one payment condition by comparing its supplier comment rows with its freight rows and
' collects the suppliers that fail into one message. consultaFornecedoresMob runs the SQL built by
' QueryConsultaFornecedoresMob, which returns one row of totals per simulated supplier.
' ConsultaItensFornecedorMob runs the SQL from QueryConsultaItensFornecedorMob for the items of
' one supplier.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp.Impostos
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Contracts
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Injector
Imports UAUADODB
Imports Talledex.UAU.Comp.GestaoArmazenamentos
Imports Talledex.UAU.Comp.Pessoas

Partial Public Class GerCotacao

#Region "Query - Obter itens cotados"

    ''' <summary>
    ''' Builds the approval request for a purchase simulation. The process type, approval structure
    ''' and action are always Simulacao, SimulacaoCompra and Aprovacao, and only the caller's values
    ''' vary. No database access happens here.
    ''' </summary>
    Public Function MontaDadosCotacao(ByVal CodigoEmpresa As Integer, ByVal NumeroCotacao As Integer, ByVal NumeroSimulacao As Integer, ByVal ValorSimulacao As Double, ByVal Usuario As String, departamento As String, cargo As String) As DtoDadosAprovacaoSimulacao
        Try
            Dim dto As New DtoDadosAprovacaoSimulacao

            With dto
                .TipoDoProcesso = EnTipoAprovacao.Simulacao
                .EstruturaAprovacao = EnTipoAprovacaoDepto.SimulacaoCompra
                .Acao = EnAcao.Aprovacao
                ' CType to Short throws an OverflowException for company codes outside -32768 to
                ' 32767, and the Catch below passes it on to the caller.
                .CodigoDaEmpresa = CType(CodigoEmpresa, Short)
                .UsuarioLogado = Usuario
                .NumeroCotacao = NumeroCotacao
                .NumeroSimulacao = NumeroSimulacao
                .ValorSimulacaoCompra = ValorSimulacao
                ' Department and position are copied only when they are non-empty, so a Nothing or
                ' "" argument leaves whatever default the DTO already holds.
                If Not String.IsNullOrEmpty(departamento) Then
                    .CodigoDepartamento = departamento
                End If
                If Not String.IsNullOrEmpty(cargo) Then
                    .CodigoCargo = cargo
                End If
            End With

            Return dto
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace intact, so the
            ' Try/Catch adds no handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns Sucesso = False when at least one supplier of the given payment condition has a
    ''' number of qualifying ComentFornCot rows that differs from its number of Transporte rows.
    ''' Mensagem lists those suppliers. An empresa of -1 switches every query to all companies'
    ''' quotations that share the general quotation number in cotacao.
    ''' </summary>
    Public Function ValidarCIFouFOB(ByVal empresa As Integer, ByVal cotacao As Integer, ByVal numeroCondicao As Integer) As ResultadoExecucao
        Dim resultadoConsulta As ResultadoExecucao = New ResultadoExecucao()
        Dim gerConfiguraoesUAU As GerConfiguracoesUAU = New GerConfiguracoesUAU()
        Dim repItensCotacao As Repositorio.ItensCotacao = New Repositorio.ItensCotacao
        Dim tipoCotacao As Byte
        Dim sqlQueryfornecedoresItens As New StringBuilder
        Dim rsFornecedoresItens As New Recordset
        Dim rsFornecedoresFrete As New Recordset
        Dim FaltaItemFornecedor As Integer
        Dim FornecedoresCIF As String = ""
        Dim FornecedoresFOBSemFrete As String = ""
        Dim Msg As String = ""
        Dim TemFrete As Byte
        Dim gerComentFornCot As GerComentFornCot = New GerComentFornCot()
        Dim dalComentFornCot As Repositorio.ComentFornCot = New Repositorio.ComentFornCot()

        Try
            ' Sucesso starts True. Inside the supplier loop it is only ever set to False, so one
            ' failing supplier fails the whole validation.
            resultadoConsulta.Sucesso = True

            ' The quotation type is read before the configuration test below. The test uses And,
            ' not AndAlso, so both the configuration lookup and the type comparisons are always
            ' evaluated.
            tipoCotacao = RetornarTipoCotacaoPorEmpresaCotacao(empresa, cotacao)

            ' Para cotações do tipo Transporte, Viagem, Aluguel de imóveis e Aluguel de carros, e para os casos
            ' em que a cotação é aprovada através do fluxo de aprovação de prestação de contas, o funcionamento 
            ' é semelhante ao de serviço. Neste caso, desconsideramos as regras de validação do frete + condição 
            ' de pagamento.
            If gerConfiguraoesUAU.ConsultarConfigGerais("ConfGeral", "wobrigafretemapacot", "-1") = "Sim" And tipoCotacao <> 4 And
               tipoCotacao <> 13 _
                Then
                ' Item quotations read ItensCotacao and service quotations read ItensCotacaoServ.
                ' The service column is aliased to CodForn_item so the loop below reads the same
                ' field name in both cases.
                If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(empresa, cotacao) Then
                    sqlQueryfornecedoresItens.Append("SELECT DISTINCT CodForn_item, Nome_pes
                                 FROM ItensCotacao
                                 LEFT JOIN Pessoas
                                 ON CodForn_item = Cod_pes ")

                    ' With a real company code the filter is on company, quotation and condition.
                    ' With -1 the query joins Cotacao and filters on NumCotG_cot, so cotacao is
                    ' taken as a general quotation number.
                    If empresa <> - 1 Then
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" WHERE Empresa_item = {0}
                                          AND NumCot_item = {1}
                                          AND CondPag_item = {2} ",
                                                                           empresa, cotacao, numeroCondicao))
                    Else
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" INNER JOIN Cotacao
                                          ON Empresa_cot = Empresa_item
                                          AND Num_cot = NumCot_item
                                          WHERE NumCotG_cot = {0}
                                          AND CondPag_item = {1} ",
                                                                          cotacao, numeroCondicao))
                    End If
                Else
                    ' The service query uses the same DISTINCT supplier-plus-name shape, so each
                    ' supplier appears once even when it quoted several services.
                    sqlQueryfornecedoresItens.Append("SELECT DISTINCT CodForn_itemServ AS CodForn_item, Nome_pes
                                 FROM ItensCotacaoServ 
                                 LEFT JOIN Pessoas 
                                 ON CodForn_itemServ = Cod_pes ")

                    If empresa <> - 1 Then
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" WHERE Empresa_itemServ = {0}
                                          AND NumCot_itemServ = {1}
                                          AND CondPag_itemServ = {2} ",
                                                                           empresa, cotacao, numeroCondicao))
                    Else
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" INNER JOIN Cotacao
                                          ON Empresa_cot = Empresa_itemServ
                                          AND Num_cot = NumCot_itemServ
                                          WHERE NumCotG_cot = {0}
                                          AND CondPag_itemServ = {1} ",
                             cotacao, numeroCondicao))
                    End If
                End If

                ' After loading, the builder is cleared so that the per-supplier queries in the
                ' loop start from an empty string and are not appended to this SELECT.
                rsFornecedoresItens = repItensCotacao.LoadSqlRecordset(sqlQueryfornecedoresItens.ToString, Nothing, 1)

                sqlQueryfornecedoresItens.Clear()

                ' Runs once for each distinct supplier of the condition. An empty result skips the
                ' loop, and Sucesso stays True.
                While Not rsFornecedoresItens.EOF
                    ' Counts this supplier's comment rows for the condition whose TemFrete_cfc is
                    ' 0, 2 or 3. Rows with any other value, such as 1, are not counted.
                    sqlQueryfornecedoresItens.Append("SELECT COUNT(*) AS Total
                                 FROM ComentFornCot ")

                    If empresa <> - 1 Then
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" WHERE Empresa_cfc = {0}
                                          AND NumCot_cfc = {1}
                                          AND NumCondPgto_cfc = {2} ",
                                 empresa, cotacao, numeroCondicao))
                    Else
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" INNER JOIN Cotacao
                                          ON Empresa_cot = Empresa_cfc
                                          AND Num_cot = NumCot_cfc
                                          WHERE NumCotG_cot = {0}
                                          AND NumCondPgto_cfc = {1} ",
                                 cotacao, numeroCondicao))
                    End If

                    ' Both WHERE branches above end in a condition, so this text can always
                    ' continue with AND to add the freight-flag and supplier filters.
                    sqlQueryfornecedoresItens.AppendLine(String.Format(" AND TemFrete_cfc IN(0,2,3)
                                      AND CodForn_cfc =  {0} ",
                                                         rsFornecedoresItens.Fields("CodForn_item").Value))

                    Dim rsComentarios As UAUrecordset = repItensCotacao.LoadSqlRecordset(sqlQueryfornecedoresItens.ToString, Nothing, 1)

                    sqlQueryfornecedoresItens.Clear()

                    ' The count is read into a local right away because the builder and the next
                    ' recordset are reused for the Transporte query.
                    Dim totalComentarios As Integer = rsComentarios.Fields("Total").Value

                    ' Counts the freight rows in Transporte for the same quotation, condition and
                    ' supplier. It uses the same company or general-quotation switch as the
                    ' comment query.
                    sqlQueryfornecedoresItens.Append("SELECT COUNT(*) As Total 
                                 FROM Transporte ")

                    If empresa <> - 1 Then
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" WHERE Empresa_Trans = {0}
                                          AND NumCot_trans = {1}
                                          AND CondPag_trans = {2} ",
                                 empresa, cotacao, numeroCondicao))
                    Else
                        sqlQueryfornecedoresItens.AppendLine(String.Format(" INNER JOIN Cotacao
                                          ON Empresa_cot = Empresa_trans
                                          AND Num_cot = NumCot_trans
                                          WHERE NumCotG_cot = {0}
                                          AND CondPag_trans = {1} ",
                                                                cotacao, numeroCondicao))
                    End If

                    sqlQueryfornecedoresItens.AppendLine(String.Format(" AND CodForn_trans = {0} ",
                                                                                   rsFornecedoresItens.Fields("CodForn_item").Value))

                    rsFornecedoresFrete = repItensCotacao.LoadSqlRecordset(sqlQueryfornecedoresItens.ToString, Nothing, 1)

                    sqlQueryfornecedoresItens.Clear()

                    FaltaItemFornecedor = rsFornecedoresFrete.Fields("Total").Value

                    ' The supplier passes only when both counts are equal. For example, 2
                    ' qualifying comment rows and 1 freight row fail, while 0 and 0, or 1 and 1,
                    ' pass.
                    If totalComentarios <> FaltaItemFornecedor Then
                        resultadoConsulta.Sucesso = False

                        ' TemFrete is reset for every failing supplier. Otherwise a value read for
                        ' an earlier supplier would carry over when this supplier has no comment
                        ' row.
                        TemFrete = 0

                        ' Loads this supplier's comment for the condition. The freight flag is
                        ' taken from it only when a row exists, so a missing row leaves TemFrete
                        ' at 0.
                        dalComentFornCot =
                        gerComentFornCot.ConsultarComentarioFornPorChave(empresa, cotacao, rsFornecedoresItens.Fields("codforn_item").Value, CType(numeroCondicao, Byte), 0)

                        If Not (dalComentFornCot.DefaultView.EOF) Then
                            TemFrete = dalComentFornCot.TemFrete_cfc
                        End If

                        ' When the flag is 1, the supplier is listed only if
                        ' ConsultarValorDoFretePorFornecedor returns a value above 0. With a flag
                        ' of 1 and no freight value, Sucesso is still False but the supplier is
                        ' added to neither list.
                        If TemFrete = 1 Then
                            If Me.ConsultarValorDoFretePorFornecedor(empresa, cotacao, numeroCondicao, rsFornecedoresItens.Fields("CodForn_item").Value) > 0 Then
                                ' The CIF header text is set once, on the first supplier that
                                ' matches. Later matches only add their code and name lines to
                                ' FornecedoresCIF.
                                If FornecedoresFOBSemFrete = "" Then
                                    FornecedoresFOBSemFrete = "Para Modalidade de entrega CIF não pode existir valor de frete. Escolha uma modalidade FOB ou remova o frete na cotação para os seguintes fornecedores:"
                                End If

                                FornecedoresCIF = FornecedoresCIF & "     " & rsFornecedoresItens.Fields("CodForn_item").Value & " - " & rsFornecedoresItens.Fields("Nome_pes").Value & vbCrLf
                            End If
                        Else
                            ' Any flag other than 1 puts the supplier in the FOB list as an
                            ' indented "code - name" line ending in a line break.
                            Msg = Msg & "     " & rsFornecedoresItens.Fields("CodForn_item").Value & " - " & rsFornecedoresItens.Fields("Nome_pes").Value & vbCrLf
                        End If
                    End If

                    ' Advancing the recordset is what ends the While loop. Without it the same
                    ' supplier would be checked forever.
                    rsFornecedoresItens.MoveNext()
                End While

                ' The FOB header is added only when at least one supplier was listed. It is
                ' followed by two extra line breaks to separate it from the CIF part.
                If Trim(Msg) <> "" Then
                    Msg = "O sistema está configurado para ser obrigatório inserir frete em condição de entrega FOB (Frete a pagar para a transportadora)." & vbCrLf &
                          "Verifique os fretes inseridos e as condições de entrega para os seguintes fornecedores: " & vbCrLf & Msg & vbCrLf & vbCrLf
                End If
                ' The message joins the FOB part, the CIF header, a line break and the CIF lines.
                ' When every supplier passes, Mensagem is a single vbCrLf rather than an empty
                ' string.
                resultadoConsulta.Mensagem = Msg & FornecedoresFOBSemFrete & vbCrLf & FornecedoresCIF
                Return resultadoConsulta
            Else
                ' When the configuration is not "Sim", or the type is 4 or 13, no queries run and
                ' the result is success with no message.
                resultadoConsulta.Sucesso = True
            End If
            Return resultadoConsulta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary> Consulta os Fornecedores da simulação para Mobile.</summary>
    ''' <param name="NumSimulacao"> Número da simulação realizada para aquela Cotação Geral.</param>
    ''' <returns> UAUrecordset </returns>
    Public Function consultaFornecedoresMob(ByVal NumSimulacao As Integer, ByVal tipoCotacao As Integer, ByVal codCotacao As Integer, ByVal seCotacaoGeral As Boolean, Optional ByVal codEmpresa As Integer = - 1) As UAUrecordset

        ' Delegates the SQL to QueryConsultaFornecedoresMob and only runs it, so any change to
        ' columns or filters belongs in that method.
        Try
            Dim repSim As New Repositorio.ItensSimulados

            Dim sql As String = QueryConsultaFornecedoresMob(NumSimulacao, tipoCotacao, codCotacao, seCotacaoGeral, codEmpresa)

            ' Returns the recordset from the ItensSimulados repository with the argument 4 passed
            ' through unchanged. Errors reach the caller through the bare Throw.
            Return repSim.LoadSqlRecordset(sql, Nothing, 4)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary> Realiza a query para consulta dos Fornecedores da simulação pra Mobile</summary>
    ''' <param name="NumSimulacao"> Número da simulação realizada para aquela Cotação Geral.</param>
    ''' <returns> SQL </returns>
    Public Function QueryConsultaFornecedoresMob(ByVal NumSimulacao As Integer, ByVal tipoCotacao As Integer, ByVal codCotacao As Integer, ByVal seCotacaoGeral As Boolean, Optional ByVal codEmpresa As Integer = - 1) As String
        ' Builds one SQL statement that returns, per simulated supplier and condition, SubTotal,
        ' Quantidade, DifAliqICMS, Desconto, ValorTransp, Total and TotalComDifICMS. The item
        ' branch and the service branch return the same column names, so callers can read either
        ' result the same way.
        Dim sqlQuery As New StringBuilder

        With sqlQuery
            ' The branch depends only on CotacaoServico(tipoCotacao). Items come from
            ' ItensSimulados and services from ItensSimuladosServ.
            If Not CotacaoServico(tipoCotacao) Then
                ' The outer SELECT adds the derived totals on top of the grouped row. For example,
                ' SubTotal 1000, ValorTransp 50 and Desconto 20 give Total 1030, and a DifAliqICMS
                ' of 40 gives TotalComDifICMS 1070.
                .AppendLine("SELECT FornecedoresSim.*, ")
                .AppendLine("       ( ")
                .AppendLine("           FornecedoresSim.SubTotal + FornecedoresSim.ValorTransp - ")
                .AppendLine("           FornecedoresSim.Desconto ")
                .AppendLine("       ) AS Total, ")
                .AppendLine("       ( ")
                .AppendLine("           FornecedoresSim.DifAliqICMS + FornecedoresSim.SubTotal + ")
                .AppendLine("           FornecedoresSim.ValorTransp - FornecedoresSim.Desconto ")
                .AppendLine("       ) AS TotalComDifICMS ")
                .AppendLine("FROM   ( ")
                ' The inner derived table groups by supplier, supplier name and Condicao_Sim, so a
                ' supplier that appears under two conditions produces two rows.
                .AppendLine("           SELECT is1.CodForn_Sim AS CodFornecedor, ")
                .AppendLine("                  is1.Condicao_Sim AS Condicao, ")
                .AppendLine("                  p.nome_pes AS NomeFornecedor, ")
                ' Each line is rounded to the quotation's own decimal places before multiplying,
                ' then to 2 places before summing. For example, qty 3.333 at 2 places is 3.33, and
                ' 3.33 × 1.25 = 4.1625, which rounds to 4.16.
                .AppendLine("                  COALESCE(SUM( ")
                .AppendLine("                      ROUND( ")
                .AppendLine("                          ROUND(is1.QtdeSimu_Sim, c.CasaDecQtde_Cot) * ROUND(is1.Preco_Sim, c.CasaDecPreco_Cot), ")
                .AppendLine("                          2 ")
                .AppendLine("                      ) ")
                .AppendLine("                  ), 0) AS SubTotal, ")
                .AppendLine("                  COALESCE(SUM(is1.QtdeSimu_Sim), 0) AS Quantidade, ")
                .AppendLine("                  COALESCE( ")
                .AppendLine("                      SUM( ")
                ' The ICMS difference uses the unrounded quantity and price. For example, 10 × 50
                ' = 500, then 500 / 100 = 5, and 5 × a rate of 4 gives 20. Items without a
                ' DiferencaICMSCotacao row add NULL, which SUM skips, and COALESCE turns an
                ' all-NULL sum into 0.
                .AppendLine("                          ((is1.QtdeSimu_Sim * is1.Preco_Sim) / 100) ")
                .AppendLine("                          * di.PorcDifICMS_dic ")
                .AppendLine("                      ), ")
                .AppendLine("                      0 ")
                .AppendLine("                  ) AS DifAliqICMS, ")
                ' A correlated subquery sums the supplier's DescCotacao discounts for this
                ' simulation number. It is grouped by the quotation key so that at most one value
                ' comes back, and the outer COALESCE yields 0 when no discount row exists.
                .AppendLine("                  COALESCE(( ")
                .AppendLine("                      SELECT COALESCE(SUM(DescCotacao.Desconto_DescCot), 0) AS ")
                .AppendLine("                             Val ")
                .AppendLine("                      FROM   DescCotacao ")
                .AppendLine("                             INNER JOIN Cotacao ")
                .AppendLine("                                  ON  DescCotacao.Empresa_DescCot = Cotacao.Empresa_cot ")
                .AppendLine("                                  AND DescCotacao.NumCot_DescCot = Cotacao.Num_cot ")
                .AppendLine("                      WHERE ")
                ' With seCotacaoGeral, codCotacao is matched against the general quotation number
                ' and codEmpresa is never written into the SQL. Otherwise both the quotation
                ' number and the company filter it.
                If seCotacaoGeral Then
                    .AppendLine("                             Cotacao.NumCotG_cot = " & codCotacao)
                Else
                    .AppendLine("                             Cotacao.Num_cot = " & codCotacao)
                    .AppendLine("                             AND Cotacao.Empresa_cot = " & codEmpresa)
                End If
                .AppendLine("                             AND DescCotacao.NumSim_DescCot = " & NumSimulacao)
                .AppendLine("                             AND DescCotacao.CodForn_DescCot = is1.CodForn_Sim ")
                .AppendLine("                      GROUP BY ")
                If seCotacaoGeral Then
                    .AppendLine("                             Cotacao.NumCotG_cot")
                Else
                    .AppendLine("                             Cotacao.Num_cot, ")
                    .AppendLine("                             Cotacao.Empresa_cot")
                End If
                .AppendLine("                  ), 0) AS Desconto, ")
                ' Freight per supplier comes from Transporte, limited to the given simulation
                ' number and to quotations under the same quotation filter. It falls back to 0
                ' when there is no freight.
                .AppendLine("                  COALESCE( ")
                .AppendLine("                      ( ")
                .AppendLine("                          SELECT SUM(Transporte.Valor_trans) AS Val ")
                .AppendLine("                          FROM   ( ")
                ' EmpTransp reduces the join with ItensSimulados to one row per company, quotation
                ' and supplier. Transporte is then joined again for the values, so each freight
                ' value is summed once and not once per simulated item.
                .AppendLine("                                     SELECT t.Empresa_Trans AS NumEmpresa, ")
                .AppendLine("                                            t.Numcot_trans AS NumCotacao, ")
                .AppendLine("                                            t.CodForn_trans AS CodFornecedor ")
                .AppendLine("                                     FROM   Transporte t ")
                .AppendLine("                                            INNER JOIN ItensSimulados ")
                .AppendLine("                                                 ON  t.Empresa_Trans = ItensSimulados.Empresa_sim ")
                .AppendLine("                                                 AND t.Numcot_trans = ItensSimulados.cotacao_sim ")
                .AppendLine("                                                 AND t.CodForn_trans = ItensSimulados.CodForn_Sim ")
                .AppendLine("                                     WHERE  t.CodForn_trans = is1.CodForn_Sim ")
                .AppendLine("                                     GROUP BY ")
                .AppendLine("                                            t.Empresa_Trans, ")
                .AppendLine("                                            t.Numcot_trans, ")
                .AppendLine("                                            t.CodForn_trans ")
                .AppendLine("                                 ) AS EmpTransp ")
                .AppendLine("                                 INNER JOIN Transporte ")
                .AppendLine("                                      ON  EmpTransp.NumEmpresa = Transporte.Empresa_Trans ")
                .AppendLine("                                      AND EmpTransp.NumCotacao = Transporte.Numcot_trans ")
                .AppendLine("                                      AND EmpTransp.CodFornecedor = Transporte.CodForn_trans ")
                .AppendLine("                                 INNER JOIN Simulacoes ")
                .AppendLine("                                      ON  EmpTransp.NumEmpresa = Simulacoes.Empresa_sml ")
                .AppendLine("                                      AND EmpTransp.NumCotacao = Simulacoes.NumCot_sml ")
                .AppendLine("                          WHERE ")
                If seCotacaoGeral Then
                    .AppendLine("                             Simulacoes.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("                             Simulacoes.NumCot_sml = " & codCotacao)
                    .AppendLine("                             AND Simulacoes.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("                                 AND Simulacoes.Numero_Sml = " & NumSimulacao)
                ' The EXISTS keeps only quotations where this supplier has items in this
                ' simulation number, so freight from quotations where it was not simulated is left
                ' out.
                .AppendLine("                                 AND EXISTS ( ")
                .AppendLine("                                         SELECT 1 ")
                .AppendLine("                                         FROM   ItensSimulados ")
                .AppendLine("                                         WHERE  ItensSimulados.Empresa_sim = Simulacoes.Empresa_sml ")
                .AppendLine("                                                AND ItensSimulados.cotacao_sim = Simulacoes.NumCot_sml ")
                .AppendLine("                                                AND ItensSimulados.CodForn_Sim = EmpTransp.CodFornecedor ")
                .AppendLine("                                                AND ItensSimulados.NumSimu_sim = Simulacoes.Numero_Sml ")
                .AppendLine("                                     ) ")
                .AppendLine("                          GROUP BY ")
                If seCotacaoGeral Then
                    .AppendLine("                             Simulacoes.NumCotG_sml")
                Else
                    .AppendLine("                             Simulacoes.NumCot_sml, ")
                    .AppendLine("                             Simulacoes.Empresa_sml")
                End If
                .AppendLine("                      ), ")
                .AppendLine("                      0 ")
                .AppendLine("                  ) AS ValorTransp")
                ' The main rows are simulated items joined to their simulation, their quotation
                ' (for the decimal places) and the supplier's record in Pessoas. The INNER JOIN
                ' drops items whose supplier code has no Pessoas row.
                .AppendLine("           FROM   ItensSimulados is1 ")
                .AppendLine("                  INNER JOIN Simulacoes s ")
                .AppendLine("                       ON  s.NumCot_sml = is1.cotacao_sim ")
                .AppendLine("                       AND s.Numero_Sml = is1.NumSimu_sim ")
                .AppendLine("                       AND s.Empresa_sml = is1.Empresa_sim ")
                .AppendLine("                  INNER JOIN Cotacao c ")
                .AppendLine("                       ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("                       AND c.Num_cot = s.NumCot_sml ")
                .AppendLine("                  INNER JOIN Pessoas p ")
                .AppendLine("                       ON  is1.CodForn_Sim = p.cod_pes ")
                ' This LEFT JOIN matches the ICMS difference per company, quotation, input,
                ' condition and supplier, so items without a difference row still count toward
                ' SubTotal and Quantidade.
                .AppendLine("                  LEFT JOIN DiferencaICMSCotacao di ")
                .AppendLine("                       ON  is1.Empresa_sim = di.Empresa_dic ")
                .AppendLine("                       AND is1.cotacao_sim = di.NumCot_dic ")
                .AppendLine("                       AND is1.CodIns_Sim = di.CodIns_dic ")
                .AppendLine("                       AND is1.Condicao_Sim = di.CondPag_dic ")
                .AppendLine("                       AND is1.CodForn_Sim = di.CodForn_dic ")
                .AppendLine("           WHERE ")
                If seCotacaoGeral Then
                    .AppendLine("                             s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("                             s.NumCot_sml = " & codCotacao)
                    .AppendLine("                             AND s.Empresa_sml = " & codEmpresa)
                End If
                ' Only the requested simulation number is kept. The same number under other
                ' quotations is excluded by the quotation filter just above.
                .AppendLine("                  AND s.Numero_Sml = " & NumSimulacao)
                .AppendLine("           GROUP BY ")
                .AppendLine("                  is1.CodForn_Sim, ")
                .AppendLine("                  p.nome_pes, ")
                .AppendLine("                  is1.Condicao_Sim")
                .AppendLine("       ) AS FornecedoresSim")
            Else
                ' The service branch groups per supplier, supplier name and the simulation's
                ' NumCond_Sml. Its condition therefore comes from the simulation rather than from
                ' each item.
                .AppendLine("SELECT iss.CodForn_SimServ AS CodFornecedor, ")
                .AppendLine("       p.nome_pes AS NomeFornecedor, ")
                .AppendLine("       s.NumCond_Sml AS Condicao, ")
                .AppendLine("       COALESCE( ")
                .AppendLine("           SUM( ")
                .AppendLine("               ROUND( ")
                .AppendLine("                   ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot) * ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot), ")
                .AppendLine("                   2 ")
                .AppendLine("               ) ")
                .AppendLine("           ), ")
                .AppendLine("           0 ")
                .AppendLine("       ) AS SubTotal, ")
                ' Total repeats the SubTotal expression. For services, Total includes neither
                ' freight nor discount, although both are still returned as separate columns.
                .AppendLine("       COALESCE( ")
                .AppendLine("           SUM( ")
                .AppendLine("               ROUND( ")
                .AppendLine("                   ROUND(iss.QtdeSimu_SimServ, c.CasaDecQtde_Cot) * ROUND(iss.Preco_SimServ, c.CasaDecPreco_Cot), ")
                .AppendLine("                   2 ")
                .AppendLine("               ) ")
                .AppendLine("           ), ")
                .AppendLine("           0 ")
                .AppendLine("       ) AS Total, ")
                .AppendLine("       COALESCE(SUM(iss.QtdeSimu_SimServ), 0) AS Quantidade, ")
                ' The ICMS difference is fixed at 0 for services, and TotalComDifICMS below is 0
                ' as well rather than a sum.
                .AppendLine("       0 AS DifAliqICMS, ")
                ' This is the same discount subquery as in the item branch, written inline with
                ' If() expressions that choose the general or single quotation filter and
                ' grouping.
                .AppendLine("       COALESCE(( " & vbNewLine &
                            "                                              SELECT COALESCE(SUM(DescCotacao.Desconto_DescCot), 0) AS " & vbNewLine &
                            "                                                     Val " & vbNewLine &
                            "                                              FROM   DescCotacao " & vbNewLine &
                            "                                                     INNER JOIN Cotacao " & vbNewLine &
                            "                                                          ON  DescCotacao.Empresa_DescCot = Cotacao.Empresa_cot " & vbNewLine &
                            "                                                          AND DescCotacao.NumCot_DescCot = Cotacao.Num_cot " & vbNewLine &
                            "                                              WHERE " & vbNewLine &
                            "                                                     " & If(seCotacaoGeral, "Cotacao.NumCotG_cot = " & codCotacao, "Cotacao.Num_cot = " & codCotacao & vbNewLine & "                                                     AND Cotacao.Empresa_cot = " & codEmpresa) & vbNewLine &
                            "                                                     AND DescCotacao.NumSim_DescCot = " & NumSimulacao & vbNewLine &
                            "                                                     AND DescCotacao.CodForn_DescCot = iss.CodForn_SimServ" & vbNewLine &
                            "                                              GROUP BY " & vbNewLine &
                            "                                                     " & If(seCotacaoGeral, "Cotacao.NumCotG_cot", "Cotacao.Num_cot, " & vbNewLine & "                                                     Cotacao.Empresa_cot") & vbNewLine &
                            "                                          ), 0) AS Desconto, ")
                ' Service freight adds two filters that item freight lacks:
                ' Transporte.CondPag_trans must equal the simulation's condition, and the EXISTS
                ' also checks Condicao_SimServ. Freight from other conditions is therefore left
                ' out.
                .AppendLine("    COALESCE( " & vbNewLine &
                            "                                          ( " & vbNewLine &
                            "                                              SELECT SUM(Transporte.Valor_trans) AS Val " & vbNewLine &
                            "                                              FROM   ( " & vbNewLine &
                            "                                                         SELECT t.Empresa_Trans AS NumEmpresa, " & vbNewLine &
                            "                                                                t.Numcot_trans AS NumCotacao, " & vbNewLine &
                            "                                                                t.CodForn_trans AS CodFornecedor " & vbNewLine &
                            "                                                         FROM   Transporte t " & vbNewLine &
                            "                                                                INNER JOIN ItensSimuladosServ " & vbNewLine &
                            "                                                                     ON  t.Empresa_Trans = ItensSimuladosServ.Empresa_simServ " & vbNewLine &
                            "                                                                     AND t.Numcot_trans = ItensSimuladosServ.cotacao_simServ" & vbNewLine &
                            "                                                                     AND t.CodForn_trans = ItensSimuladosServ.CodForn_SimServ " & vbNewLine &
                            "                                                         WHERE  t.CodForn_trans = iss.CodForn_SimServ" & vbNewLine &
                            "                                                         GROUP BY " & vbNewLine &
                            "                                                                t.Empresa_Trans, " & vbNewLine &
                            "                                                                t.Numcot_trans, " & vbNewLine &
                            "                                                                t.CodForn_trans " & vbNewLine &
                            "                                                     ) AS EmpTransp " & vbNewLine &
                            "                                                     INNER JOIN Transporte " & vbNewLine &
                            "                                                          ON  EmpTransp.NumEmpresa = Transporte.Empresa_Trans " & vbNewLine &
                            "                                                          AND EmpTransp.NumCotacao = Transporte.Numcot_trans " & vbNewLine &
                            "                                                          AND EmpTransp.CodFornecedor = Transporte.CodForn_trans " & vbNewLine &
                            "                                                     INNER JOIN Simulacoes " & vbNewLine &
                            "                                                          ON  EmpTransp.NumEmpresa = Simulacoes.Empresa_sml " & vbNewLine &
                            "                                                          AND EmpTransp.NumCotacao = Simulacoes.NumCot_sml " & vbNewLine &
                            "                                              WHERE " & vbNewLine &
                            "                                                 " & If(seCotacaoGeral, "Simulacoes.NumCotG_sml = " & codCotacao, "Simulacoes.NumCot_sml = " & codCotacao & vbNewLine & "                                                 AND Simulacoes.Empresa_sml = " & codEmpresa) & vbNewLine &
                            "                                                     AND Simulacoes.Numero_Sml = " & NumSimulacao & vbNewLine &
                            StrDup(8, vbTab) & "                     AND Transporte.CondPag_trans = s.NumCond_Sml" & vbNewLine &
                            "                                                     AND EXISTS ( " & vbNewLine &
                            "                                                             SELECT 1 " & vbNewLine &
                            "                                                             FROM   ItensSimuladosServ " & vbNewLine &
                            "                                                             WHERE  ItensSimuladosServ.Empresa_simServ = Simulacoes.Empresa_sml " & vbNewLine &
                            "                                                                    AND ItensSimuladosServ.cotacao_simServ = Simulacoes.NumCot_sml " & vbNewLine &
                            "                                                                    AND ItensSimuladosServ.CodForn_SimServ = EmpTransp.CodFornecedor " & vbNewLine &
                            "                                                                    AND ItensSimuladosServ.NumSimu_simServ = Simulacoes.Numero_Sml " & vbNewLine &
                            StrDup(12, vbTab) & "                    AND ItensSimuladosServ.Condicao_SimServ = Simulacoes.NumCond_Sml" & vbNewLine &
                            "                                                         ) " & vbNewLine &
                            "                                              GROUP BY " & vbNewLine &
                            "                                                 " & If(seCotacaoGeral, "Simulacoes.NumCotG_sml", "Simulacoes.NumCot_sml, " & vbNewLine & "                                                 Simulacoes.Empresa_sml") & vbNewLine &
                            "                                          ), " & vbNewLine &
                            "                                          0 " & vbNewLine &
                            "                                      ) AS ValorTransp, ")
                .AppendLine("       0 AS TotalComDifICMS ")
                .AppendLine("FROM   ItensSimuladosServ iss ")
                .AppendLine("       INNER JOIN Simulacoes s ")
                .AppendLine("            ON  s.NumCot_sml = iss.Cotacao_SimServ ")
                .AppendLine("            AND s.Numero_Sml = iss.NumSimu_SimServ ")
                .AppendLine("            AND s.Empresa_sml = iss.Empresa_SimServ ")
                .AppendLine("       INNER JOIN Cotacao c ")
                .AppendLine("            ON  c.Empresa_cot = s.Empresa_sml ")
                .AppendLine("            AND c.Num_cot = s.NumCot_sml ")
                .AppendLine("       INNER JOIN Pessoas p ")
                .AppendLine("            ON  iss.CodForn_SimServ = p.cod_pes ")
                ' This WHERE uses the same quotation filter and simulation number as the item
                ' branch, applied to Simulacoes s.
                .AppendLine("WHERE ")
                If seCotacaoGeral Then
                    .AppendLine("       s.NumCotG_sml = " & codCotacao)
                Else
                    .AppendLine("       s.NumCot_sml = " & codCotacao)
                    .AppendLine("       AND s.Empresa_sml = " & codEmpresa)
                End If
                .AppendLine("       AND s.Numero_Sml = " & NumSimulacao)
                .AppendLine("GROUP BY ")
                .AppendLine("       iss.CodForn_SimServ, ")
                .AppendLine("       p.nome_pes, s.NumCond_Sml ")
            End If
        End With
        ' Only the text is returned. Every value is joined straight into the SQL, and this method
        ' runs no query itself.
        Return sqlQuery.ToString
    End Function
    ''' <summary> Consulta os Itens da simulação realizada para o Fornecedor da simulação pra Mobile.</summary>
    ''' <param name="CodFornecedor"> Código do fornecedor que deseja consultar.</param>
    ''' <param name="NumSimulacao"> Número da simulação realizada para aquela Cotação Geral.</param>
    ''' <returns> UAUrecordset </returns>
    Public Function ConsultaItensFornecedorMob(ByVal CodFornecedor As Integer, ByVal NumSimulacao As Integer, ByVal tipoCotacao As Integer, ByVal codCotacao As Integer, ByVal seCotacaoGeral As Boolean, Optional ByVal codEmpresa As Integer = - 1) As UAUrecordset

        ' Builds the SQL through QueryConsultaItensFornecedorMob with the same quotation,
        ' simulation and company arguments as the supplier list, adding the supplier code.
        Dim repTran As New Repositorio.Simulacoes
        Dim sql As String

        sql = QueryConsultaItensFornecedorMob(CodFornecedor, NumSimulacao, tipoCotacao, codCotacao, seCotacaoGeral, codEmpresa)

        ' The query runs through a Simulacoes repository with the argument 4. There is no
        ' Try/Catch here, so errors reach the caller directly.
        Return repTran.LoadSqlRecordset(sql, Nothing, 4)

    End Function

#End Region

End Class
