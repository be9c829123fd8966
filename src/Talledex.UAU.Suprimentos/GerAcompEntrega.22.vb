' Runs the blocking checks before regrouping order processes in delivery tracking, and keeps
' patrimony (asset) records in step with the regrouped items. Each check builds a text message and
' returns a ResultadoExecucao whose Sucesso is true only when that message ends up empty, so
' callers can chain checks and show the combined text. AtualizarPatrimonio compares the tracked
' quantity with the item quantity. It then uses AdicionarPatrimonio to build new records and
' ExcluirPatrimonio to remove the newest ones, deleting child rows first, and finally inserts the
' built records with their depreciation. Every method rethrows any exception unchanged, so
' failures reach the caller as exceptions rather than as a failed result.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.Helpers

Partial Public Class GerAcompEntrega

#Region "Verificações Para Reagrupar Oc/Of do Acompanhamento"

    ''' <summary>
    ''' Lists every contract advance among the given processes that is already linked to a
    ''' measurement. Any returned row blocks the regroup.
    ''' </summary>
    Public Function VerificarSeAdiantamentoEstaEmMedicao(codEmpresa As Integer, listaProcessos As String, codObra As String) As ResultadoExecucao

        Dim vincAdiantMedicao As New Repositorio.VincAdiantMedicao
        Dim comp As New Talledex.UAU.Comp.GerContratos
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

        Try

            Dim msgAdiant As String = ""

            ' Company and work are passed as one pipe-joined key, for example codEmpresa 1 and
            ' codObra "OB01" give "1|OB01". listaProcessos is passed through exactly as received.
            vincAdiantMedicao = comp.BuscarValorVincAdiantMedicao(codEmpresa & "|" & codObra, listaProcessos)

            ' Walks the recordset forward to EOF. Each row adds its process, contract and
            ' measurement, separated by "/" and ending in a line break, so the final message shows
            ' one linked advance per line.
            While Not vincAdiantMedicao.DefaultView.EOF

                msgAdiant &= ("Processo: " & vincAdiantMedicao.DefaultView.Fields("NumProc_AdCont").Value & "/ Contrato: " & vincAdiantMedicao.DefaultView.Fields("Contrato_AdMed").Value & "/ Medição: " & vincAdiantMedicao.DefaultView.Fields("CodMed_AdMed").Value & vbCrLf)
                vincAdiantMedicao.DefaultView.MoveNext()

            End While

            If msgAdiant <> "" Then
                resultado.Mensagem = "Existem processos na ordem de compra que são adiantamentos de contrato e estão vinculados em medição. Não será possível prosseguir com o reagrupamento. Verifique:" & vbCrLf & msgAdiant

            End If

            ' Success is derived from the message, so a result with no rows succeeds and one with
            ' any rows fails.
            resultado.Sucesso = (resultado.Mensagem = "")

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks, installment by installment, whether a selected process is tied to a site
    ''' administration report that is already approved. A link to a report that is not approved does
    ''' not block.
    ''' </summary>
    Public Function VerificarRelatorioAdmObra(listaProcessosSel As List(Of Repositorio.Dados_ProcInfo)) As Talledex.UAU.Comp.ResultadoExecucao

        Dim notFiscProc As New Repositorio.Notfisc_Proc
        Dim notFiscProcNew As New Repositorio.Notfisc_Proc
        Dim relAdmObra As New Comp.GerRelAdmObra
        Dim parcelas As New Repositorio.Parc_Proc
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim obras = New Talledex.UAU.Comp.GerObras
        Dim empresas = New Talledex.UAU.Comp.GerEmpresas

        Try

            Dim msgRelAdmObra As String = ""

            For Each processoSelecionado In listaProcessosSel
                ' The same parcelas repository object is reused for every selected process. Its
                ' Where values are set again and reloaded on each pass, so only the current
                ' process's installments are walked.
                With parcelas
                    .Where.Empresa_proc.Value = processoSelecionado.Empresa_proc
                    .Where.Obra_Proc.Value = processoSelecionado.Obra_Proc
                    .Where.Num_Proc.Value = processoSelecionado.Num_Proc
                    .Query.Load("AND")
                    While Not parcelas.DefaultView.EOF
                        ' Document type 3 is skipped here, inside the loop, so the cursor still
                        ' advances past its installments.
                        If processoSelecionado.TipoDoc_Proc <> 3 Then
                            notFiscProc = relAdmObra.BuscarRelAdmObraPorProcesso(processoSelecionado.Empresa_proc, processoSelecionado.Obra_Proc, processoSelecionado.Num_Proc, parcelas.DefaultView.Fields("NumParc_Proc").Value)
                            ' This is a two-stage lookup. The approval query only runs when the
                            ' first query finds a link for this installment.
                            If notFiscProc.RowCount > 0 Then
                                notFiscProcNew = relAdmObra.ConsultarProcessoOUNFPossuiRelAdmObraAprovado(processoSelecionado.Empresa_proc, processoSelecionado.Obra_Proc, processoSelecionado.Num_Proc, parcelas.DefaultView.Fields("NumParc_Proc").Value)
                                If notFiscProcNew.RowCount > 0 Then
                                    ' Company and work descriptions are looked up for every
                                    ' matching installment. A process with two approved
                                    ' installments therefore appears twice in the message.
                                    msgRelAdmObra += "Empresa: " & processoSelecionado.Empresa_proc & " - " & empresas.ConsultarEmpresaChave(processoSelecionado.Empresa_proc).Desc_emp & vbCrLf & "Obra: " & processoSelecionado.Obra_Proc & " - " & obras.ConsultarObraChave(processoSelecionado.Empresa_proc, processoSelecionado.Obra_Proc).Descr_obr & vbCrLf & "Relatório: " & notFiscProcNew.DefaultView.Fields("Num_RelAdmObr").Value & vbCrLf
                                End If
                            End If
                        End If
                        parcelas.DefaultView.MoveNext()
                    End While
                End With
            Next

            ' Line breaks are stripped before testing for emptiness, so only real entries turn the
            ' result into a failure.
            If msgRelAdmObra.Replace(vbCrLf, "") <> "" Then
                msgRelAdmObra = "Não é possível reagrupar o processo, pois está vinculado à um relatório de administração da obra que encontra-se aprovado. Verifique:" & vbCrLf & msgRelAdmObra
                resultado.Sucesso = False
                resultado.Mensagem = msgRelAdmObra
            Else
                resultado.Sucesso = True
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Delegates the comparison of attendance links across the processes to GerAtendimento. Any
    ''' non-empty text it returns becomes the blocking message and makes Sucesso false.
    ''' </summary>
    Public Function VerificarVinculoAtendimentoProcesso(codEmpresa As Integer, codObra As String, numProc As String) As Talledex.UAU.Comp.ResultadoExecucao
        Dim GerAtendimento As New Comp.GerAtendimento
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim obras = New Talledex.UAU.Comp.GerObras
        Dim empresas = New Talledex.UAU.Comp.GerEmpresas
        Try
            Dim msgAtend As String = ""

            msgAtend = GerAtendimento.VerificarSeProcessosPossuemAtendimentosDiferentes(codEmpresa, codObra, numProc)

            If msgAtend <> "" Then
                resultado.Mensagem = "Não é possível agrupar os processos, pois existem parcelas sem vínculo com um desses atendimentos: " & msgAtend & ". Verifique!"
            End If

            resultado.Sucesso = (resultado.Mensagem = "")

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that regrouped installments do not exceed the monthly disbursement limit. It totals
    ''' the new installments per month, subtracts what already exists for that month, and submits
    ''' only a positive increase to VerificarDesembolsoObra.
    ''' </summary>
    Private Function ValidarDesembolso(listaParcelas As List(Of ParcelasManutencao), codEmpresa As Integer, codObra As String, listaProcessos As String, codOC As Integer) As Comp.ResultadoExecucao

        Dim resultado As New Comp.ResultadoExecucao
        Dim gerDesembolso As New Comp.GerDesembolso
        Dim listaParcTotMesPreExistente As New List(Of ValorParcMes)
        Dim listaParcTotMesNovo As New List(Of ValorParcMes)

        Try

            Dim valor As Double
            Dim indice As Integer
            Dim processos As New Repositorio.Dados_Proc

            'Desembolso das parcelas configuradas
            '########################################################################

            For Each par In listaParcelas
                ' Net installment value is the base value plus surcharge minus discount, for
                ' example 1000 + 50 - 20 = 1030.
                valor = par.parcelas.ValorParc_Proc + par.parcelas.AcrescParc_Proc - par.parcelas.DescParc_Proc
                ' Linear search for an existing bucket of the same month; -1 means no bucket was
                ' found and a new one is added.
                indice = -1
                For i = 0 To listaParcTotMesNovo.Count - 1
                    ' The key is the "MM/yyyy" string, so the same month in different years stays
                    ' in separate buckets.
                    If listaParcTotMesNovo.Item(i).mes_Proc.Equals(Format(par.parcelas.DtVencParc_Proc, "MM/yyyy")) Then
                        indice = i
                        Exit For
                    End If
                Next
                If indice >= 0 Then
                    listaParcTotMesNovo(indice).valor_Proc += valor
                Else
                    listaParcTotMesNovo.Add(New ValorParcMes(valor, Format(par.parcelas.DtVencParc_Proc, "MM/yyyy")))
                End If
            Next
            '########################################################################
            'Fim Desembolso das parcelas configuradas

            processos = ConsultarProcessosParaReagruparTotalMes(codEmpresa, codObra, codOC, listaProcessos)

            ' Existing rows are not grouped by month. Several rows can share a month, which is why
            ' the comparison below sums them with Where/Sum.
            While Not processos.DefaultView.EOF

                'Adicionando parcelas pre existentes
                listaParcTotMesPreExistente.Add(New ValorParcMes(processos.DefaultView.Fields("Valor_Liquido").Value, Format(processos.DefaultView.Fields("DtVencParc_Proc").Value, "MM/yyyy")))

                processos.DefaultView.MoveNext()
            End While

            'Calculando a sobra de desembolso do total de parcelas configuradas
            '########################################################################

            For Each parcNovo In listaParcTotMesNovo
                'Se o total já não existe, é adicionado com o valor novo
                If (listaParcTotMesPreExistente.Where(Function(s) s.mes_Proc = parcNovo.mes_Proc).Count = 0) Then
                    valor = parcNovo.valor_Proc
                Else
                    'Caso contrário será adicionado apenas a diferença
                    valor = parcNovo.valor_Proc - listaParcTotMesPreExistente.Where(Function(s) s.mes_Proc = parcNovo.mes_Proc).Sum(Function(s) s.valor_Proc)
                End If

                ' Worked example: the new month total is 1030 and existing rows for that month are
                ' 600 and 300, so 130 is checked. If the existing rows summed to 1100, valor would
                ' be -70 and the month would be skipped. Months that appear only among existing
                ' rows are never visited.
                If valor > 0 Then

                    ' Messages from each month accumulate through AddMensagem. Success is later
                    ' decided by the accumulated text after line breaks are removed.
                    resultado.AddMensagem(gerDesembolso.VerificarDesembolsoObra(codEmpresa, codObra, parcNovo.mes_Proc, valor, 0).Mensagem)
                End If

            Next
            '########################################################################

            resultado.Sucesso = (resultado.Mensagem.Replace(vbCrLf, "") = "")
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function


    'Código necessário para inserir o patrimônio gerado no momento do processo de reagrupar ocorrências e recálculo de parcelas
    Public Function AdicionarPatrimonio(item As Repositorio.Itens_ProcInfo, numProcesso As Integer, qtdePatrimonio As Integer, status As Byte, PrecoNovo As Double) As List(Of Repositorio.PatrimonioInfo)

        Dim listaPatrimonio As New List(Of Repositorio.PatrimonioInfo)
        Dim patrimonio As New Repositorio.PatrimonioInfo
        Dim entrada As New Repositorio.Entrada
        Dim patrimonioConsulta As New Repositorio.Patrimonio
        Dim gerEstoque As New Comp.GerEstoque
        Dim gerPatrimonio As New Comp.GerPatrimonio
        Dim codDeprec As String = ""
        Dim codInsumo As String = ""
        Dim qtdeEntrada As Integer = 0

        Try

            ' Both lookups run once, before the loop. Their current row supplies the depreciation
            ' code, the usage indicator and the stock entry quantity used for every record built
            ' below.
            patrimonioConsulta = gerPatrimonio.ConsultarPatrimonioPorInsumo(item.Empresa_item, item.ObraProc_Item, item.NumProc_Item, item.CodInsProc_Item)

            entrada = gerEstoque.ConsultarEntradaEstoquePorInsumo(item.Empresa_item, item.ObraProc_Item, item.NumProc_Item, item.CodInsProc_Item)

            ' Builds exactly qtdePatrimonio entries, counting down to zero. A count of zero or
            ' less returns an empty list.
            While qtdePatrimonio > 0
                If entrada.RowCount > 0 Then
                    qtdeEntrada = entrada.Qtde_ent
                    ' When the requested count exceeds the stock entry quantity, status is forced
                    ' to 0, for example 5 requested against 3 entered. Because status is never
                    ' reset, it stays 0 for the remaining iterations.
                    If qtdePatrimonio > qtdeEntrada Then
                        status = 0
                    End If
                End If

                If patrimonioConsulta.RowCount > 0 Then
                    If Not String.IsNullOrEmpty(patrimonioConsulta.CodDeprec_Pat) Then
                        codDeprec = patrimonioConsulta.CodDeprec_Pat
                    End If
                    If Not IsNothing(patrimonioConsulta.IndUtilizacaoBem_pat) Then
                        codInsumo = patrimonioConsulta.IndUtilizacaoBem_pat
                    End If
                End If

                ' Acquisition date is today, rental price, sale value and approval are zeroed, and
                ' depreciation is switched on. The unit price comes from PrecoNovo, and the
                ' depreciation and usage values are only set when the lookup found them.
                With patrimonio
                    .Empresa_Pat = item.Empresa_item
                    .Obra_Pat = item.ObraProc_Item
                    .NumProc_Pat = numProcesso
                    .CodIns_Pat = item.CodInsProc_Item
                    .DataAquis_Pat = Now.Date
                    .PrecoLoc_Pat = 0
                    If Not String.IsNullOrEmpty(codDeprec) Then
                        .CodDeprec_Pat = codDeprec
                    End If
                    .TempoMinLoc_Pat = 0
                    .Status_Pat = status
                    .CapDep_Pat = item.CapInsProc_Item
                    .ValPrecoUnit_Pat = PrecoNovo
                    If Not String.IsNullOrEmpty(codInsumo) Then
                        .IndUtilizacaoBem_pat = codInsumo
                    End If
                    .ValorVen_Pat = 0
                    .AprovDesap_Pat = 0
                    .Depreciar_Pat = True
                End With
                listaPatrimonio.Add(patrimonio)

                qtdePatrimonio = qtdePatrimonio - 1
            End While

            Return listaPatrimonio

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Example with item quantity 10: a tracked quantity of 12 builds 2 extra records on the item's
    ''' own process with status 1. A tracked quantity of 7 deletes 3 from the original process; if
    ''' acompRestante is set, those 3 are rebuilt under processoNovo with status 0.
    ''' </summary>
    Public Function AtualizarPatrimonio(processoNovo As Integer, item As Repositorio.Itens_ProcInfo, ByRef qtdeAcompanhada As Integer, acompRestante As Boolean, casaDecPreco As Integer, usuario As String, precoNovo As Double) As Comp.ResultadoExecucao

        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao With {.Sucesso = True}
        Dim listaPatrimonio As New List(Of Repositorio.PatrimonioInfo)
        Dim gerPatrim As New Comp.GerPatrimonio

        Try

            'Atualizando o Status do Patrimônio
            '##################################################################################################################################

            Dim qtdePatrim As Integer
            ' Passed to InserirPatrimonio for each new record and then handed to
            ' GravarPatrimonioDepreciacao, which ties the depreciation rows to the record just
            ' inserted.
            Dim codPatrim As Integer

            'Caso haja patrimônio à maior, é necessário adicionar
            If qtdeAcompanhada > item.QtdeProc_Item Then
                qtdePatrim = (qtdeAcompanhada - item.QtdeProc_Item)
                listaPatrimonio = AdicionarPatrimonio(item, item.NumProc_Item, qtdePatrim, 1, precoNovo)
            End If

            'Caso haja patrimônio à menor, é necessário deletar
            If qtdeAcompanhada < item.QtdeProc_Item Then
                qtdePatrim = (item.QtdeProc_Item - qtdeAcompanhada)
            End If

            ' acompRestante decides between moving the shortfall to the new process and simply
            ' deleting it. Recreation only happens if the deletion succeeded.
            If qtdeAcompanhada < item.QtdeProc_Item And acompRestante Then
                resultado = ExcluirPatrimonio(item.Empresa_item, item.ObraProc_Item, qtdePatrim, item.NumProc_Item, item.CodInsProc_Item)
                If resultado.Sucesso Then
                    listaPatrimonio = AdicionarPatrimonio(item, processoNovo, qtdePatrim, 0, precoNovo)
                End If
            ElseIf qtdeAcompanhada < item.QtdeProc_Item Then
                resultado = ExcluirPatrimonio(item.Empresa_item, item.ObraProc_Item, qtdePatrim, item.NumProc_Item, item.CodInsProc_Item)
            End If

            'Caso seja obra própria os patrimônios gerados ficarão disponíveis, ou seja, status = 1
            ' A failed deletion above keeps the result failed.
            resultado.Sucesso = AtualizarStatusPatrimonio(item.Empresa_item, item.ObraProc_Item, item.NumProc_Item, 1, item.CodInsProc_Item, precoNovo) And resultado.Sucesso

            ' Records are inserted only after the status update. Each depreciation write replaces
            ' resultado, so when records carry a depreciation code, the returned result is that of
            ' the last write.
            If listaPatrimonio.Count > 0 Then
                For Each patrimonio In listaPatrimonio
                    gerPatrim.InserirPatrimonio(patrimonio, codPatrim)
                    'Patrimônio possui DEPRECIAÇÃO?
                    If Not String.IsNullOrEmpty(patrimonio.CodDeprec_Pat) Then
                        resultado = gerPatrim.GravarPatrimonioDepreciacao(patrimonio.Empresa_Pat, patrimonio.Obra_Pat, patrimonio.NumProc_Pat, patrimonio.ValPrecoUnit_Pat, 0, patrimonio.CodDeprec_Pat, casaDecPreco, usuario, codPatrim)
                    End If
                Next
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the newest qtdeRegistros patrimony records of a process and input. It only proceeds
    ''' when VerificarSePatrimonioPossuiOcorrencias succeeds, and it returns a failure with a
    ''' message when the lookup finds no record.
    ''' </summary>
    Public Function ExcluirPatrimonio(codEmpresa As Integer, codObra As String, qtdeRegistros As Integer, codProcesso As Integer, codInsumo As String) As Comp.ResultadoExecucao

        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim patrimonioQuery As StringBuilder = New StringBuilder
        Dim gerPatrimonio As New Comp.GerPatrimonio
        Dim patrimonio As New Repositorio.Patrimonio

        Try

            'Verificar se existe registro movimentação para o patrimônio
            resultado = VerificarSePatrimonioPossuiOcorrencias(codEmpresa, codObra, codProcesso)

            If resultado.Sucesso Then

                patrimonio = gerPatrimonio.ConsultarPatrimonioPorInsumo(codEmpresa, codObra, codProcesso, codInsumo)

                If patrimonio.RowCount = 0 Then
                    resultado.Mensagem = "Patrimônio não encontrado."
                    resultado.Sucesso = False
                    Return resultado
                End If

                ' Child depreciation and service-hour rows are removed first, moving backward from
                ' the last row of the lookup. The parent DELETE below then picks the highest
                ' Num_Pat values.
                patrimonio.DefaultView.MoveLast()
                'Necessário excluir da tabela filho
                For i As Integer = 1 To qtdeRegistros
                    resultado = ExcluirPatrimonioDepreciacao(codEmpresa, codObra, codProcesso, patrimonio.Num_Pat)
                    ' resultado is overwritten on each call, so only the last child deletion
                    ' decides whether the parent DELETE runs.
                    resultado = ExcluirPatrimonioHorasServ(patrimonio.Num_Pat)
                    patrimonio.DefaultView.MovePrevious()
                Next
                patrimonio.DefaultView.MoveFirst()

                If resultado.Sucesso Then
                    With patrimonioQuery

                        .Append("DELETE FROM Patrimonio ")

                        .Append(" WHERE Num_Pat IN (")
                        .Append(" SELECT TOP " & qtdeRegistros & " Num_Pat ")
                        .Append(" FROM Patrimonio ")
                        .Append(" WHERE Empresa_Pat = " & codEmpresa)
                        ' Text values have their single quotes doubled before being concatenated
                        ' into the SQL. Numeric keys are appended directly as integers.
                        .Append(" AND Obra_Pat = '" & Replace(codObra, "'", "''") & "'")
                        .Append(" AND NumProc_Pat = " & codProcesso)
                        .Append(" AND CodIns_Pat = '" & Replace(codInsumo, "'", "''") & "'")
                        .Append(" ORDER BY Num_Pat DESC)")

                        ' The affected row count is not examined, so resultado still carries the
                        ' outcome of the child deletions.
                        patrimonio.ExecuteSql(patrimonioQuery.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                    End With
                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Thin wrapper over GerPatrimonio.ExcluirDepreciacaoPatrimonio that returns its result as is.
    ''' </summary>
    Public Function ExcluirPatrimonioDepreciacao(codEmpresa As Short, codObra As String, codProcesso As Integer, codPatrimonio As Integer) As Comp.ResultadoExecucao

        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
        Dim gerPatrimonio = New Comp.GerPatrimonio

        Try

            resultado = gerPatrimonio.ExcluirDepreciacaoPatrimonio(codEmpresa, codObra, codProcesso, codPatrimonio)

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Thin wrapper over GerPatrimonio.ExcluirPatrimonioHorasServ, called for each record before
    ''' its parent row is deleted.
    ''' </summary>
    Public Function ExcluirPatrimonioHorasServ(codPatrimonio As Integer) As Comp.ResultadoExecucao

        Dim gerPatrimonio As New Comp.GerPatrimonio
        Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao

        Try

            resultado = gerPatrimonio.ExcluirPatrimonioHorasServ(codPatrimonio)

            Return resultado

        Catch ex As Exception
            resultado.Sucesso = False
            Throw
        End Try

    End Function

#Region "FVM"

    ''' <summary>
    ''' Returns an empty string when no material control record matches the origin, and a fixed
    ''' refusal message otherwise. Callers test the string for emptiness rather than receiving a
    ''' ResultadoExecucao.
    ''' </summary>
    Public Function ValidarFvmCadastrada(empresa As Short, obra As String, origem As String) As String

        Dim msgRegistro As String = ""
        Dim genFVM As New Comp.GerFVM
        Dim regControl As New Repositorio.RegistroControleMaterial

        Try

            If ConsultarChaveOrigemFVM(empresa, obra, origem).RowCount > 0 Then
                msgRegistro = "Só é permitido o cadastro da FVM para múltiplos insumos selecionados, quando não houver a FVM cadastrada para nenhum deles!"
            End If

            Return msgRegistro

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the material control records for a company, work and origin, combining the conditions
    ''' with AND. The loaded repository is returned so callers can read RowCount or the rows.
    ''' </summary>
    Public Function ConsultarChaveOrigemFVM(empresa As Integer, obra As String, origem As String) As Repositorio.RegistroControleMaterial

        Dim registro As New Repositorio.RegistroControleMaterial

        Try
            With registro
                .Where.Emp_ContMat.Value = empresa
                .Where.Obra_ContMat.Value = obra
                ' The origin is matched with LIKE, so any wildcard characters the caller places in
                ' origem act as a pattern.
                .Where.Origem_ContMat.Operator = DAL.WhereParameter.Operand.LIKE_
                .Where.Origem_ContMat.Value = origem
                .Query.Load("AND")
            End With

            Return registro

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
