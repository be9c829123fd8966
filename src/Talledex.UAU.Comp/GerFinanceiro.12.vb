' Handles installment maintenance for GerFinanceiro. It checks a caller-supplied list of new
' installment values, and it spreads an extension date across Parc_Proc, Prorroga, CaixaObra and
' the receivables and payables tables. AtualizacoesDataProrrogacaoParcela drives the date path: it
' loads one installment and finds the installments that share its type, status and group. For each
' one it records a Prorroga history row through GravarProrrogaProc and, for document type 13,
' updates CaixaObra. It then rewrites DtPagParc_Proc in one UPDATE and updates the financial
' transaction. The UPDATE statements are built with String.Format, and text values are quoted by
' doubling single quotes.
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp.Infra
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Repositorio

Partial Public Class GerFinanceiro


#Region "Métodos Internos"

    ''' <summary>
    ''' Runs its checks in a fixed order and stops at the first failure, returning a single message
    ''' without setting Sucesso. An empty list skips every check and succeeds. Example with
    ''' qtdeNovasParcelas 3 and sequences 1, 2, 2 at 100 each: the count (3) matches, the maximum
    ''' sequence (2) is within range, and the values are positive with two decimals, so it is the
    ''' duplicate check that rejects the list.
    ''' </summary>
    Private Function ValidarValoresParaNovasParcelas(valoresNovasParcelas As List(Of ValoresParcelaPorSequencia), valorParcelasManutencao As Double, totalDescontos As Double, qtdeNovasParcelas As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()

        Try
            ' SE AO MENOS UM VALOR DE PARCELA FOI PASSADO, VALIDA OS DADOS INFORMADOS ANTES DE SALVAR
            If (valoresNovasParcelas.Count > 0) Then
                ' Foi informado valor para parcelas que não existem
                If (valoresNovasParcelas.Count <> qtdeNovasParcelas) Then
                    resultado.AddMensagem(String.Format("Foi informado valor para apenas {0} parcela(s). 
                                            Verifique a lista de valores das parcelas e a quantidade de parcelas a serem geradas!", valoresNovasParcelas.Count))
                    Return resultado
                End If

                ' Foi informado número de sequência maior do que a quantidade de parcelas a serem geradas.
                If (valoresNovasParcelas.Select(Function(list) list).Max(Function(x) x.SequenciaParcela) > qtdeNovasParcelas) Then
                    ' The count check alone does not bound the sequence numbers, so sequences 1,
                    ' 2, 5 with a quantity of 3 get past it and are caught here.
                    resultado.AddMensagem("Foi informado número de sequência maior que a quantidade de parcelas. 
                                            Verifique a lista de valores das parcelas e a quantidade de parcelas a serem geradas!")
                    Return resultado
                End If
                ' ##############################################################################################################

                ' Foi informado valor zerado ou negativo
                If (valoresNovasParcelas.Select(Function(list) list).Where(Function(x) x.ValorParcela <= 0).ToList().Count > 0) Then
                    resultado.AddMensagem("O valor das novas parcelas não podem ser zerados ou negativos. 
                                          Verifique a lista de valores informados para as parcelas!")
                    Return resultado
                End If
                ' ##############################################################################################################

                ' Foram informados mais de duas casas decimais no valor da parcela
                If (valoresNovasParcelas.Select(Function(list) list).Where(Function(x) CDec(x.ValorParcela) <> CDec(FormatNumber(x.ValorParcela, 2))).ToList().Count > 0) Then
                    ' Each value is formatted to two decimals as text and parsed back. A value
                    ' such as 12.345 does not equal its two-decimal form, so it is rejected.
                    resultado.AddMensagem("O valor das novas parcelas não podem conter mais de duas casas decimais. 
                                          Verifique a lista de valores informados para as parcelas!")
                    Return resultado
                End If
                ' ##############################################################################################################

                ' Foram informados números de sequência duplicados
                Dim separador As String = ", "

                ' Groups the entries by sequence and keeps the groups with more than one entry.
                ' Their sequence numbers are joined with ", ", so sequences 1, 2, 2 yield "2" and
                ' a non-empty string means duplicates exist.
                Dim listaGrupo = valoresNovasParcelas.GroupBy(Function(x) x.SequenciaParcela).[Select](Function(y) New With {.Count = y.Count(), .SequenciaParcela = y.First().SequenciaParcela}).ToList()
                Dim teste = listaGrupo.FindAll(Function(w) w.Count > 1)
                Dim sequenciasDuplicadas As String = String.Join(separador, teste.Select(Function(k) k.SequenciaParcela).ToList().ToArray())

                If (Trim(sequenciasDuplicadas) <> "") Then
                    resultado.AddMensagem("Foi informado número de sequência duplicado. Verifique a lista de valores informados para as parcelas!")
                    Return resultado
                End If
                ' ##############################################################################################################

                ' Valor a ser cobrado é maior do que o saldo das parcelas marcadas para manutenção
                Dim valorTotalNovasParcelas As Double = valoresNovasParcelas.Select(Function(list) list).Sum(Function(x) x.ValorParcela)
                ' Both totals are converted to Decimal before comparing. The Double-to-Decimal
                ' conversion keeps at most 15 significant digits, so a sum of 0.1 + 0.2
                ' (0.30000000000000004 as a Double) compares equal to 0.3.
                If (CDec(valorTotalNovasParcelas) <> CDec(valorParcelasManutencao)) Then
                    resultado.AddMensagem(String.Format("A soma dos valores informados para as parcelas <{0}> deve ser igual ao total das parcelas selecionadas para manutenção <{1}>. 
                                          Verifique a lista de valores informados para as parcelas!", FormatNumber(valorTotalNovasParcelas, 2), FormatNumber(valorParcelasManutencao, 2)))
                    Return resultado
                End If
                ' ##############################################################################################################

                ' Verificar, se há algum desconto cadastrado para o cliente, se o valor da primeira parcela descontado o valor total de descontos não pode ser zerado ou negativo.
                Dim primeiraParcela As ValoresParcelaPorSequencia = valoresNovasParcelas.FirstOrDefault(Function(x) x.SequenciaParcela = 1)
                ' Sequence 1 can still be missing here, because sequences below 1 pass the earlier
                ' checks. For example, 0, 2, 3 with a quantity of 3 reaches this point.
                If primeiraParcela Is Nothing Then
                    resultado.AddMensagem("Não foi informado valor para a primeira parcela. Verifique a lista de valores informados para as parcelas!")
                    Return resultado
                End If
                Dim valorPrimeiraParcela As Double = primeiraParcela.ValorParcela
                ' The first installment must be strictly greater than the total discount. A first
                ' value of 100 with 100 in discounts is rejected, while 100.01 passes.
                If (CDec(valorPrimeiraParcela) <= CDec(totalDescontos)) Then
                    resultado.AddMensagem(String.Format("O valor da primeira parcela <{0}> menos o valor de desconto <{1}> não pode ter resultado menor ou igual a zero.
                                           Verifique a lista de valores informados para as parcelas!", FormatNumber(valorPrimeiraParcela, 2), FormatNumber(totalDescontos, 2)))
                    Return resultado
                End If
            End If

            resultado.Sucesso = True
            Return resultado

        Catch
            ' A bare Throw rethrows the original exception with its stack trace, so callers see
            ' database or conversion errors rather than a result object.
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Returns early with a message when the installment is not found or the date is empty.
    ''' Otherwise it writes history and the new date for every matching installment before updating
    ''' the financial transaction.
    ''' </summary>
    Public Function AtualizacoesDataProrrogacaoParcela(empresa As Integer, obra As String, processo As Integer, parcela As Integer, dataProrrogAlterada As DateTime,
                                                       tipoDocProc As Byte, usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()

        Dim validPermissao As New Seguranca.ValidadePermissao()
        Dim permissoes As New GerPermissoes
        Dim obras As New GerObras
        Dim fechamFiscal As New GerFechamFiscal
        Dim gerConfiguracoes As New GerConfiguracoesUAU
        Dim tipoVencimento As New GerTipoVencimento

        Dim parcProc As New Parc_Proc
        Dim parcProc2 As New Parc_Proc
        Dim query As New Text.StringBuilder

        Try

            parcProc.Where.Empresa_proc.Value = empresa
            parcProc.Where.Obra_Proc.Value = obra
            parcProc.Where.Num_Proc.Value = processo
            parcProc.Where.NumParc_Proc.Value = parcela
            ' The four key values are combined with AND, so at most the single targeted
            ' installment is loaded. Its TipoChq_Proc, StatusParc_proc, Grupo_Proc and
            ' DtPagParc_Proc feed the queries below.
            parcProc.Query.Load("AND")

            If (parcProc.RowCount = 0) Then

                resultado.AddMensagem("Parcela não encontrada.")
                Return resultado

            End If

            ' A DateTime compared with Nothing is compared with DateTime.MinValue. This check runs
            ' after the lookup, so a missing installment is reported first. It sets Mensagem
            ' directly instead of calling AddMensagem.
            If dataProrrogAlterada = Nothing Then

                resultado.Mensagem = "Informe uma data de prorrogação válida."
                Return resultado

            End If

            ' Joins Dados_Proc to obtain CodForn_Proc, which the CaixaObra update needs as the
            ' supplier. The base filter is company, cheque type and status, and the branch below
            ' narrows it further.
            query.Append(String.Format("SELECT Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc, Parc_Proc.Obra_proc, Dados_Proc.CodForn_Proc
                          FROM Parc_Proc
                          INNER Join Dados_Proc 
                             On Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc
                             And Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc
                             And Parc_Proc.Num_Proc = Dados_Proc.Num_Proc
                          WHERE Parc_Proc.Empresa_proc = {0}
                             AND Parc_Proc.TipoChq_Proc = '{1}'
                             AND Parc_Proc.StatusParc_proc = {2}", empresa, Replace(parcProc.TipoChq_Proc, "'", "''"), parcProc.StatusParc_proc))

            ' Appending "" turns a null column into an empty string. When the installment has a
            ' group, every installment in that group with the same type and status is included;
            ' otherwise only the installment identified by the parameters is.
            If (Not String.IsNullOrEmpty(parcProc.GetColumn("Grupo_Proc") & "")) Then

                query.Append(String.Format("AND Parc_Proc.Grupo_Proc   = '{0}'", Replace(parcProc.Grupo_Proc, "'", "''")))

            Else

                query.Append(String.Format("AND Parc_Proc.NumParc_Proc = {0}
                              AND Parc_Proc.Obra_Proc = '{1}'
                              AND Parc_Proc.Num_Proc = {2}", parcela, Replace(obra, "'", "''"), processo))

            End If

            parcProc2.loadDefaultView(query.ToString())

            If (parcProc2.RowCount > 0) Then

                While (Not parcProc2.DefaultView.EOF)

                    ' Passes the loaded installment's current DtPagParc_Proc, not the new date.
                    ' The history row therefore records the date in force before the UPDATE below
                    ' replaces it.
                    GravarProrrogaProc(empresa, parcProc2.GetColumn("Obra_proc"), parcProc2.GetColumn("Num_Proc"), parcProc2.GetColumn("NumParc_Proc"), parcProc.DtPagParc_Proc, usuario)

                    '##########################################################
                    'Trecho adicionado para resolver a SBYOS-8447
                    If tipoDocProc = 13 Then

                        ' Reassigns resultado with the CaixaObra outcome. Sucesso is set to True
                        ' at the end regardless.
                        resultado = AtualizaDtPagCaixaDeObra(empresa, parcProc2.GetColumn("Obra_proc"), parcProc2.GetColumn("Num_Proc"), parcProc2.GetColumn("CodForn_proc"), dataProrrogAlterada)

                    End If
                    '##########################################################

                    parcProc2.MoveNext()

                End While

                ' Reuses the same filters as the SELECT, so the rows that received a history entry
                ' are the rows whose date changes. This block only runs when at least one row
                ' matched, but the transaction update after it always runs.
                query.Clear()

                query.Append(String.Format("UPDATE Parc_Proc
                                 SET DtPagParc_Proc = {0}
                               WHERE Empresa_Proc = {1}
                                 AND TipoChq_Proc = '{2}'
                                 AND StatusParc_proc = {3}", FormatarDataBD(dataProrrogAlterada), empresa, Replace(parcProc.TipoChq_Proc, "'", "''"), parcProc.StatusParc_proc))

                If (Not String.IsNullOrEmpty(parcProc.GetColumn("Grupo_Proc") & "")) Then

                    query.Append(String.Format("AND Parc_Proc.Grupo_Proc   = '{0}'", Replace(parcProc.Grupo_Proc, "'", "''")))

                Else

                    query.Append(String.Format(" AND Parc_Proc.NumParc_Proc = {0}
                                   AND Parc_Proc.Obra_Proc = '{1}'
                                   AND Parc_Proc.Num_Proc = {2}", parcela, Replace(obra, "'", "''"), processo))

                End If

                parcProc2.ExecuteSql(query.ToString())

            End If

            ' ##########################################
            ' Atualiza data de vencimento do título no contas a receber, transações financeiras.
            AtualizarDtProrrogacaoTransacaoFinanceira(empresa, obra, processo, dataProrrogAlterada, usuario)
            ' ##########################################

            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends one extension history row. It first loads the installment's existing Prorroga rows
    ''' only to count them, and the new row's number is that count plus one: with two rows already
    ''' present, the new row gets NumProrrog_Pro 3. The date is stored as dd/MM/yyyy text and the
    ''' registration time is taken from the local clock.
    ''' </summary>
    Public Function GravarProrrogaProc(empresa As Integer, obra As String, processo As Integer, parcela As Integer, dataProrrogacao As DateTime,
                                       usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Dim prorrog As New Prorroga

        Try

            prorrog.Where.Empresa_pro.Value = empresa
            prorrog.Where.Obra_Pro.Value = obra
            prorrog.Where.NumParc_Pro.Value = parcela
            prorrog.Where.NumProc_Pro.Value = processo
            prorrog.Query.Load("AND")

            prorrog.Insert(New ProrrogaInfo() With {
                .Empresa_pro = empresa,
                .Obra_Pro = obra,
                .NumParc_Pro = parcela,
                .NumProc_Pro = processo,
                .NumProrrog_Pro = prorrog.RowCount + 1,
                .Data_Pro = dataProrrogacao.ToString("dd/MM/yyyy"),
                .DataCad_Pro = Now(),
                .Usr_Pro = usuario})

            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Follows the same count-plus-one pattern as GravarProrrogaProc, applied to Vencimentos. With
    ''' no earlier rows for the installment, NumVencimento_Vcto becomes 1. The due date is stored as
    ''' dd/MM/yyyy text.
    ''' </summary>
    Public Function InserirVencimentoParcela(empresa As Short, obra As String, processo As Integer, parcela As Integer, dataVencimento As DateTime,
                                       usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Dim vencimento As New Vencimentos

        Try

            vencimento.Where.Processo_Vcto.Value = processo
            vencimento.Where.Parcela_Vcto.Value = parcela
            vencimento.Where.Obra_Vcto.Value = obra
            vencimento.Where.Empresa_Vcto.Value = empresa

            vencimento.Query.Load("AND")

            vencimento.Insert(New VencimentosInfo() With {
                .Empresa_Vcto = empresa,
                .Obra_Vcto = obra,
                .Parcela_Vcto = parcela,
                .Processo_Vcto = processo,
                .NumVencimento_Vcto = vencimento.RowCount + 1,
                .Data_Vcto = dataVencimento.ToString("dd/MM/yyyy"),
                .Quem_Vcto = usuario
                })

            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets the payment date on CaixaObra entries of type 'C' for the given company, work and
    ''' supplier. The join to CaixaProc limits the update to the entries linked to this process.
    ''' When no rows match, the statement changes nothing and the method still succeeds.
    ''' </summary>
    Public Function AtualizaDtPagCaixaDeObra(empresa As Integer,
                                             obra As String,
                                             processo As Integer,
                                             fornecedor As Integer,
                                             dataProrrogacao As DateTime) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Dim caixa As New CaixaObra
        Dim sql As New StringBuilder

        Try

            sql.Append(String.Format(" UPDATE CaixaObra SET DataPgto_cx = {0} 
                            FROM CaixaObra INNER JOIN CaixaProc ON Num_cx = NumCx_CxProc 
                           WHERE Empresa_cx = {1}
                             AND CodObr_cx = '{2}'
                             AND CodPes_cx = {3}
                             AND Tipo_cx = 'C' 
                             AND NumProc_CxProc = {4}", FormatarDataBD(dataProrrogacao), empresa, Replace(obra, "'", "''"), fornecedor, processo))

            caixa.ExecuteSql(sql.ToString())

            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks up the process-to-sale link in VincProcVend. It then updates the ContasReceber due
    ''' date using the sale, work and company read from the loaded link, not the parameters. Without
    ''' a link nothing is updated, but Sucesso is still True.
    ''' </summary>
    Public Function AtualizarDtVencimentoTransacaoFinanceira(empresa As Short, obra As String, processo As Integer, dataVencimento As DateTime) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Dim vinculo As New VincProcVend

        Try

            vinculo.Where.EmpresaProc_Vpv.Value = empresa
            vinculo.Where.ObraProc_Vpv.Value = obra
            vinculo.Where.Proc_Vpv.Value = processo
            vinculo.Query.Load("AND")

            If (vinculo.RowCount > 0) Then

                vinculo.ExecuteSql(String.Format("UPDATE ContasReceber 
                                                SET Data_Prc = {0}
                                              WHERE NumVend_Prc = {1}
                                                AND Obra_Prc = '{2}'
                                                AND Empresa_Prc = {3}", _
                                                FormatarDataBD(dataVencimento), vinculo.Venda_Vpv, Replace(vinculo.ObraVen_Vpv, "'", "''"), vinculo.Empresa_Vpv))

            End If

            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Updates the category only when a ContasPagas row exists for the installment. The WHERE
    ''' values are read back from the loaded row and match the filter used to load it. The category
    ''' text has its single quotes doubled before being embedded.
    ''' </summary>
    Public Function AtualizarCategMovFinancTransacaoFinanceira(empresa As Short, obra As String, processo As Integer, parcela As Integer, categMovFinanc As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao()
        Dim contas As New ContasPagas

        Try

            contas.Where.Empresa_pag.Value = empresa
            contas.Where.ObraProc_Pag.Value = obra
            contas.Where.NumProc_Pag.Value = processo
            contas.Where.NumParc_Pag.Value = parcela

            contas.Query.Load("AND")

            If (contas.RowCount > 0) Then

                contas.ExecuteSql(String.Format("UPDATE ContasPagas 
                                                SET CategMovFin_Pag = '{0}'
                                              WHERE Empresa_pag = {1}
                                                AND ObraProc_Pag = '{2}'
                                                AND NumProc_Pag = {3}
                                                and NumParc_Pag =  {4}", _
                                                Replace(categMovFinanc, "'", "''"), contas.Empresa_pag, Replace(contas.ObraProc_Pag, "'", "''"), contas.NumProc_Pag, contas.NumParc_Pag))

            End If

            resultado.Sucesso = True

            Return resultado

        Catch
            Throw
        End Try

    End Function


End Class
