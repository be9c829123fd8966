Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports UAUADODB
Imports Talledex.UAU.Obras.Eventos

Partial Public Class GerProjecao

    'evento que sera acionado a cada passo que a execucao da acao principal sera executada

    ''' <summary>
    ''' Abate o valor da medição por insumo/mês atualizando as projeções dos Pagamentos SIs após validação dos valores a abater.
    ''' </summary>
    ''' <param name="empresa">Empresa da medição a ser abatida.</param>
    ''' <param name="obra">Obra da medição a ser abatida.</param>
    ''' <param name="contrato">Contrato da medição a ser abatida.</param>
    ''' <param name="valorAbater">Valor a ser abatido.</param>
    ''' <returns>Retorna o resultado da Execução.</returns>
    ''' <remarks>
    ''' <example>
    '''     Dim ge As New GerProjecao
    '''     Dim resultado As ResultadoExecucao = ge.AbaterValorMedicoesPagamentos(1, "obra", 7, 2000)
    ''' </example>
    ''' </remarks>
    Public Function AbaterValorMedicoesPagamentos(empresa As Integer, obra As String, contrato As Integer, valorAbater As Double) As ResultadoExecucao

        Dim vlrContMed As Double
        Dim medicoesPagtos As New MedicoesPagamentos
        Dim medicoesPagtosInfo As New MedicoesPagamentosInfo
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False
        Try
            medicoesPagtos = ConsultarMedicoesPagamentosPorContratoDesc(empresa, contrato)
            ' The zero check runs after the query, so a zero reduction still costs one read and
            ' returns success without touching any row.
            If valorAbater = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If
            ' This spends the amount across the contract's measurements in the order the query
            ' returns them. Each row is reduced as far as needed and saved before the next one.
            ' Example: rows of 500 and 800 with 1000 to reduce become 0 and 300.
            While Not medicoesPagtos.DefaultView.EOF
                vlrContMed = CDbl(medicoesPagtos.DefaultView.Fields!ValorMedido_medpag.Value)
                If vlrContMed > 0 Then
                    If vlrContMed < valorAbater Then
                        valorAbater = valorAbater - vlrContMed
                        vlrContMed = 0
                    Else
                        vlrContMed = vlrContMed - valorAbater
                        valorAbater = 0
                    End If
                    medicoesPagtosInfo = medicoesPagtos.GetInfoData
                    medicoesPagtosInfo.ValorMedido_medpag = vlrContMed
                    Me.AlterarMedicoesPagamentos(medicoesPagtosInfo)
                End If

                If valorAbater = 0 Then Exit While

                ' The recordset is reloaded after each save and rows already at zero are skipped,
                ' so the next pass starts at the first row still holding a value. When every row
                ' is zero, the loop ends with any remainder of valorAbater unapplied, and the
                ' result still reports success.
                medicoesPagtos = Me.ConsultarMedicoesPagamentosPorContratoDesc(empresa, contrato)
                While Not medicoesPagtos.DefaultView.EOF
                    If medicoesPagtos.DefaultView.Fields!ValorMedido_medpag.Value = 0 Then
                        medicoesPagtos.DefaultView.MoveNext()
                    Else
                        Exit While
                    End If
                End While
            End While

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Simula a projeção de pagamentos de uma requisição de compra
    ''' </summary>
    ''' <param name="numeroPagamentos">Número de pagamentos da requisição de compra</param>
    ''' <param name="frequenciaPagamentos">Frequência do pagamento</param>
    ''' <param name="dataPagamentoParc">Data de pagamento da primeira parcela</param>
    ''' <param name="empresa">Empresa da obra</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="valorRequisicao">Valor a pagar da requisição de compra</param>
    ''' <returns>Lista de objetos, contendo a simulação de pagamentos</returns>
    ''' <remarks></remarks>
    Public Function SimularProjecaoRequisicao(ByVal numeroPagamentos As Integer, ByVal frequenciaPagamentos As String, ByVal dataPagamentoParc As String, empresa As Integer, obra As String,
                                              ByVal valorRequisicao As Double,
                                              ByRef mensagemValidacao As String, Optional numReq As Integer = -1) As ProjecaoRequisicao()
        Dim gerTipoVenc As New GerTipoVencimento
        Dim infoTipoVenc As TipoVencInfo
        Dim projecao As New ProjecaoRequisicao
        Dim projecaoRequisicaoLista() As ProjecaoRequisicao
        Dim dataProxPagamento As Date
        Dim valorPagtoParc As Double
        Dim contPagto As Integer
        Dim geEmpresas As New GerEmpresas
        Dim geObras As New GerObras

        Dim totalPagamento As Double

        Try
            infoTipoVenc = CType(gerTipoVenc.ConsultarTipoVencimentoPorChave(frequenciaPagamentos), TipoVenc).GetInfoData()
            ' ReDim sets the upper bound, so the array has numeroPagamentos + 1 slots. Only
            ' indexes 0 to numeroPagamentos - 1 are filled, and the last slot stays Nothing.
            ReDim projecaoRequisicaoLista(numeroPagamentos)

            contPagto = 0
            ' The string from Format is converted back to Double. Every instalment but the last is
            ' therefore the quotient rounded to two decimals, and the last one takes the
            ' remainder. Example: 100.00 in 3 instalments gives 33.33, 33.33 and 33.34.
            valorPagtoParc = Format((valorRequisicao / numeroPagamentos), "###,###,###,###,##0.00")

            For i As Integer = 1 To numeroPagamentos
                If i = 1 Then
                    dataProxPagamento = dataPagamentoParc
                Else
                    dataProxPagamento = gerTipoVenc.ProximaData(dataProxPagamento, infoTipoVenc, i = 1, 1, empresa)
                End If

                projecao = New ProjecaoRequisicao()
                projecao.numeroparcela = i
                projecao.datapagamento = dataProxPagamento
                If i = numeroPagamentos Then
                    ' Rounding can push the last instalment to zero or below. Example: 0.04 in 6
                    ' instalments gives 0.01 five times and a last one of 0.04 - 0.05 = -0.01,
                    ' which is reported below as negative.
                    projecao.valor = Format(valorRequisicao - (valorPagtoParc * (numeroPagamentos - 1)), "###,###,###,###,##0.00")
                    projecao.percentual = (projecao.valor / valorRequisicao) * 100
                Else
                    projecao.percentual = (valorPagtoParc / valorRequisicao) * 100
                    projecao.valor = valorPagtoParc
                End If
                ' Summing as Decimal keeps two-decimal amounts exact, so binary rounding of Double
                ' does not throw off the total check.
                totalPagamento = CDec(totalPagamento) + CDec(projecao.valor)

                If CDbl(projecao.valor) <= 0 Then
                    Dim situacao As String = If(projecao.valor < 0, "negativo.", "zerado.")
                    mensagemValidacao = "Motivo    : Na simulação da projeção ocorreu de ficar parcela com valor " & situacao & vbNewLine &
                                        "Favor verificar o valor da requisição e o número de parcelas parametrizado para a projeção da requisição."
                End If
                ' This runs only on the last instalment, once the total is complete. It replaces
                ' any zero or negative message set earlier.
                If i = numeroPagamentos And totalPagamento > valorRequisicao Then
                    mensagemValidacao = "Motivo    : Na simulação da projeção ocorreu do total das parcelas ficar maior que o total da requisição." & vbNewLine &
                                        "Favor verificar o valor da requisição e o número de parcelas parametrizado para a projeção da requisição."
                End If

                projecaoRequisicaoLista(contPagto) = projecao
                contPagto += 1
            Next i

            ' mensagemValidacao is only ever set, never cleared, so the caller must pass it empty;
            ' anything already in it gets the header prepended. The simulated list is returned
            ' even when a message is produced.
            If Trim(mensagemValidacao) <> "" Then

                Dim cabecalho As String

                cabecalho = "Não foi possível realizar a simulação da projeção para a requisição de compra." & vbNewLine &
                            "Empresa   : " & empresa & " - " & CType(geEmpresas.ConsultarEmpresaChave(CShort(empresa)), Empresas).Desc_emp & vbNewLine &
                            "Obra      : " & obra & " - " & CType(geObras.ConsultarObraChave(CShort(empresa), obra), Repositorio.Obras).Descr_obr & vbNewLine

                ' numReq defaults to -1, so the requisition line appears only when a real number
                ' is passed.
                If numReq > 0 Then
                    cabecalho = cabecalho & "Requisição: " & numReq & vbNewLine
                End If

                mensagemValidacao = cabecalho & mensagemValidacao

            End If

            Return projecaoRequisicaoLista

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os Pagamentos de acordo com a requisição de compra
    ''' </summary>
    ''' <param name="codEmpresa">Empresa da obra</param>
    ''' <param name="codObra">Obra</param>
    ''' <param name="numPedReq">Número da requisição de compra</param>
    ''' <returns>Lista de objetos com os pagamentos da requisição</returns>
    ''' <remarks></remarks>
    Public Function ConsultarPagamentosSIRequisicao(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numPedReq As Integer) As PagamentosSI
        Dim pagamentosSIss As New PagamentosSI
        Try
            With pagamentosSIss
                .Where.Empresa_psi.Value = codEmpresa
                .Where.Empresa_psi.UseParameter = False
                ' With UseParameter off, the values go into the SQL as literals. The obra text is
                ' therefore quoted here with its apostrophes doubled, while the numeric values
                ' need no quoting.
                .Where.Obra_psi.Value = "'" & Replace(codObra, "'", "''") & "'"
                .Where.Obra_psi.UseParameter = False
                .Where.NumPedReq_psi.Value = numPedReq
                .Where.NumPedReq_psi.UseParameter = False
                .Query.Load()
            End With
            Return pagamentosSIss
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui pagamentos SI através da empresa e do numero do contrato, executando uma sql direta
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="codCont">Número do contrato</param>
    ''' <returns>Objeto com o resultado da execução</returns>
    ''' <remarks></remarks>
    Public Function ExcluirPagamentosSI(ByVal empresa As Short, ByVal codCont As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim pagamentosSIs As New PagamentosSI
        Dim sql As New StringBuilder

        resultado.Sucesso = False

        Try
            With sql
                .AppendLine("DELETE FROM PagamentosSI  ")
                ' This removes every row of the contract in the company, across all obras. Only
                ' numeric values are concatenated into the statement.
                .AppendLine("WHERE Empresa_psi =  " & empresa & " ")
                .AppendLine("AND   CodCont_psi =  " & codCont & " ")
            End With

            pagamentosSIs.ExecuteSql(sql.ToString)

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui os pagamentos SI usando uma tabela temporária sem envolver parametros, performando mais 
    ''' </summary>
    ''' <param name="empresa">Empresa da obra</param>
    ''' <param name="obra">Obra</param>
    ''' <param name="insumosEMeses">Lista com os pares Insumo PLMes dos pagamentos SI a ser excluídos</param>
    ''' <param name="apenasDeContrato">Define se deve excluir apenas pagamento SI que tenha um contrato relacionado (Padrão = Falso)</param>
    ''' <returns>Objeto com o resultado da execução.</returns>
    ''' <remarks></remarks>
    Public Function ExcluirPagamentosSI(ByVal empresa As Integer, ByVal obra As String, ByVal insumosEMeses As List(Of String), Optional ByVal apenasDeContrato As Boolean = False) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim pagamentosSIs As New PagamentosSI
        Dim sql As New StringBuilder

        resultado.Sucesso = False

        Try

            With sql

                .AppendLine("DELETE PagamentosSI FROM PagamentosSI  ")
                ' fn_ListForTable splits on commas, so no item of insumosEMeses may itself contain
                ' a comma. A row is deleted only when both its insumo (Campo1) and its month
                ' (Campo2) match an item.
                .AppendLine($"INNER JOIN dbo.fn_ListForTable('{Replace(String.Join(",", insumosEMeses.ToArray()), "'", "''")}', ',') AS flft ON flft.Campo1 = Ins_psi AND flft.Campo2 = PLMes_psi")
                .AppendLine("WHERE Empresa_psi =  " & empresa & " ")
                .AppendLine("And Obra_psi    = '" & Replace(obra, "'", "''") & "' ")

                If apenasDeContrato Then
                    ' COALESCE makes a null contract count as 0, so with apenasDeContrato only
                    ' rows tied to a contract are removed. Rows without a contract are kept.
                    .AppendLine("AND COALESCE(CodCont_psi,0) <> 0")
                End If

            End With

            pagamentosSIs.ExecuteSql(sql.ToString)

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Exclui pagamentos SI através da empresa, da obra e do número da requisição de compra
    ''' </summary>
    ''' <param name="codEmpresa">Empresa</param>
    ''' <param name="codObra">Obra</param>
    ''' <param name="numPedReq">Número da requisição de compra</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirPagamentosSIRequisicao(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numPedReq As Integer) As ResultadoExecucao
        Dim pagamentosSIss As New PagamentosSI
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False

        Try

            With pagamentosSIss
                .Where.Empresa_psi.Value = codEmpresa
                .Where.Obra_psi.Value = codObra
                .Where.NumPedReq_psi.Value = numPedReq
                .Query.DeleteFromQuery()
            End With

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exclui pagamentos SI através da empresa, da obra e do insumo e PL MES
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirPagamentosSiPlanejado(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal insumoPL As String, PlMes As String) As ResultadoExecucao
        Dim pagamentosSIs As New PagamentosSI
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = False

        Try

            With pagamentosSIs
                .Where.Empresa_psi.Value = codEmpresa
                .Where.Obra_psi.Value = codObra
                .Where.Ins_psi.Value = insumoPL
                .Where.PlMes_psi.Value = PlMes
                ' The delete is limited to rows with neither a contract nor a requisition, with
                ' null counting as 0. Projections from contracts and requisitions for the same
                ' insumo and month are kept.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(CodCont_psi,0)", System.Data.SqlDbType.VarChar, WhereParameter.Operand.IGUAL, 0)
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "ISNULL(NumPedReq_psi,0)", System.Data.SqlDbType.VarChar, WhereParameter.Operand.IGUAL, 0)
                .Query.DeleteFromQuery()
            End With

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Consulta o total do acréscimo que é registrado nos pagamentos SI dos contratos, para tratar os acréscimos gerado pelos contratos
    ''' </summary>
    ''' <param name="empresa">Empresa do contrato</param>
    ''' <param name="contrato">Número do contrato</param>
    ''' <returns>Valor total do acréscimo registrado nos pagamentos SI</returns>
    ''' <remarks></remarks>
    Public Function ConsultarTotalAcrescimoPagamentosSIContrato(ByVal empresa As Integer, ByVal contrato As Integer) As Double
        Dim _PagamentosSIs As New PagamentosSI

        Try
            With _PagamentosSIs
                ' COALESCE yields 0 when the contract has no rows, and the aggregate always
                ' returns one row. The EOF branch is only a fallback.
                .Query.AddResultColumn("COALESCE(SUM(Acresc_psi),0)", "TotalAc")

                .Where.Empresa_psi.Value = empresa
                .Where.Empresa_psi.Operator = WhereParameter.Operand.Igual
                .Where.CodCont_psi.Value = contrato
                .Where.CodCont_psi.Operator = WhereParameter.Operand.Igual

                .Query.Load()
                If Not _PagamentosSIs.UAURecordset.EOF Then
                    ConsultarTotalAcrescimoPagamentosSIContrato = _PagamentosSIs.UAURecordset.Fields("TotalAc").Value()
                Else
                    ConsultarTotalAcrescimoPagamentosSIContrato = 0
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Consulta os meses da Medição PL por Insumo
    ''' </summary>
    ''' <param name="empresa">Empresa da Obra</param>
    ''' <param name="obra">Código da Obra</param>
    ''' <param name="insumosEMeses"></param>
    ''' <returns>Medição PL agrupada por insumo e mês</returns>
    ''' <remarks></remarks>
    Public Function ConsultarMedicaoPLPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal insumosEMeses As List(Of String)) As MedicaoPL
        Dim medicoes As New MedicaoPL
        Dim sql As String

        Try
            sql = $"SELECT Ins_medpl, Mes_medpl
                    FROM   MedicaoPL
                    INNER JOIN dbo.fn_ListForTable('{Replace(String.Join(",", insumosEMeses.ToArray()), "'", "''")}', ',') AS flft
                    ON flft.Campo1 = MedicaoPl.Ins_medpl "
            sql += $" WHERE  [MedicaoPL].[Empresa_medpl] = {empresa}
                    AND [MedicaoPL].[Obra_medpl] = '{Replace(obra, "'", "''")}'
                    GROUP BY Ins_medpl, Mes_medpl"

            medicoes.loadDefaultView(sql)

            Return medicoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Responsável por gravar as medições no Pagamento SI 
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da Obra</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GravarPagamentosSIMedicao(empresa As Integer, obra As String, insumosEMeses As List(Of String),
                                              Optional acrescimoscont As ListaAcrescimos = Nothing) As List(Of PagamentosSIInfo)

        Dim pagamentoSI As New PagamentosSI
        Dim listPagamentosSIs As New List(Of PagamentosSIInfo)
        Dim listPagamentosSIInfo As List(Of PagamentosSIInfo)
        Dim medicoes As List(Of MedicaoPLInfo)
        Dim acrescimoCont As AcrescimoContratos
        Dim acrescimoContVlr As Double
        Dim dsPagamentosSIs As New DataSet
        Dim dtPagamentosSIs As New DataTable
        Dim converter As New DataSetConverter
        Dim registroAtual As Integer
        Dim percentual As Integer = 1

        Try
            'A lista de insumos já deve ser processada apenas uma vez no método principal. NÃO usar essa variável como referência no método de calcular pagamentos SI.
            _listaInsumosMedicao = AdicionarListaMedicaoPLPorInsumoEMes(empresa, obra, insumosEMeses)

            'Exclui todos os pagamentos SIs da Obra com códigos de contratos já constantes na MedicaoPL com origem em medição.
            ExcluirPagamentosSI(empresa, obra, _listaInsumosMedicao, True)

            medicoes = ConsultarCustosMedicaoPorPL(empresa, obra, _listaInsumosMedicao).GetToList(Of MedicaoPLInfo)()

            ' The delete above has already run, so when no measurements come back the old
            ' projections stay removed and an empty list is returned.
            If medicoes.Count = 0 Then Return listPagamentosSIs

            dtPagamentosSIs = CriarDataTablePagamentosSI()

            Dim recordCount As Integer = medicoes.Count
            ' CInt rounds to the nearest integer. With fewer than 5 measurements the factor is 0,
            ' registroAtual never matches it, and no progress event fires. Otherwise an event
            ' fires every _FatorEvento records. Example: 40 measurements give events at 4, 8, ...,
            ' 40.
            Dim _FatorEvento = CInt(recordCount / 10)
            For Each objMedicaoPL As MedicaoPLInfo In medicoes
                registroAtual += 1
                If registroAtual = (percentual * _FatorEvento) Then
                    _EventosAcoesValue.onExecutarAcao("Calculando projeções de pagamentos das medições...", registroAtual, recordCount)
                    percentual += 1
                End If
                acrescimoContVlr = 0
                If Not IsNothing(acrescimoscont) Then
                    ' Without acrescimoscont, or when the contract has no entry in it, the
                    ' increase passed on is 0.
                    acrescimoCont = acrescimoscont.Consultar(empresa, objMedicaoPL.CodCont_medpl)

                    If Not IsNothing(acrescimoCont) Then acrescimoContVlr = CDbl(acrescimoCont.valor)

                End If

                listPagamentosSIInfo = CalcularPagamentosSIMedicao(empresa, objMedicaoPL.CodCont_medpl, objMedicaoPL.NumMed_medpl, obra,
                                                                   objMedicaoPL.Ins_medpl, objMedicaoPL.Mes_medpl, objMedicaoPL.Valor_medpl, acrescimoContVlr)

                listPagamentosSIs.AddRange(listPagamentosSIInfo)

                If listPagamentosSIInfo.Count <> 0 Then
                    dsPagamentosSIs = converter.ListToDataSet(listPagamentosSIInfo)
                    IncorporarDataTable(dsPagamentosSIs.Tables(0), dtPagamentosSIs)
                End If
            Next

            'Manda inserir no banco de dados
            If listPagamentosSIs.Count = 0 Then Return listPagamentosSIs

            ' _EventosAcoesValue is used without a check whenever there is something to save, so
            ' it must be assigned before this method is called.
            _EventosAcoesValue.onExecutarAcao("Atualizando a sequência de pagamentos...")

            ' The tuple key groups by all four fields, giving one group per company, obra, insumo
            ' and month.
            Dim lstAgrupada = listPagamentosSIs.GroupBy(Function(x) (x.Empresa_psi, x.Obra_psi, x.Ins_psi, x.PlMes_psi))

            Dim _GerSI As New GerSi
            Dim dictSequencia As New Dictionary(Of String, Integer)

            ' There is one key per group, as empresa|obra|||||insumo|dd/MM/yyyy, and the keys are
            ' joined with commas for ConsultarProximaSequenciaPagamentosSI.
            Dim chaves As String = String.Join(",", lstAgrupada.Select(Function(x) $"{x.Key.Item1}|{x.Key.Item2}|||||{x.Key.Item3}|{x.Key.Item4.ToString("dd/MM/yyyy")}").ToArray)

            dictSequencia = _GerSI.ConsultarProximaSequenciaPagamentosSI(chaves)

            For Each grp In lstAgrupada

                ' Atualizando sequencia de na tabela pelo agrupamento de chave dos dados
                dtPagamentosSIs = AtualizarSequenciaAgrupado(dtPagamentosSIs, dictSequencia)
            Next

            _EventosAcoesValue.onExecutarAcao("Atualizando as projeções de medições no sistema...")

            PersistirPagamentosSIs(dtPagamentosSIs)

            Return listPagamentosSIs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Incorpora os registros do DataTable de origem ao DataTable de destino.
    ''' </summary>
    ''' <param name="dtOrigem">DataTable de origem que será incorporado.</param>
    ''' <param name="dtDestino">DataTable de destino onde as linhas serão importadas.</param>
    ''' <exception cref="ArgumentException">Lançada se os DataTables não tiverem o mesmo número de colunas.</exception>
    Private Sub IncorporarDataTable(dtOrigem As DataTable, dtDestino As DataTable)
        ' Only the column counts are compared, so the table converted from PagamentosSIInfo must
        ' have the same layout as CriarDataTablePagamentosSI.
        If dtDestino.Columns.Count = dtOrigem.Columns.Count Then
            For Each row As DataRow In dtOrigem.Rows
                dtDestino.ImportRow(row)
            Next
        Else
            Throw New ArgumentException("Os DataTables não têm o mesmo número de colunas.")
        End If
    End Sub

    ''' <summary>
    ''' Atualiza a coluna "Sequencia_psi" de um DataTable com prefixo dinâmico sequencial por agrupamento de chave.
    ''' </summary>
    ''' <param name="dt">DataTable que contém a coluna "Sequencia_psi" a ser atualizada.</param>
    ''' <returns>O DataTable atualizado.</returns>
    ''' <exception cref="Exception">Lançada se ocorrer um erro ao atualizar a sequência.</exception>
    Private Function AtualizarSequenciaAgrupado(dt As DataTable, dicSequenciaPagtos As Dictionary(Of String, Integer)) As DataTable

        Dim _GerSI As New GerSi
        Dim sequenciaAtual As Integer
        Dim chave As String
        ' The first row is compared against these starting values, so it opens a group unless its
        ' key equals all four of them.
        Dim empresa As Short = -1
        Dim obra As String = String.Empty
        Dim insumo As String = String.Empty
        Dim plMes As Date = Date.MinValue

        Try
            If dt.Columns.Contains("Sequencia_psi") Then

                'Agrupamento
                Dim dv = dt.DefaultView
                dv.Sort = "Empresa_psi, Obra_psi, Ins_psi, PlMes_psi"
                ' ToTable copies the rows in sort order, so rows with the same key are adjacent
                ' and the change test below sees each key once. The numbering goes into the copy,
                ' not the caller's rows.
                dt = dv.ToTable()

                For Each row As DataRow In dt.Rows
                    If row("Empresa_psi") <> empresa OrElse row("Obra_psi") <> obra OrElse
                        row("Ins_psi") <> insumo OrElse row("PlMes_psi") <> plMes Then

                        'para cada troca de chave, consulta a sequencia
                        chave = String.Format("{0}|{1}|{2}|{3}", row("Empresa_psi"), row("Obra_psi"), row("Ins_psi"), DateTime.Parse(row("PlMes_psi")).ToString("d"))
                        ' The key is built with the current culture's short date format and must
                        ' match the dictionary keys exactly. A key that is not found restarts that
                        ' group at 1.
                        If dicSequenciaPagtos.ContainsKey(chave) Then
                            sequenciaAtual = dicSequenciaPagtos(chave)
                        Else
                            sequenciaAtual = 1 ' Inicia a partir de 1 caso nenhuma sequencia foi retornada
                        End If

                        empresa = row("Empresa_psi")
                        obra = row("Obra_psi")
                        insumo = row("Ins_psi")
                        plMes = row("PlMes_psi")
                    End If

                    ' Within a group, numbering continues from the stored next value. Example: a
                    ' next value of 4 and three rows give 4, 5 and 6.
                    row("Sequencia_psi") = sequenciaAtual
                    sequenciaAtual += 1
                Next
            End If

            Return dt

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Atualiza a coluna "Sequencia_psi" do DataTable com uma sequência sequencial.
    ''' </summary>
    ''' <param name="dt">DataTable a ser atualizado.</param>
    ''' <param name="sequenciaInicial">Valor inicial da sequência.</param>
    ''' <exception cref="Exception">Lançada se ocorrer uma exceção durante a atualização da sequência.</exception>
    Private Sub AtualizarSequencia(ByVal dt As DataTable, ByVal sequenciaInicial As Integer)
        Try
            If dt.Columns.Contains("Sequencia_psi") Then
                For Each row As DataRow In dt.Rows
                    row("Sequencia_psi") = sequenciaInicial
                    sequenciaInicial += 1
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Persiste os pagamentos SIs no banco de dados.
    ''' </summary>
    ''' <param name="dtPagamentosSI">DataTable contendo os pagamentos SIs a serem inseridos.</param>
    Private Sub PersistirPagamentosSIs(dtPagamentosSI As DataTable)

        Dim comandos As New ComandosSQLNoQuery
        Dim listaScripts As New List(Of String)

        Try

            ' All insert statements are queued first and then run in a single ExecutarComandos
            ' call.
            listaScripts.AddRange(MetodosGerais.BuildInsertCommands(dtPagamentosSI, "PagamentosSI"))

            For Each scriptsLote In listaScripts
                comandos.AdicionarComando(scriptsLote)
            Next

            comandos.ExecutarComandos("Projeções de pagamentos SIs")

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
