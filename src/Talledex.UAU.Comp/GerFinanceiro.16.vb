' Maintains the links between a financial movement category code and three catalogs (parcel types,
' general inputs and compositions), and supports the parcel maintenance flow that saves and
' validates regrouped payment parcels. The link updates and clears take a comma-separated
' selection that MontarListaValoresIn re-parses and re-quotes before it is placed in an SQL IN
' clause, while single category codes are embedded with apostrophes doubled. The three Vinculo
' builders return SQL text instead of running it. GravarManutencaoParcela runs its steps in a
' fixed order, and ValidarManutencaoParcela runs four validators and merges their messages into
' one result.
Imports System.Data.Common
Imports System.Text
Imports System.Web
Imports Talledex.UAU.Comp.UAUWebServices
Imports Talledex.UAU.Infra.Helpers.ObjetoDados
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json
Imports UAUADODB
Imports UAUDB = Talledex.UAU.DAL
Imports UAUDados = Talledex.UAU.Comp.UAUWebServices.Dados
Imports UAUDataUtils = Talledex.UAU.Helpers.DataHelper
Imports UAUGeneric = Talledex.UAU.Infra.Helpers.GenericHelper
Imports UAUStringUtils = Talledex.UAU.Helpers.StringHelper

Partial Public Class GerFinanceiro
    Implements IDisposable

