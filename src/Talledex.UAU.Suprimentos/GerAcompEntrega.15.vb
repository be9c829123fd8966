' Supporting operations for delivery tracking of purchase processes. They check parcel exclusion,
' update the advance flag, detect additions or discounts, validate contract balance for advance
' processes, build the list of items to track, and copy item links to a freight process. The
' automatic payment-grouping region works as a chain. GerarGrupoAutomaticamente groups parcels by
' payment date and nominal name and validates each group. It then asks CriarGrupoAutomaticamente
' for a free three-character code, collecting UPDATE SQL from
' GerarSQLgravarCodigoGrupoAutomaticamente and text from GerarMensagemGrupoCriado, and writes
' everything in one batch at the end. Because nothing is written until the end, the list of codes
' chosen so far is passed along so the same code is not handed out twice in one run.
Imports System.Data.SqlClient
Imports System.Dynamic
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Delegates entirely to GerEventos.VerificarExclusaoParcela; the catch only rethrows, so any
    ''' failure reaches the caller with its original stack.
    ''' </summary>
    Public Function VerificarSeExisteExclusaoParcela(CodEmpresa As String, CodProcesso As String, CodObra As String) As ResultadoExecucao
        Dim genEvento As New GerEventos
        Try
            Return genEvento.VerificarExclusaoParcela(CodEmpresa, CodProcesso, CodObra)
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one UPDATE that sets Adiantamento_ProcPar for a single process key. It returns True
    ''' once ExecuteSql completes; every failure is rethrown, so the function never returns False.
    ''' </summary>
    Public Function AlterarDadosProcParam(empresa As Int16, obra As String, numeroProcesso As Integer, antecipado As Byte) As Boolean
        Dim script As New StringBuilder
        Dim DadosProcParam As New DadosProcParam
        Try
            With script
                .Append(" UpDate DadosProcParam ")
                .Append(" Set Adiantamento_ProcPar = " & antecipado)
                .Append(" Where Empresa_ProcPar = " & empresa)
                ' Doubling apostrophes keeps the obra text inside its SQL literal, e.g. A'B
                ' becomes 'A''B'; the numeric arguments are concatenated without quotes.
                .Append(" AND Obra_ProcPar = '" & Replace(obra, "'", "''") & "'")
                .Append(" AND NumProc_ProcPar = " & numeroProcesso)
                DadosProcParam.ExecuteSql(script.ToString)
            End With
            Return True
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums AcrescParc_Proc + DescParc_Proc over every parcel of the process and answers True only
    ''' when that total is greater than zero. With no matching parcels, coalesce yields 0, so the
    ''' answer is False.
    ''' </summary>
    Public Function VerificarSeProcessoPossuiAcrescimosOuDescontos(empresa As Int16,
                                                                   obra As String,
                                                                   numeroProcesso As Integer) As Boolean
        Dim parcProc As New Parc_Proc

        Dim valDescAcresc As Double = 0

        Try
            With parcProc
                .Query.AddResultColumn("coalesce(SUM(AcrescParc_Proc + DescParc_Proc),0)", "valDescAcresc")

                .Where.Empresa_proc.Value = empresa
                .Where.Obra_Proc.Value = obra
                .Where.Num_Proc.Value = numeroProcesso
                ' Load("AND") combines the three Where filters, so only parcels of this company,
                ' obra and process are summed.
                .Query.Load("AND")

                If .RowCount > 0 Then
                    valDescAcresc = CDbl(.GetColumn("valDescAcresc"))
                End If
            End With

            Return valDescAcresc > 0
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts as a success and fails only when the process has a contract advance and the
    ''' contract's link type is 2. In that case, every item row returned by the balance query turns
    ''' Sucesso to False and appends one block of details. If the query returns no rows, the result
    ''' stays successful with no message.
    ''' </summary>
    Private Function ValidarSaldoContratoAcompEntregaPrecoMaiorProcAdiantamento(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim genContrato As New GerContratos
        Dim adiantamentoContrato As New AdiantamentoContrato
        Dim itenscontsi As New ItensContSi
        Dim genEmpresa As New GerEmpresas
        Dim genObra As New GerObras
        Dim _genInsumo As New GerInsumosGeral
        Dim _genComposicao As New GerComposicoes

        Try
            resultado.Sucesso = True
            adiantamentoContrato = genContrato.ConsultarAdiantamentoContrato(empresa, obra, processo)

            If adiantamentoContrato.RowCount > 0 AndAlso genContrato.ConsultarTipoVinculoContrato(empresa, adiantamentoContrato.Contrato_AdCont) = 2 Then
                itenscontsi = genContrato.ConsultarSaldoVinculoItensContrato(empresa, obra, adiantamentoContrato.Contrato_AdCont, True)

                Do While Not itenscontsi.DefaultView.EOF
                    ' The explanatory header is written only while Mensagem is still empty, so it
                    ' appears once, before the first item block.
                    If String.IsNullOrEmpty(resultado.Mensagem) Then
                        resultado.Mensagem = "Este processo é de adiantamento de contrato. Ao acompanhar a entrega com quantidade ou preço maior para os itens, será aumentado o valor do processo, " & vbCrLf &
                        "necessitando saldo no contrato de serviço/material para suprir o valor de adiantamento aumentado." & vbCrLf &
                        "Reprograme o valor do(s) insumo(s) no contrato de serviço/material, para concluir o acompanhamento." & vbCrLf
                    End If

                    With resultado
                        .Sucesso = False
                        .AddMensagem("Empresa: " & empresa & " - " & genEmpresa.ConsultarEmpresaChave(empresa).Desc_emp)
                        .AddMensagem("Obra: " & obra & " - " & genObra.ConsultarObraPorChave(empresa, obra).Descr_obr)
                        .AddMensagem("Contrato de Serviço/Material: " & adiantamentoContrato.Contrato_AdCont)
                        ' TipoServMat_Itens 0 takes the description from the compositions lookup;
                        ' any other value takes it from the insumo lookup, using the same
                        ' Serv_itens key.
                        If itenscontsi.GetColumn("TipoServMat_Itens") = 0 Then
                            .AddMensagem("Serviço contrato: " & itenscontsi.GetColumn("Serv_itens") & " - " & _genComposicao.ConsultarComposicoesPorChave(itenscontsi.GetColumn("Serv_itens")).Descr_comp)
                        Else
                            .AddMensagem("Material contrato: " & itenscontsi.GetColumn("Serv_itens") & " - " & _genInsumo.ConsultarInsumosGeralPorChave(itenscontsi.GetColumn("Serv_itens")).Descr_ins)
                        End If
                        .AddMensagem("Item contrato: " & itenscontsi.Item_ItSi)
                        .AddMensagem("Produto PL: " & itenscontsi.Produto_ItSi)
                        .AddMensagem("Contrato PL: " & itenscontsi.ContratoPl_ItSi)
                        .AddMensagem("Serviço PL : " & itenscontsi.Serv_ItSi)
                        .AddMensagem("Insumo PL: " & itenscontsi.Ins_ItSi)
                        .AddMensagem("Item PL: " & itenscontsi.ItemPl_ItSi)
                        ' The empty message separates one item's block from the next.
                        .AddMensagem("")
                    End With

                    ' Without MoveNext the EOF test never changes and the loop would not end.
                    itenscontsi.MoveNext()
                Loop
            End If

            Return resultado
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces one ItemAcompanhado per row of ConsultarItensProcessoEntrega. It returns an empty
    ''' list when that query has no rows.
    ''' </summary>
    Private Function MontarListaItensAcompEntrega(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As List(Of ItemAcompanhado)

        Dim itens_Proc As New Itens_Proc
        Dim item As ItemAcompanhado
        Dim listaItens As New List(Of ItemAcompanhado)
        Dim itProc As Itens_ProcInfo
        Dim genItensProc As New GerItensProc

        Try

            itens_Proc = ConsultarItensProcessoEntrega(empresa, obra, processo)

            If itens_Proc.RowCount > 0 Then

                Do While Not itens_Proc.DefaultView.EOF

                    item = New ItemAcompanhado

                    ' The full item record is reloaded by key (company, process, obra, insumo code
                    ' of the row) so PreencheObjItemAcompEntrega receives an Itens_ProcInfo
                    ' instead of the query row.
                    itProc = genItensProc.ConsultarItensProcPorChave(empresa, processo, obra, itens_Proc.CodInsProc_Item).GetInfoData()

                    ' QtdeSaldo from the query row is passed as both the second and the last
                    ' argument, together with the row's unit price.
                    item = PreencheObjItemAcompEntrega(1, CDbl(itens_Proc.GetColumn("QtdeSaldo")), False, itProc, itens_Proc.ValUnitProc_Item, "", CDbl(itens_Proc.GetColumn("QtdeSaldo")))

                    listaItens.Add(item)

                    itens_Proc.MoveNext()

                Loop

            End If

            Return listaItens
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses a single INSERT ... SELECT to copy every ItemProcSI row of the quotation process into
    ''' ProcVinc. Each copied row stores processoFrete in NumProcVinc_PrVinc. When no rows match,
    ''' nothing is inserted and the result still reports success.
    ''' </summary>
    Public Function CriarNovoProcVincFrete(ByVal empresa As Short, ByVal obra As String, ByVal processoFrete As Integer, ByVal processoCotacao As Integer) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim procVinc As New ProcVinc
        Dim scriptInsert As New StringBuilder

        Try
            ' Placeholders: {0} is the freight process written into each copied row, {1} the
            ' company, {2} the escaped obra, and {3} the quotation process used as the filter.
            scriptInsert.Append(String.Format("INSERT INTO ProcVinc
                                (
	                                Empresa_PrVinc,
	                                Obra_PrVinc,
	                                NumProc_PrVinc,
	                                InsumoProc_PrVinc,
	                                Item_PrVinc,
	                                Prod_PrVinc,
	                                Contrato_PrVinc,
	                                Comp_PrVinc,
	                                InsumoPL_PrVinc,
	                                PLMes_PrVinc,
	                                NumProcVinc_PrVinc
                                )
                                SELECT Empresa_itsi,
	                                   Obra_itsi,
	                                   NumProc_itsi,
	                                   InsumoProc_itsi,
	                                   Item_itsi,
	                                   Prod_itsi,
	                                   Contrato_itsi,
	                                   Comp_itsi,
	                                   InsumoPL_itsi,
	                                   PLMes_itsi,
                                       {0}
                                  FROM ItemProcSI
                                 WHERE Empresa_itsi = {1}
                                   AND Obra_itsi = '{2}'
                                   AND NumProc_itsi = {3} ", processoFrete, empresa, Replace(obra, "'", "''"), processoCotacao))

            procVinc.ExecuteSql(scriptInsert.ToString())
            result.Sucesso = True

            Return result
        Catch ex As System.Exception
            Throw
        End Try
    End Function

#Region "AGRUPAMENTO DE PAGAMENTO AUTOMATICO"

    ''' <summary>
    ''' processos is a comma-separated list of process numbers. Parcels are grouped by the pair
    ''' (payment date, nominal name); groups with two or more parcels are validated and given a new
    ''' code, and single parcels are reported as not grouped. The final message is assembled in
    ''' three sections: created groups, groups that could not be created, and ungrouped parcels.
    ''' </summary>
    Public Function GerarGrupoAutomaticamente(ByVal empresa As Int16, ByVal obra As String, ByVal processos As String) As ResultadoExecucao

        Dim resultCodigo As New ResultadoExecucao
        Dim resultMensagem As New ResultadoExecucao
        Dim codigoNovo As String
        Dim parcelas As List(Of ParcelasProcessoDTO)
        Dim processoAgrupadosPorDiaOrdenado As List(Of IGrouping(Of (DateTime, String), ParcelasProcessoDTO))
        Dim proPorDia As List(Of ParcelasProcessoDTO)
        Dim proMensagem As String = "    "
        Dim listaNaoAgrupado As New List(Of String)
        Dim scriptAtualizaProc As New StringBuilder
        Dim listCodigosProc As New List(Of Integer)
        Dim scriptNovoCodigoGrupo As New StringBuilder
        Dim sqlClientEntity As New SqlClientEntity
        Dim codigosGeradosNoProcesso As New List(Of String)

        Try
            Dim proc() As String = processos.Split(",")
            ' With "10" there is only one entry, so there is nothing to group; "10,11" splits into
            ' two entries and continues.
            If proc.Count <= 1 Then
                resultCodigo.Sucesso = True
                Return resultCodigo
            End If

            parcelas = DadosProcessoParaValidacoes(empresa, obra, processos)

            ' Two processes can still produce a single parcel in total, which also leaves nothing
            ' to group.
            If parcelas.Count <= 1 Then
                resultCodigo.Sucesso = True
                Return resultCodigo
            End If

            ' GroupBy keeps groups in the order their first parcel appears. Example: 10|1 (day D,
            ' name X), 11|1 (D, X), 12|1 (D, Y) gives the group {10|1, 11|1} followed by the
            ' single {12|1}.
            processoAgrupadosPorDiaOrdenado = parcelas.GroupBy(Function(x) (x.DtPagParc_Proc, x.ChqNome_Proc)).ToList

            For Each grupo In processoAgrupadosPorDiaOrdenado

                proPorDia = grupo.ToList
                If grupo.Count > 1 Then
                    'VALIDAR SE SERÁ POSSIVEL AGRUPAR
                    resultCodigo = ValidarGeracaoGrupoAutomaticamente(proPorDia)

                    ' resultCodigo is reused to hold each group's validation result, and its text
                    ' is cleared after the loop. Rejected groups keep their reasons only in
                    ' resultMensagem.
                    If Not resultCodigo.Sucesso Then
                        resultMensagem.AddMensagem(" ")
                        resultMensagem.AddMensagem($"{proMensagem}Grupo (Processo|Parcela): {String.Join(", ", proPorDia.Select(Function(x) $"{x.Num_Proc}|{x.NumParc_Proc}").ToArray())}")
                        resultMensagem.AddMensagem($"{proMensagem}Motivo(s):")
                        resultMensagem.AddMensagem(resultCodigo.Mensagem)

                    Else

                        'CRIAR GRUPO AUTOMATICAMENTE
                        codigoNovo = CriarGrupoAutomaticamente(proPorDia, codigosGeradosNoProcesso)

                        ' A blank code means every permitted three-character combination is
                        ' already in use for this company and obra.
                        If Trim(codigoNovo) = "" Then
                            resultMensagem.AddMensagem(" ")
                            resultMensagem.AddMensagem($"{proMensagem}Grupo (Processo|Parcela): {String.Join(", ", proPorDia.Select(Function(x) $"{x.Num_Proc}|{x.NumParc_Proc}").ToArray())}")
                            resultMensagem.AddMensagem($"{proMensagem}Motivo: O sistema não encontrou algum código disponível para realizar o agrupamento.")
                        Else
                            ' The new code must be recorded here because the UPDATEs run only
                            ' after the loop. Otherwise, the next group's database query would not
                            ' see this code and would pick it again.
                            codigosGeradosNoProcesso.Add(codigoNovo)
                            'GRAVAR CODIGO NOVO PARA PODER BUSCAR OS PROCESSOS
                            scriptNovoCodigoGrupo.AppendLine(GerarSQLgravarCodigoGrupoAutomaticamente(proPorDia, codigoNovo))
                            ' Distinct process numbers of grouped parcels are collected for the
                            ' write condition applied after the loop.
                            listCodigosProc.AddRange(proPorDia.Select(Function(x) x.Num_Proc).Distinct.ToList)
                            'GERAR MENSAGEM NO FIM DO PROCESSO

                            scriptAtualizaProc.AppendLine(GerarMensagemGrupoCriado(proPorDia, codigoNovo))
                        End If

                    End If
                Else
                    ' A group of one holds a single parcel, so index 0 is its only member.
                    listaNaoAgrupado.Add($"{proPorDia(0).Num_Proc}|{proPorDia(0).NumParc_Proc}")
                End If
            Next

            'LIMPAR MENSAGEM
            resultCodigo.LimparMensagem()

            'ATUALIZAR PROCESSOS AGRUPADOS
            If listCodigosProc.Distinct.ToList.Count > 1 Then
                ' The batched UPDATEs run only when the grouped parcels span more than one
                ' distinct process. If every grouped parcel belongs to the same process, e.g. 10|1
                ' and 10|2, no code is written and no success text is added.
                sqlClientEntity.ExecuteSql(scriptNovoCodigoGrupo.ToString)
                If scriptAtualizaProc.Length > 0 Then
                    resultCodigo.AddMensagem("O sistema gerou automaticamente, grupos de pagamento para os processos listados abaixo.")
                    resultCodigo.AddMensagem(scriptAtualizaProc.ToString)
                End If

            End If

            ' Only this branch sets Sucesso to False after the loop. The ungrouped-parcel section
            ' below adds text without changing Sucesso.
            If resultMensagem.Mensagem.Length > 0 Then
                resultCodigo.Sucesso = False
                If resultCodigo.Mensagem.Length > 0 Then
                    resultCodigo.AddMensagem(" ")
                End If
                resultCodigo.AddMensagem("O sistema identificou possíveis grupos de pagamento, mas não foi possível gerá-los automaticamente. Segue os grupos:")
                resultCodigo.AddMensagem(resultMensagem.Mensagem)
            End If

            ' The blank line is inserted only when earlier text exists, so the message never
            ' starts with a separator.
            If listaNaoAgrupado.Count > 0 Then
                If resultCodigo.Mensagem.Length > 0 Then
                    resultCodigo.AddMensagem(" ")
                End If
                resultCodigo.AddMensagem("O sistema não gerou automaticamente, grupos de pagamento para os processos listados abaixo.")
                resultCodigo.AddMensagem("Motivo: Para gerar grupos de pagamento na confirmação de entrega, é necessário que os processos tenham o mesmo nominal e data de prorrogação. O que não ocorre com os processos a seguir:")
                resultCodigo.AddMensagem($"{proMensagem}" &
                                         $"Processo|Parcela: {String.Join(", ", listaNaoAgrupado.ToArray)}")
            End If

            Return resultCodigo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds an indented block such as a "Código do grupo: ABC" line followed by
    ''' "Processo|Parcela: 10|1, 11|2". Each pair is appended as " n|p," and Left(..., Len - 1)
    ''' removes the final comma.
    ''' </summary>
    Private Function GerarMensagemGrupoCriado(ByVal parcelas As List(Of ParcelasProcessoDTO), ByVal codigoNovo As String) As String
        Dim texto As New StringBuilder
        Dim processosParcelas As New StringBuilder
        Dim proMensagem As String = "    "

        Try
            texto.AppendLine(" ")
            texto.AppendLine($"{proMensagem}Código do grupo: {codigoNovo}")
            texto.Append($"{proMensagem}{proMensagem}Processo|Parcela:")
            For Each par In parcelas
                processosParcelas.Append($" {par.Num_Proc}|{par.NumParc_Proc},")
            Next

            texto.Append(Left(processosParcelas.ToString, Len(processosParcelas.ToString) - 1))

            Return texto.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Emits one UPDATE per parcel, keyed by company, obra, process and parcel number. Each
    ''' statement ends in a semicolon so several groups can be concatenated and executed in a single
    ''' call.
    ''' </summary>
    Private Function GerarSQLgravarCodigoGrupoAutomaticamente(ByVal parcelas As List(Of ParcelasProcessoDTO), ByVal codigoGrupo As String) As String
        Dim texto As New StringBuilder

        Try
            For Each par In parcelas
                texto.AppendLine($"
                                 UPDATE Parc_Proc
                                 SET Grupo_Proc = '{codigoGrupo}'
                                 WHERE Empresa_Proc = {par.Empresa_Proc}
                                   AND Obra_Proc = '{Replace(par.Obra_Proc, "'", "''")}'
                                   AND Num_Proc = {par.Num_Proc}
                                   AND NumParc_Proc = {par.NumParc_Proc};

                               ")
            Next

            Return texto.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks the first three-character code, in alphabet order, that is not purely numeric and not
    ''' "DVQ". The code must also be absent from the Grupo_Proc values already stored for the first
    ''' parcel's company and obra, and from codigosGerados. It returns "" when all 46656
    ''' combinations (36³) are excluded.
    ''' </summary>
    Private Function CriarGrupoAutomaticamente(ByVal parcelas As List(Of ParcelasProcessoDTO),
                                               ByVal codigosGerados As List(Of String)) As String
        Dim potencial As String
        Dim parcProc As New Parc_Proc
        Dim codigos As List(Of String)
        Dim letra As String
        Dim itensNovoCodigo As New List(Of String)
        Try

            Dim empresa As Int16 = Dbl(parcelas(0).Empresa_Proc)
            Dim obra As String = parcelas(0).Obra_Proc

            itensNovoCodigo.Add("0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ")
            ' Turns the single alphabet string into a list of 36 one-character strings, in the
            ' order 0–9 then A–Z.
            itensNovoCodigo = itensNovoCodigo(0).ToCharArray().ToList.Select(Function(c) c.ToString()).ToList()

            With parcProc
                .LoadFromSqlRepository($"SELECT DISTINCT Grupo_Proc 
                                             FROM Parc_Proc 
                                             WHERE Empresa_Proc = {empresa}
                                               AND Obra_Proc = '{Replace(obra, "'", "''")}'
                                             ORDER BY Grupo_Proc")
                codigos = .GetToList(Of Parc_ProcInfo)().Select(
                    Function(c) c.Grupo_Proc).ToList
            End With

            potencial = ""
            ' With no existing codes, 000 to 009 are skipped as numeric, so the first code chosen
            ' is 00A; if 00A is taken, the next candidate is 00B.
            For cont As Integer = 0 To itensNovoCodigo.Count - 1 'letra1
                For cont1 As Integer = 0 To itensNovoCodigo.Count - 1 'letra2
                    For cont2 As Integer = 0 To itensNovoCodigo.Count - 1 'letra3
                        letra = itensNovoCodigo(cont) & itensNovoCodigo(cont1) & itensNovoCodigo(cont2)

                        'para não gerar DVQ e numeros
                        If Not IsNumeric(letra) AndAlso letra <> "DVQ" Then
                            If Not codigos.Contains(letra) AndAlso
                               Not codigosGerados.Contains(letra) Then
                                potencial = letra
                                ' Setting all three counters to Count makes each Next step past
                                ' Count - 1, so all three loops end right after the first free
                                ' code is found.
                                cont = itensNovoCodigo.Count
                                cont1 = itensNovoCodigo.Count
                                cont2 = itensNovoCodigo.Count
                            End If

                        End If
                    Next
                Next
            Next

            Return potencial
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region
End Class