#Region "Categoria de Movimentação Financeira - Vinculos parcelas/ requesições de recursos"
    ''' <summary>
    ''' Rebuilds a selection list token by token, so each element is either an apostrophe-quoted
    ''' string or a plain number. For example, " 'A''B' , 12.5" becomes "'A''B',12.5". Null or blank
    ''' input returns an empty string. A single trailing comma is accepted, so "1," yields "1". An
    ''' empty element such as "1,,2" throws ArgumentException.
    ''' </summary>
    Private Shared Function MontarListaValoresIn(lista As String) As String
        Dim valores As New List(Of String)
        ' A null list is handled as an empty string, so the loop exits on its first check.
        Dim texto = If(lista, String.Empty)
        Dim i = 0

        Do
            ' Leading whitespace before each element is skipped, so spaces after commas are
            ' allowed.
            While i < texto.Length AndAlso Char.IsWhiteSpace(texto(i))
                i += 1
            End While
            If i >= texto.Length Then Exit Do

            ' Quoted element: characters are collected up to the closing apostrophe.
            If texto(i) = "'"c Then
                Dim valor As New StringBuilder
                Dim fechado = False
                i += 1
                While i < texto.Length
                    If texto(i) = "'"c Then
                        ' Inside quotes, two apostrophes in a row stand for one literal apostrophe
                        ' and do not close the string.
                        If i + 1 < texto.Length AndAlso texto(i + 1) = "'"c Then
                            valor.Append("'"c)
                            i += 2
                        Else
                            i += 1
                            fechado = True
                            Exit While
                        End If
                    Else
                        valor.Append(texto(i))
                        i += 1
                    End If
                End While
                ' A missing closing quote, as in "'abc", is rejected instead of being emitted as
                ' an open literal.
                If Not fechado Then Throw New ArgumentException("Lista de valores inválida.", NameOf(lista))
                ' The collected text is escaped again and quoted, so every apostrophe in the
                ' output string literal is doubled.
                valores.Add("'" & valor.ToString().Replace("'", "''") & "'")
            Else
                ' Unquoted element: it runs to the next comma, is trimmed, and must parse as a
                ' decimal in invariant culture with only a sign and a decimal point. So "-3.5"
                ' passes, while "1e3", "abc" and "1 2" throw.
                Dim inicio = i
                While i < texto.Length AndAlso texto(i) <> ","c
                    i += 1
                End While
                Dim token = texto.Substring(inicio, i - inicio).Trim()
                Dim numero As Decimal
                If Not Decimal.TryParse(token, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                    Throw New ArgumentException("Lista de valores inválida.", NameOf(lista))
                End If
                ' The trimmed source text is emitted as written, not the parsed number, so "007"
                ' stays "007".
                valores.Add(token)
            End If

            ' After an element only whitespace and then a comma or the end may follow. "'a' 'b'"
            ' therefore throws at the comma check.
            While i < texto.Length AndAlso Char.IsWhiteSpace(texto(i))
                i += 1
            End While
            If i >= texto.Length Then Exit Do
            If texto(i) <> ","c Then Throw New ArgumentException("Lista de valores inválida.", NameOf(lista))
            i += 1
        Loop

        ' Elements are joined with commas and no spaces, ready for the IN (...) of the callers.
        Return String.Join(",", valores)
    End Function

    ''' <summary>
    ''' Returns the parcel types currently linked to the given category code. Apostrophes in the
    ''' code are doubled before it is embedded.
    ''' </summary>
    Public Function ConsultarTipoParcelaCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String) As UAUADODB.Recordset
        Dim rsTipoParcela As New Recordset
        Dim sbSQL = New System.Text.StringBuilder
        Dim parcela = New Parcelas

        Try
            sbSQL.AppendLine($"SELECT Tipo_par, Descricao_par FROM Parcelas WHERE CategMovFin_par = '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            rsTipoParcela = parcela.LoadSqlRecordset(sbSQL.ToString, Nothing, 1)
            Return rsTipoParcela
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Links every parcel type in parcelaSelecionada to the category. An invalid selection throws
    ''' from MontarListaValoresIn before any SQL is executed.
    ''' </summary>
    Public Sub AtualizarTipoParcelaCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String, parcelaSelecionada As String)
        Dim sbSQL = New StringBuilder
        Dim parcela = New Parcelas

        Try
            sbSQL.AppendLine($"UPDATE Parcelas SET CategMovFin_par = '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            sbSQL.AppendLine($" WHERE Tipo_par IN ({MontarListaValoresIn(parcelaSelecionada)})")

            parcela.ExecuteSql(sbSQL.ToString, Nothing, 1, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the category on the listed parcel types by setting it to NULL. The WHERE clause
    ''' filters only by Tipo_par, whatever category each row had.
    ''' </summary>
    Public Sub ExcluirTipoParcelaCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String, parcelaSelecionada As String)
        Dim sbSQL = New StringBuilder
        Dim parcela = New Parcelas

        Try
            sbSQL.AppendLine("UPDATE Parcelas SET CategMovFin_par = NULL ")
            sbSQL.AppendLine($" WHERE Tipo_par IN ({MontarListaValoresIn(parcelaSelecionada)})")

            parcela.ExecuteSql(sbSQL.ToString, Nothing, 1, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the inputs linked to the category together with their category and group
    ''' descriptions. The LEFT JOINs keep inputs that have no category or group, and those columns
    ''' come back null.
    ''' </summary>
    Public Function ConsultarInsumosGeralCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String) As UAUADODB.Recordset
        Dim rsInsumos As New Recordset
        Dim sbSQL = New System.Text.StringBuilder
        Dim insumo = New InsumosGeral

        Try
            sbSQL.AppendLine("SELECT Cod_ins, Descr_ins, Unid_ins, Categ_ins, CategoriasDeInsumo.Desc_cger, ")
            ' The group columns are aliased because CategoriasDeInsumo and GrupoDeInsumos both
            ' expose Codigo_cger and Desc_cger.
            sbSQL.AppendLine(" GrupoDeInsumos.Codigo_cger AS CodigoGrupo, GrupoDeInsumos.Desc_cger AS DescricaoGrupo ")
            sbSQL.AppendLine(" FROM InsumosGeral ")
            sbSQL.AppendLine(" LEFT JOIN CategoriasDeInsumo on Categ_ins = Codigo_cger ")
            sbSQL.AppendLine(" LEFT JOIN GrupoDeInsumos on CodGrupo_ins = GrupoDeInsumos.Codigo_cger ")
            sbSQL.AppendLine($" WHERE CategMovFin_ins = '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")

            rsInsumos = insumo.LoadSqlRecordset(sbSQL.ToString, Nothing, 1)
            Return rsInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Links the listed input codes to the category. The selection is validated and re-quoted by
    ''' MontarListaValoresIn.
    ''' </summary>
    Public Sub AtualizarInsumosGeralCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String, insumoSelecionado As String)
        Dim sbSQL = New StringBuilder
        Dim insumo = New InsumosGeral

        Try
            sbSQL.AppendLine($"UPDATE InsumosGeral SET CategMovFin_ins = '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            sbSQL.AppendLine($" WHERE Cod_ins IN ({MontarListaValoresIn(insumoSelecionado)})")

            insumo.ExecuteSql(sbSQL.ToString, Nothing, 1, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the category of the listed inputs to NULL, matching only on Cod_ins.
    ''' </summary>
    Public Sub ExcluirInsumosGeralCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String, insumoSelecionado As String)
        Dim sbSQL = New StringBuilder
        Dim insumo = New InsumosGeral

        Try
            sbSQL.AppendLine("UPDATE InsumosGeral SET CategMovFin_ins = NULL ")
            sbSQL.AppendLine($" WHERE Cod_ins IN ({MontarListaValoresIn(insumoSelecionado)})")

            insumo.ExecuteSql(sbSQL.ToString, Nothing, 1, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the compositions linked to the category code, with apostrophes in the code doubled.
    ''' </summary>
    Public Function ConsultarComposicoesCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String) As UAUADODB.Recordset
        Dim rsComposicoes As New Recordset
        Dim sbSQL = New System.Text.StringBuilder
        Dim composicao = New Composicoes

        Try
            sbSQL.AppendLine("SELECT Cod_comp, Descr_comp, Unid_comp, Categ_comp ")
            sbSQL.AppendLine(" FROM Composicoes ")
            sbSQL.AppendLine($" WHERE CategMovFin_comp = '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")

            rsComposicoes = composicao.LoadSqlRecordset(sbSQL.ToString, Nothing, 1)
            Return rsComposicoes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Links the listed composition codes to the category after the selection has been validated.
    ''' </summary>
    Public Sub AtualizarComposicoesCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String, composicaoSelecionada As String)
        Dim sbSQL = New StringBuilder
        Dim composicao = New Composicoes

        Try
            sbSQL.AppendLine($"UPDATE Composicoes SET CategMovFin_comp = '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            sbSQL.AppendLine($" WHERE Cod_comp IN ({MontarListaValoresIn(composicaoSelecionada)})")

            composicao.ExecuteSql(sbSQL.ToString, Nothing, 1, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the category on the listed compositions, filtering only by Cod_comp.
    ''' </summary>
    Public Sub ExcluirComposicoesCategoriaMovFinanceira(codigoMovimentacaoFinanceira As String, composicaoSelecionada As String)
        Dim sbSQL = New StringBuilder
        Dim composicao = New Composicoes

        Try
            sbSQL.AppendLine("UPDATE Composicoes SET CategMovFin_comp = NULL ")
            sbSQL.AppendLine($" WHERE Cod_comp IN ({MontarListaValoresIn(composicaoSelecionada)})")

            composicao.ExecuteSql(sbSQL.ToString, Nothing, 1, Nothing)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds, without running it, the SQL that lists active parcel types (AtInat_par = 0) not yet
    ''' linked to this category. The caller executes the returned text.
    ''' </summary>
    Public Function ConsultarTipoParcelasVinculoCategMovFin(codigoMovimentacaoFinanceira As String) As String
        Dim sbSQL = New StringBuilder
        Try
            sbSQL.AppendLine("SELECT * ")
            sbSQL.AppendLine(" FROM Parcelas ")
            sbSQL.AppendLine($" WHERE (CategMovFin_par <> '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            ' Needed because under SQL three-valued logic "<> code" is not true for NULL, so
            ' unlinked rows would otherwise be left out.
            sbSQL.AppendLine(" OR CategMovFin_par IS NULL )")
            sbSQL.AppendLine(" AND AtInat_par = 0 ")

            Return sbSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the SQL for active inputs not linked to this category, including unlinked ones. It
    ''' returns their current category description and group so the user can see any link that would
    ''' be replaced.
    ''' </summary>
    Public Function ConsultarInsumosGeralVinculoCategMovFin(codigoMovimentacaoFinanceira As String) As String
        Dim sbSQL = New StringBuilder
        Try
            sbSQL.AppendLine("SELECT Cod_ins,Descr_ins,Unid_ins,CategMovFin_ins,Desc_cmf,Codigo_cger,Desc_cger ")
            sbSQL.AppendLine(" FROM InsumosGeral ")
            sbSQL.AppendLine(" LEFT JOIN CategoriasDeMovFin ")
            sbSQL.AppendLine(" ON  CategMovFin_ins = Codigo_cmf ")
            sbSQL.AppendLine(" LEFT JOIN GrupoDeInsumos ")
            sbSQL.AppendLine("  ON  Codigo_cger = InsumosGeral.CodGrupo_Ins ")
            sbSQL.AppendLine($" WHERE (CategMovFin_ins <> '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            sbSQL.AppendLine(" OR CategMovFin_ins IS NULL) ")
            sbSQL.AppendLine(" AND AtInat_ins = 0 ")

            Return sbSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the SQL for active compositions linked to another category or to none, along with the
    ''' current category description.
    ''' </summary>
    Public Function ConsultarComposicoesVinculoCategMovFin(codigoMovimentacaoFinanceira As String) As String
        Dim sbSQL = New StringBuilder
        Try
            sbSQL.AppendLine("SELECT Cod_comp,Descr_comp,Unid_comp,CategMovFin_comp,Desc_cmf ")
            sbSQL.AppendLine(" FROM Composicoes ")
            sbSQL.AppendLine(" LEFT JOIN CategoriasDeMovFin ")
            sbSQL.AppendLine(" ON  CategMovFin_comp = Codigo_cmf ")
            sbSQL.AppendLine($" WHERE (CategMovFin_comp <> '{Replace(codigoMovimentacaoFinanceira, "'", "''")}'")
            sbSQL.AppendLine(" OR CategMovFin_comp IS NULL) ")
            sbSQL.AppendLine(" AND AtInat_comp = 0 ")

            Return sbSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region


#Region "IDisposable Support"

    ' Esse código adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        ' Finalization is suppressed because Dispose(True) has already run the cleanup path.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Only sets disposedValue, and no resource is released. Calling it more than once has no
    ''' further effect.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

#End Region

#Region "Manutenção de parcela"

    ''' <summary>
    ''' Saves a parcel maintenance in this order: cheque-emission links are removed for each
    ''' original parcel, the simulated parcels are written, the old origin links are deleted, and
    ''' comments are recorded. A null Contrato_Proc or CodMed_Proc is passed as 0. Success is set
    ''' first, so any failure reaches the caller as an exception rather than as Sucesso = False.
    ''' </summary>
    Public Function GravarManutencaoParcela(dadosParcelaSimulada As ProcessoPagamento, listaParcelas As List(Of Repositorio.Parc_ProcInfo), usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dados = New Dados_ProcInfo()
        Dim obj = New GerProcessoPagamento()
        Try
            resultado.Sucesso = True
            ' verifica se existe vinculo com cheque emissao, se existir remove
            For Each itemParcela In listaParcelas
                ' The links are removed before the new parcels are written, while the original
                ' company, process and parcel numbers still identify them.
                RemoverVinculoChequeEmissao(itemParcela.Empresa_proc, itemParcela.Num_Proc, itemParcela.NumParc_Proc)
            Next

            ' grava (insert) as parcelas
            GravarDadosParcelas(dadosParcelaSimulada, listaParcelas, usuario)

            ' exclui as parcelas com vínculo antigar nas tabelas de origem
            ExcluirVinculoParcelaAntiga(listaParcelas, If(dadosParcelaSimulada.Dados_proc.IsColumnNull("Contrato_Proc"), 0, dadosParcelaSimulada.Dados_proc.Contrato_Proc), If(dadosParcelaSimulada.Dados_proc.IsColumnNull("CodMed_Proc"), 0, dadosParcelaSimulada.Dados_proc.CodMed_Proc))

            ' Comments are written last, from both the original list and the simulated parcel
            ' list.
            GravarComentarioManutencaoParcela(listaParcelas, dadosParcelaSimulada.ListaParcProc, usuario)

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns early only when there are no simulated parcels. Otherwise all four validators run
    ''' even after one fails, and their messages are concatenated in order without a separator. A
    ''' null list would throw on the Count check.
    ''' </summary>
    Public Function ValidarManutencaoParcela(listaParcelasSimuladas As List(Of Repositorio.Parc_ProcInfo), listaParcelas As List(Of Repositorio.Parc_ProcInfo)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try

            Dim mensagemValidacoes = String.Empty

            resultado.Sucesso = True

            If (listaParcelasSimuladas.Count = 0) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Não possui parcelas para realizar manutenção."
                Return resultado
            End If

            ' ### Verificando se a obra do relatório administrativo está preenchida ###
            resultado = ValidarRelAdmObra(listaParcelas)
            ' resultado is replaced by each validator call, so failures are kept only through
            ' mensagemValidacoes.
            If Not resultado.Sucesso Then
                mensagemValidacoes = resultado.Mensagem
            End If

            ' ################################################
            ' ### Validando o desembolso por mês da empresa ###
            ' ################################################
            resultado = ValidarDesembolsoMes(listaParcelas, listaParcelasSimuladas)
            If Not resultado.Sucesso Then
                mensagemValidacoes = mensagemValidacoes & resultado.Mensagem
            End If

            ' #############################################################
            ' ### Validando processo que possuem vinculo com atendimento ###
            ' #############################################################
            resultado = ValidarProcVinculoAtendimento(listaParcelas)
            If Not resultado.Sucesso Then
                mensagemValidacoes = mensagemValidacoes & resultado.Mensagem
            End If

            ' ##############################################
            ' ### Validando aprovação de parcela 300 dias###
            ' ##############################################
            resultado = ValidarAprovacaoDVParcela(listaParcelas)
            If Not resultado.Sucesso Then
                mensagemValidacoes = mensagemValidacoes & resultado.Mensagem
            End If

            ' If any validator produced a message, the final result fails and carries only the
            ' merged text. If none did, the result is whatever ValidarAprovacaoDVParcela returned.
            If (Not String.IsNullOrEmpty(mensagemValidacoes.ToString())) Then
                resultado.Sucesso = False
                resultado.LimparMensagem()
                resultado.AddMensagem(mensagemValidacoes)
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks each month's disbursement limit for the works. listaParcelas is first collapsed into
    ''' one entry per year and month holding the net value (value plus addition minus discount).
    ''' Then each maintenance parcel triggers a check for its month. The first failing check is
    ''' returned.
    ''' </summary>
    Public Function ValidarDesembolsoMes(listaParcelas As List(Of Repositorio.Parc_ProcInfo), listaParcelasManutencao As List(Of Repositorio.Parc_ProcInfo)) As ResultadoExecucao
        Dim gerDesembolso = New GerDesembolso
        Dim resultado As New ResultadoExecucao
        ' Holds the net total of the original parcels for the month being checked, and is passed
        ' along with the new total.
        Dim valorParcelaAGravar As Double

        Try
            resultado.Sucesso = True

            ' Agrupando a lista de parcelas vinculadas por Mês (Agrupando parcelas do mesmo mês)
            listaParcelas = listaParcelas.GroupBy(Function(item) New With {Key .ano = item.DtPagParc_Proc.Year, Key .mes = item.DtPagParc_Proc.Month},
                                              Function(item) item,
                                              Function(a, b) New _
                                        With {Key .ano = a.ano,
                                              Key .mes = a.mes,
                                             .Group = b}) _
                                        .Select(Function(a) New Repositorio.Parc_ProcInfo With _
                                        {
                                         .DtPagParc_Proc = New Date(a.ano, a.mes, 1),
                                         .ValorParc_Proc = a.Group.Sum(Function(x) x.ValorParc_Proc + x.AcrescParc_Proc - x.DescParc_Proc)
                                        }).ToList()

            ' #######################################################################################################################################################################
            ' ### Como será gerado um processo por mês, na primeira entrada de cada mês ira somar o total com base em todas as parcelas do processo gerado. na segunda entrada ###
            ' ### de cada mês, será desconsiderado o total acumulado por mês e verificado como início da soma. Qtde de entradas por mês tem como base Qtd de (Processo gerado)   ###
            ' #######################################################################################################################################################################
            ' #################################################
            ' ### Agrupando o valor total por mês da parcela ###
            ' #################################################
            For Each item In listaParcelasManutencao
                ' The month total is recomputed for each parcel, so a month with several
                ' maintenance parcels is checked once per parcel with the same figures. For
                ' example, net values of 100 and 50 in one month give 150 on both passes.
                Dim totalParcela As Double = 0
                Dim mesAno As String

                For Each linha In listaParcelasManutencao
                    ' Months are matched by their "MM/yyyy" text, so the day is ignored and the
                    ' year still separates equal months.
                    If linha.DtPagParc_Proc.ToString("MM/yyyy") = item.DtPagParc_Proc.ToString("MM/yyyy") Then
                        totalParcela += linha.ValorParc_Proc + linha.AcrescParc_Proc - linha.DescParc_Proc
                    End If
                Next

                ' Months whose net total is zero or negative are not checked.
                If totalParcela > 0 Then
                    ' The month is passed as text for its first day, in "01/MM/yyyy" form.
                    mesAno = "01/" + item.DtPagParc_Proc.ToString("MM/yyyy")
                    ' After the grouping, at most one entry matches the month, and that entry's
                    ' ValorParc_Proc is already net. A month absent from the original parcels sums
                    ' to 0.
                    valorParcelaAGravar = MetodosGerais.Dbl(listaParcelas.Where(Function(x) x.DtPagParc_Proc.ToString("MM/yyyy") = item.DtPagParc_Proc.ToString("MM/yyyy")).Sum(Function(x) x.ValorParc_Proc))
                    resultado = gerDesembolso.VerificarDesembolsoObra(item.Empresa_proc, item.Obra_Proc, mesAno, totalParcela, valorParcelaAGravar)
                    If Not resultado.Sucesso Then
                        ' Assigning the function name and then exiting returns the failing result
                        ' from VerificarDesembolsoObra unchanged.
                        ValidarDesembolsoMes = resultado
                        Exit Function
                    End If
                End If
            Next
            ValidarDesembolsoMes = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Allows parcels to be grouped only when they share the same service links. The first parcel's
    ''' linked services become the reference, and each later parcel must return the same number of
    ''' rows. When it has any, its NumAtd_app must appear in the reference. For example, if the
    ''' first parcel has two links and the second has one, grouping fails. An empty list succeeds.
    ''' </summary>
    Public Function ValidarProcVinculoAtendimento(listaParcelas As List(Of Repositorio.Parc_ProcInfo)) As ResultadoExecucao
        Dim gerAtendimento = New GerAtendimento
        Dim parcela = New AtendimentoParcProc
        Dim listaAtendimentosPaiIdenticos = New List(Of AtendimentoParcProcInfo)
        Dim listaAtendimentosPaiOrigem = New List(Of AtendimentoParcProcInfo)
        Dim resultado As New ResultadoExecucao
        Dim qtdeAtendimentosPaiRegistroPrimeiraLista = 0
        Dim indexDaLista = 0

        Try
            resultado.Sucesso = True

            For Each linha As Parc_ProcInfo In listaParcelas
                parcela = gerAtendimento.ConsultarAtendimentoPorParcela(linha.Empresa_proc, linha.Obra_Proc, linha.Num_Proc, linha.NumParc_Proc)

                If indexDaLista = 0 Then
                    ' The reference list and its row count are taken from the first parcel only
                    ' and are not changed by later parcels.
                    listaAtendimentosPaiIdenticos = parcela.GetToList(Of AtendimentoParcProcInfo)
                    qtdeAtendimentosPaiRegistroPrimeiraLista = listaAtendimentosPaiIdenticos.Count

                    For Each item In listaAtendimentosPaiIdenticos
                        listaAtendimentosPaiOrigem.Add(item)
                    Next
                Else
                    ' #####################################################################################################
                    ' ### Caso o registro não contenha dados e o mesmo não tenha atendimento para segunda linha ou mais ###
                    ' #####################################################################################################
                    If qtdeAtendimentosPaiRegistroPrimeiraLista <> parcela.RowCount Then
                        ' A count mismatch covers a later parcel with links when the first had
                        ' none, and the reverse case as well.
                        resultado.Sucesso = False
                        ' The service number is shown only when the mismatching parcel has rows to
                        ' read it from.
                        If parcela.RowCount > 0 Then
                            resultado.AddMensagem($"Não é possível agrupar os processos, pois uma das parcelas possui vínculo com atendimento {parcela.GetColumn("NumAtd_app")}.")
                        Else
                            resultado.AddMensagem("Não é possível agrupar os processos, pois uma das parcelas possui vínculo com atendimento.")
                        End If

                        Return resultado
                    End If

                    ' ################################################################################################################################################
                    ' ### Caso existe atendimento vinculado no primeiro e segundo processo, verifica se possui vinculo com atendimento em outro registro validação ###
                    ' ################################################################################################################################################
                    If parcela.RowCount > 0 Then
                        ' Only the value that parcela exposes as NumAtd_app is looked up in the
                        ' reference list. Finding no match fails the grouping.
                        If listaAtendimentosPaiOrigem.FindAll(Function(x) x.NumAtd_app = parcela.NumAtd_app).ToList.Count = 0 Then
                            resultado.Sucesso = False
                            resultado.AddMensagem($"Não é possível agrupar os processos, pois uma das parcelas possui vínculo com atendimento {parcela.GetColumn("NumAtd_app")}.")

                            Return resultado
                        End If
                    End If
                End If

                ' Advances the counter so that only the first parcel takes the reference branch.
                indexDaLista += 1
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
