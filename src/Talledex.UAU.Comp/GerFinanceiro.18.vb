' Maintains the installments of a payment process. Old installments and everything tied to them
' are deleted, the regenerated installments and their discounts and medição links are written, and
' a comment describing the change is recorded. GravarDadosParcelas writes the new installments
' through GerProcessoPagamento. For processes whose document type is RelAdm or FaturaServico, it
' also creates medição discounts on the parent process through GravarDescontoProcessoVinculado,
' which calls VerificarSeProcTemVinculado and then VincularProcessoAoRelAdmObra to copy
' RelAdmObraProcVinc links onto the child installment. The methods keep no state between calls;
' each creates its repository and manager objects locally. SQL text is built with String.Format,
' doubling single quotes in text values and writing decimals with the invariant culture.
Imports API = Talledex.UAU.API
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.DirectoryServices.AccountManagement
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports System.Text

Partial Public Class GerFinanceiro

#Region "Manutenção de Parcelas"

#Region "Acrescimo/Desconto"

    ''' <summary>
    ''' Carries a parent-process discount over to a regenerated installment of the linked child
    ''' process. Nothing happens when no linked discount is found. If the discount already points at
    ''' this installment number, only its value is updated. Otherwise a new discount row is copied
    ''' from the parent row with the new value, and the parent's RelAdm links are copied to the new
    ''' child installment.
    ''' </summary>
    Public Sub AtualizarDescontoVinculadoManutencaoParcela(ByVal parcela As Parc_ProcInfo)
        'Duas situações: 
        '1) Procurar o processo pai vinculado

        Dim acrescDescProc As AcrescDesc_Proc = New AcrescDesc_Proc()
        ' Filled only in the branch that creates a new discount; the update branch writes SQL
        ' directly.
        Dim acrescDescProcFilho As AcrescDesc_ProcInfo = New AcrescDesc_ProcInfo()
        Dim gerProcessoPagamento As GerProcessoPagamento = New GerProcessoPagamento()

        Try
            ' All later decisions read columns from this result through GetColumn, so the branches
            ' below depend on the row it exposes.
            acrescDescProc = gerProcessoPagamento.ConsultarDescontosProcessoVinculado(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc)

            ' An empty result means the process has no linked discount, and the installment is
            ' left without one.
            If acrescDescProc.RowCount > 0 Then

                'Se a parcela gerada for igual a parcela do desconto vinculadado, só atualiza o desconto de acordo com a parcela
                If acrescDescProc.GetColumn("NumParcFilho_Acd") = parcela.NumParc_Proc Then

                    Dim sql As String
                    ' The update is keyed by the parent row's process and installment, by its
                    ' NumeroFilho_acd as Numero_Acd, and by Tipo_Acd = 1. The value is formatted
                    ' with InvariantCulture so 1234.5 is written as 1234.5, not 1234,5, which SQL
                    ' would read as two values.
                    sql = String.Format("UPDATE AcrescDesc_Proc SET NumParcFilho_Acd = {0},
                                                    Valor_Acd = {1}
                                                    WHERE Empresa_Acd = {2}
                                                    AND Obra_Acd = '{3}'
                                                    AND NumProc_Acd = {4} 
                                                    And NumParc_Acd = {5}
                                                    AND Numero_Acd = {6} 
                                                    AND Tipo_Acd = 1 ",
                                        parcela.NumParc_Proc,
                                        parcela.ValorParc_Proc.ToString(System.Globalization.CultureInfo.InvariantCulture),
                                        parcela.Empresa_proc,
                                        Replace(parcela.Obra_Proc, "'", "''"),
                                        acrescDescProc.GetColumn("NumProc_acd"),
                                        acrescDescProc.GetColumn("NumParc_acd"),
                                        acrescDescProc.GetColumn("NumeroFilho_acd"))

                    acrescDescProc.ExecuteSql(sql)

                    'Cria um novo desconto caso a parcela seja diferente
                Else
                    ' The new discount number is one above the parent row's number, or one above
                    ' NumeroFilho_Acd when Numero_Acd is 0. For example, Numero_Acd 0 with
                    ' NumeroFilho_Acd 3 gives 4, and Numero_Acd 5 gives 6. An empty history,
                    ' False, 0 and 0 make MontarInfoAcrescDescProc leave HistLanc unset and store
                    ' NumDev and NumEdm as null.
                    acrescDescProcFilho = MontarInfoAcrescDescProc(parcela.Empresa_proc,
                                                                   IIf(acrescDescProc.GetColumn("Numero_Acd") = 0, acrescDescProc.GetColumn("NumeroFilho_Acd"), acrescDescProc.GetColumn("Numero_Acd")) + 1,
                                                                   acrescDescProc.GetColumn("NumProc_acd"),
                                                                   acrescDescProc.GetColumn("NumParc_acd"),
                                                                   acrescDescProc.GetColumn("Obra_acd"),
                                                                   acrescDescProc.GetColumn("Tipo_acd"),
                                                                   acrescDescProc.GetColumn("Modo_acd"),
                                                                   acrescDescProc.GetColumn("Descricao_acd"),
                                                                   parcela.ValorParc_Proc,
                                                                   acrescDescProc.GetColumn("data_acd"),
                                                                   acrescDescProc.GetColumn("Cap_acd") & "",
                                                                   parcela.Num_Proc,
                                                                   parcela.NumParc_Proc,
                                                                   acrescDescProc.GetColumn("ObraFilho_acd"),
                                                                   acrescDescProc.GetColumn("UsrCad_acd"),
                                                                   acrescDescProc.GetColumn("ModoOrigem_acd"),
                                                                   acrescDescProc.GetColumn("DataCad_acd"),
                                                                   "",
                                                                   acrescDescProc.GetColumn("TipoAcrescDesc_acd"),
                                                                   False,
                                                                   0,
                                                                   0)

                    ' The row must be written before the links are copied, so that the child
                    ' installment has its discount before it gains RelAdm links.
                    gerProcessoPagamento.GravarAcrescDescProc(acrescDescProcFilho)

                    ' Passes the parent's process and installment as the source and the
                    ' regenerated installment as the child to receive copies of the parent's
                    ' RelAdmObraProcVinc links.
                    VerificarSeProcTemVinculado(parcela.Empresa_proc, acrescDescProc.GetColumn("Obra_acd"), acrescDescProc.GetColumn("NumProc_acd"), acrescDescProc.GetColumn("NumParc_acd"), parcela.Num_Proc, parcela.NumParc_Proc)

                End If
            End If

        Catch ex As Exception
            ' Rethrows unchanged; the Try blocks in this file add no handling of their own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Verifica se possui notas fiscais vinculado ao processo atual.
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa do processo atual</param>
    ''' <param name="processo">Numero do processo atual</param>
    Public Sub VerificarSeProcTemVinculado(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer, ByVal processoFilho As Integer, ByVal parcelaFilho As Integer)

        ' The parent installment is identified by company, obra, process and installment number.
        ' The link values are read from the loaded result and inserted again under the child
        ' process and installment.
        Dim sSql As New StringBuilder()
        Dim relAdmObraProc As New RelAdmObraProc()

        Try
            sSql.AppendLine(String.Format(" SELECT * FROM RelAdmObraProcVinc
                              WHERE Empresa_RelProcVinc = {0}
                              AND ObraProc_RelProcVinc = '{1}'
                              AND NumProc_RelProcVinc = {2}
                              And NumParc_RelProcVinc = {3}", empresa, Replace(obra, "'", "''"), processo, parcela))

            ' Loads the RelAdmObraProcVinc rows of the parent installment so their columns can be
            ' copied.
            relAdmObraProc.loadDefaultView(sSql.ToString)

            ' A child process or installment of 0 means there is no target, so no link is copied.
            ' The operator is And, so all three conditions are evaluated every time.
            If relAdmObraProc.RowCount > 0 And processoFilho <> 0 And parcelaFilho <> 0 Then
                VincularProcessoAoRelAdmObra(empresa, obra, relAdmObraProc.GetColumn("NumProc_RelProcVinc"), relAdmObraProc.GetColumn("NumParc_RelProcVinc"), relAdmObraProc.GetColumn("NumNfe_RelProcVinc"), relAdmObraProc.GetColumn("ObraRelAdm_RelProcVinc"), relAdmObraProc.GetColumn("NumRelAdm_RelProcVinc"), processoFilho, parcelaFilho)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one RelAdmObraProcVinc row that ties a RelAdm, note and parent installment to a
    ''' linked process and installment. There is no existence check, so calling it twice with the
    ''' same values issues two inserts.
    ''' </summary>
    Public Sub VincularProcessoAoRelAdmObra(ByVal empresa As Short, ByVal obraProc As String, ByVal numProcRel As Integer, ByVal parcRel As Integer, ByVal numNfeRel As Integer, ByVal obraRel As String, ByVal numRelAdm As Integer, ByVal procVinc As Integer, ByVal parcVinc As Integer)

        Dim sSql As New StringBuilder()
        Dim relAdmObraProc As New RelAdmObraProc()

        Try

            ' procVinc and parcVinc go into the NumProcVinc_ProcParVinc and
            ' NumParcProcVinc_ProcParVinc columns. Both obra values have quotes doubled, so "O'B"
            ' becomes 'O''B'.
            sSql.AppendLine(String.Format(" INSERT INTO RelAdmObraProcVinc(Empresa_RelProcVinc, ObraProc_RelProcVinc, NumProc_RelProcVinc, 
                                NumParc_RelProcVinc, NumNfe_RelProcVinc, ObraRelAdm_RelProcVinc, NumRelAdm_RelProcVinc,  
                                NumProcVinc_ProcParVinc, NumParcProcVinc_ProcParVinc) 
                                VALUES( 
                                {0},
                                '{1}',
                                {2},
                                {3},
                                {4},
                                '{5}',
                                {6},
                                {7},
                                {8})",
                                empresa,
                                Replace(obraProc, "'", "''"),
                                numProcRel,
                                parcRel,
                                numNfeRel,
                                Replace(obraRel, "'", "''"),
                                numRelAdm,
                                procVinc,
                                parcVinc))

            relAdmObraProc.ExecuteSql(sSql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an AcrescDesc_ProcInfo in memory from the arguments without touching the database.
    ''' The caller persists it, as AtualizarDescontoVinculadoManutencaoParcela does through
    ''' GravarAcrescDescProc.
    ''' </summary>
    Public Function MontarInfoAcrescDescProc(ByVal empresa As Short,
                               ByVal numDesconto As Integer,
                               ByVal processo As Integer,
                               ByVal parcela As Short,
                               ByVal obra As String,
                               ByVal tipo As Byte,
                               ByVal modo As Byte,
                               ByVal descricao As String,
                               ByVal valor As Double,
                               ByVal data As DateTime,
                               ByVal cap As String,
                               ByVal numProcFilho As Integer,
                               ByVal numParcFilho As Integer,
                               ByVal obraFilho As String,
                               ByVal usrCad As String,
                               ByVal modoOrigem As Byte,
                               ByVal dataCad As DateTime,
                               ByVal histLanc As String,
                               ByVal tipoAcrescDesc As Byte,
                               ByVal descCompensacao As Boolean,
                               ByVal numDev As Integer,
                               ByVal numEdm As Integer) As AcrescDesc_ProcInfo
        Dim localInfo As New AcrescDesc_ProcInfo()

        Try
            localInfo.Empresa_acd = empresa
            localInfo.Numero_acd = numDesconto
            localInfo.NumProc_acd = processo
            localInfo.NumParc_acd = parcela
            localInfo.Obra_acd = obra
            localInfo.Tipo_acd = tipo
            localInfo.Modo_acd = modo
            localInfo.Descricao_acd = descricao
            localInfo.Valor_acd = valor
            localInfo.Data_acd = data
            localInfo.Cap_acd = cap
            localInfo.NumProcFilho_Acd = numProcFilho
            localInfo.NumParcFilho_Acd = numParcFilho
            localInfo.ObraFilho_Acd = obraFilho
            localInfo.UsrCAd_Acd = usrCad
            localInfo.ModoOrigem_Acd = modoOrigem
            localInfo.DAtaCad_Acd = dataCad
            ' An empty history leaves HistLanc_acd untouched instead of storing an empty string.
            If histLanc <> "" Then
                localInfo.HistLanc_acd = histLanc
            End If
            localInfo.TipoAcrescDesc_acd = tipoAcrescDesc

            If Not IsNothing(descCompensacao) Then
                localInfo.DescCompensacao_acd = descCompensacao
            Else
                localInfo.SetColumnNull("DescCompensacao_acd")
            End If

            ' A NumDev of 0 is stored as null rather than 0; NumEdm below follows the same rule.
            If numDev <> 0 Then
                localInfo.NumDev_acd = numDev
            Else
                localInfo.SetColumnNull("NumDev_acd")
            End If

            If numEdm <> 0 Then
                localInfo.NumEdm_acd = numEdm
            Else
                localInfo.SetColumnNull("NumEdm_acd")
            End If

            ' Anexos_acd always starts null on a newly built discount.
            localInfo.SetColumnNull("Anexos_acd")

            Return localInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes the medição discounts of one installment, then its ParcProcMedicao link, and only
    ''' when such a link exists for the given contract and medição. With procVinculado, only Tipo 1
    ''' rows where the installment is the child are deleted. Otherwise only Tipo 0 rows where it is
    ''' the main installment are deleted.
    ''' </summary>
    Private Sub ExcluirAcrescimoMedicao(empresa As Short, processo As Integer, parcela As Integer, procVinculado As Boolean, contrato As Integer, medicao As Integer)
        Dim sSql As New StringBuilder()
        Dim gerProcessoPagamento As New GerProcessoPagamento()
        Dim parcProcMedicao As New ParcProcMedicao()
        Dim gerMedicao As New GerMedicao()
        Dim filtroTipoAcrscDesc As String

        Try
            ' CodMed_Proc and Contrato_Proc from this result, not the contrato and medicao
            ' arguments, scope the DELETE below.
            parcProcMedicao = gerProcessoPagamento.ConsultarParcProcMedicaoPorParcela(empresa, processo, parcela, contrato, medicao)

            If parcProcMedicao.RowCount > 0 Then
                If procVinculado Then
                    filtroTipoAcrscDesc = String.Format(" AND Tipo_Acd = 1 AND NumProcFilho_Acd = {0} AND NumParcFilho_Acd = {1}", processo, parcela)
                Else
                    filtroTipoAcrscDesc = String.Format(" AND Tipo_Acd = 0 AND NumProc_Acd = {0} AND NumParc_Acd = {1}", processo, parcela)
                End If

                sSql.AppendLine(String.Format("DELETE FROM AcresDescMedicao
                             WHERE Empresa_Acd = {0}
                             AND CodMed_Acd = {1} 
                             AND Contrato_Acd = {2} ", empresa, parcProcMedicao.CodMed_Proc, parcProcMedicao.Contrato_Proc))

                ' The filter is appended after the WHERE clause; the line break AppendLine adds is
                ' ordinary SQL whitespace.
                sSql.AppendLine(filtroTipoAcrscDesc)

                parcProcMedicao.ExecuteSql(sSql.ToString())
                ' The medição link is removed after its discounts, once the DELETE has used CodMed
                ' and Contrato.
                gerMedicao.ExcluirParcProcMedicao(empresa, parcProcMedicao.Contrato_Proc, parcProcMedicao.CodMed_Proc, processo, parcela)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes every Prorroga row of one installment, identified by company, obra, process and
    ''' installment number; the obra value has its quotes doubled.
    ''' </summary>
    Public Sub ExcluirProrroga(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer)
        Dim sSql As New StringBuilder()
        Dim prorroga As New Prorroga()

        Try

            sSql.AppendLine(String.Format(" DELETE FROM Prorroga
                            WHERE Empresa_Pro = {0}
                            And Obra_Pro = '{1}'
                            And NumProc_Pro =  {2}
                            AND NumParc_Pro = {3}",
                            empresa,
                            Replace(obra, "'", "''"),
                            processo,
                            parcela))

            prorroga.ExecuteSql(sSql.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Grava as parcelas geradas na manutenção de parcelas
    ''' </summary>
    ''' <param name="dadosParcelasSimuladas"></param>
    Private Function GravarDadosParcelas(dadosParcelasSimuladas As ProcessoPagamento, listaParcelasExistentes As List(Of Parc_ProcInfo), usuario As String) As ResultadoExecucao
        ' Writes the installments produced by maintenance and their dependent records, in this
        ' order: installments, medição links, discounts, linked-process medição discounts, medição
        ' discounts, per-installment discount updates, fiscal notes, history and atendimento
        ' links. listaParcelasExistentes must have at least one item, because its first element
        ' identifies the process.
        Dim resultado As New ResultadoExecucao()
        Dim gerProcessoPagamento As New GerProcessoPagamento()
        Dim vinculadoComMedicao As Boolean
        Dim gerAtendimento As New GerAtendimento()

        Try
            resultado.Sucesso = True

            ' An empty installment list returns failure with a message before anything is written.
            If Not Information.IsNothing(dadosParcelasSimuladas) AndAlso dadosParcelasSimuladas.ListaParcProc.Count = 0 Then
                resultado.AddMensagem("Selecione as parcelas para geração.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' A failed installment write returns at once, so none of the dependent records are
            ' written.
            resultado = gerProcessoPagamento.GravarParcelasProcessoPagamento(dadosParcelasSimuladas.Dados_proc, dadosParcelasSimuladas.ListaParcProc, True, True, Nothing)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' From here resultado holds the outcome of GravarParcProcMedicao, which is what the
            ' caller receives if no exception occurs.
            resultado = gerProcessoPagamento.GravarParcProcMedicao(dadosParcelasSimuladas.ListaParcProcMedicao)

            gerProcessoPagamento.GravarAcrescimoProcessoPagamento(dadosParcelasSimuladas.listaAcrescDesc, False)

            ' The document type is read from the process of the first existing installment. RelAdm
            ' or FaturaServico marks a process linked with medição, which enables the parent
            ' discounts below and changes how discounts are updated.
            vinculadoComMedicao = {TipoDocumento.RelAdm, TipoDocumento.FaturaServico}.Contains(gerProcessoPagamento.ConsultarDadosProcPorChave(listaParcelasExistentes(0).Empresa_proc, listaParcelasExistentes(0).Obra_Proc, listaParcelasExistentes(0).Num_Proc).TipoDoc_Proc)

            If vinculadoComMedicao Then
                GravarDescontoProcessoVinculado(dadosParcelasSimuladas.ListaParcProcMedicao, dadosParcelasSimuladas.ListaParcProc(0).Obra_Proc)
            End If

            GravarAcresDescMedicao(dadosParcelasSimuladas.listaAcrescDescMedicao)

            For Each erParcProc In dadosParcelasSimuladas.ListaParcProc
                ' Every call receives the first new installment's number alongside the current
                ' one. A null contract or medição on the process is passed as 0.
                AtualizarDescontosManutencaoParcela(dadosParcelasSimuladas.ListaParcProc(0).NumParc_Proc, listaParcelasExistentes, vinculadoComMedicao, erParcProc, If(dadosParcelasSimuladas.Dados_proc.IsColumnNull("Contrato_Proc"), 0, dadosParcelasSimuladas.Dados_proc.Contrato_Proc), If(dadosParcelasSimuladas.Dados_proc.IsColumnNull("CodMed_Proc"), 0, dadosParcelasSimuladas.Dados_proc.CodMed_Proc))
            Next

            gerProcessoPagamento.GravarNotFiscProc(dadosParcelasSimuladas)
            gerProcessoPagamento.GravarHistoricoProcesso(dadosParcelasSimuladas)

            ' Atendimento links move from the old installments to the new ones only after
            ' everything else has been written.
            gerAtendimento.RefazerVinculoAtendimentoParcela(listaParcelasExistentes, dadosParcelasSimuladas.ListaParcProc, usuario)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each medição installment, finds the parent process and its installment and copies the
    ''' parent's RelAdm links to the child. It then inserts a Tipo 1, Modo 1 medição discount on the
    ''' parent, valued at the child installment and pointing back to the child's process and
    ''' installment.
    ''' </summary>
    Public Sub GravarDescontoProcessoVinculado(ByVal listaParcela As List(Of ParcProcMedicaoInfo), ByVal obra As String)
        Dim gerProcessoPagamento As New GerProcessoPagamento()
        Dim numDesc As Integer
        Dim parcProc As New Parc_Proc()
        Dim sSql As New StringBuilder()
        Dim acrescDescMedicao As New AcresDescMedicao()
        Dim numProcPai As Integer
        Dim parcProcPai As Integer

        Try
            For Each item In listaParcela
                ' The builder is reused across items; without clearing it, each ExecuteSql would
                ' re-run the inserts of earlier items.
                sSql.Clear()

                'Pega o processo pai do processo vinculado
                numProcPai = gerProcessoPagamento.BuscarProcessoPai(item.Empresa_Proc, obra, item.Num_Proc)
                'Consulta o valor do processo
                parcProc = gerProcessoPagamento.ConsultarParcProcPorProcessos(item.Empresa_Proc, obra, CStr(numProcPai))

                ' NumParc_Proc is read from the row the result exposes.
                If parcProc.RowCount > 0 Then
                    parcProcPai = parcProc.NumParc_Proc
                End If

                'Verifica se o processo pai tem desconto lançado na medição
                numDesc = gerProcessoPagamento.ConsultarUltimoDescontoParcMedicao(item.Empresa_Proc, item.Contrato_Proc, numProcPai)
                ' The parent installment number must be known before its links are copied to the
                ' child installment.
                VerificarSeProcTemVinculado(item.Empresa_Proc, obra, numProcPai, parcProcPai, item.Num_Proc, item.NumParc_Proc)

                'Gera novo desconto do item pai
                sSql.AppendLine(" INSERT INTO AcresDescMedicao ( Empresa_Acd, contrato_Acd, CodMed_Acd, Num_Acd, NumProc_Acd, NumParc_Acd, Tipo_Acd, Modo_Acd, Valor_Acd, NumProcFilho_Acd, NumParcFilho_Acd) VALUES")
                ' The discount number comes from ConsultarUltimoDescontoParcMedicao as returned.
                ' The value uses InvariantCulture so the decimal separator is a dot.
                sSql.AppendLine(String.Format(" ( {0}, {1}, {2}, {3}, {4}, {5}, 1, 1, {6}, {7}, {8} )",
                                            item.Empresa_Proc,
                                            item.Contrato_Proc,
                                            item.CodMed_Proc,
                                            numDesc,
                                            numProcPai,
                                            parcProcPai,
                                            item.ValorParc_Proc.ToString(System.Globalization.CultureInfo.InvariantCulture),
                                            item.Num_Proc,
                                            item.NumParc_Proc))

                acrescDescMedicao.ExecuteSql(sSql.ToString())
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each old installment and its dependents, with every linked record removed before the
    ''' installment row itself. The result reports success unless an exception is thrown.
    ''' </summary>
    Private Function ExcluirVinculoParcelaAntiga(ByVal listaParcela As List(Of Parc_ProcInfo), ByVal contrato As Integer, ByVal medicao As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim gerProcessoPagamento As New GerProcessoPagamento()
        Dim prefixoChavePesquisa As String
        Dim vinculadoComMedicao As Boolean

        Try
            resultado.Sucesso = True
            vinculadoComMedicao = False

            ' vinculadoComMedicao is recomputed for every installment, so installments of
            ' different processes are judged separately.
            For Each parcela In listaParcela
                'Excluir vínculos processo e processo periodico
                gerProcessoPagamento.ExcluirRelAdmObraProcVinc(parcela.Empresa_proc, parcela.Obra_Proc, 0, parcela.Num_Proc, parcela.NumParc_Proc)

                'Exclui Vínculo Relação Administrativa
                gerProcessoPagamento.ExcluirRelAdmObraProcVinc(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, 0, parcela.NumParc_Proc)

                'Excluir vínculo entrada nota fiscal de compra
                gerProcessoPagamento.ExluirNotaFiscalEntradaProc(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)

                'Exclui acréscimo/desconto
                gerProcessoPagamento.ExcluirAcresDescProc(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc, 0)

                ' Same document-type rule as in GravarDadosParcelas: RelAdm or FaturaServico marks
                ' a process linked with medição.
                vinculadoComMedicao = {TipoDocumento.RelAdm, TipoDocumento.FaturaServico}.Contains(gerProcessoPagamento.ConsultarDadosProcPorChave(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc).TipoDoc_Proc)

                'Se o processo tem vinculo com processo filho também tem que ser excluido
                If vinculadoComMedicao Then
                    ' Linked processes also lose the Tipo 1 discounts where this installment is
                    ' the child.
                    gerProcessoPagamento.ExcluirAcresDescProcVinc(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc, 1)
                End If

                'Monta prefixo do chave de pesquisa do anexo de acordo com a parcela
                prefixoChavePesquisa = String.Format("ACRESDESC %-0-{0}-{1}-{2}", parcela.NumParc_Proc, parcela.Obra_Proc, parcela.Num_Proc)

                'Excluir todos os anexos do Acres/Desc do processo
                ExcluirAnexosDescontosParcela(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc, prefixoChavePesquisa)

                'Excluir Acrescimo/Desconto Medicao
                ExcluirAcrescimoMedicao(parcela.Empresa_proc, parcela.Num_Proc, parcela.NumParc_Proc, vinculadoComMedicao, contrato, medicao)

                ' The link is removed here for the given contract and medição;
                ' ExcluirAcrescimoMedicao above removes its discounts first.
                gerProcessoPagamento.ExcluirParcProcMedicaoPorParcela(parcela.Empresa_proc, parcela.Num_Proc, parcela.NumParc_Proc, contrato, medicao)

                'Excluir todos os vencimentos existente na parcela do processo
                gerProcessoPagamento.ExcluirVencimentosProcesso(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)

                'Excluir Prorrogação
                ExcluirProrroga(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)

                'Excluir Parcela
                gerProcessoPagamento.ExcluirParcProcPorParcela(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records one internal comment listing the altered and the generated installments, keyed
    ''' "PROCESSO {process}-{obra}" from the first altered installment. With an empty altered list,
    ''' the key uses process 0 and an empty obra, and the company is 0.
    ''' </summary>
    Public Sub GravarComentarioManutencaoParcela(listaParcelasAlteradas As List(Of Parc_ProcInfo), listaParcelasGeradas As List(Of Parc_ProcInfo), usuario As String)
        Dim sSql As New StringBuilder()
        Dim chave As String
        Dim serAnexo As New GerAnexo()
        Dim numProc As Integer
        Dim obraProc As String = String.Empty
        Dim empresaProc As Short

        Try
            If listaParcelasAlteradas.Count > 0 Then
                numProc = listaParcelasAlteradas(0).Num_Proc
                obraProc = listaParcelasAlteradas(0).Obra_Proc
                empresaProc = listaParcelasAlteradas(0).Empresa_proc
            End If

            chave = String.Format("PROCESSO {0}-{1}", numProc, obraProc)

            sSql.AppendLine("Foi realizado manutenção na(s) parcela(s) do processo:")
            sSql.AppendLine()
            sSql.AppendLine("****** Alterada(s) ******")
            For Each parcela In listaParcelasAlteradas
                ' The value uses FormatNumber with two decimals in the current culture. The due
                ' date goes through CStr and Date.Parse before being written as dd/MM/yyyy, so
                ' parsing follows the current culture as well.
                sSql.AppendLine(String.Format("Parc.: {0}      Valor: {1}              Dt. Venc.: {2}", parcela.NumParc_Proc, FormatNumber(parcela.ValorParc_Proc, 2), Date.Parse(CStr(parcela.DtVencParc_Proc)).ToString("dd/MM/yyyy")))
            Next
            sSql.AppendLine("******  Gerada(s)  ******")
            For Each parcela In listaParcelasGeradas
                sSql.AppendLine(String.Format("Parc.: {0}      Valor: {1}              Dt. Venc.: {2}", parcela.NumParc_Proc, FormatNumber(parcela.ValorParc_Proc, 2), Date.Parse(CStr(parcela.DtVencParc_Proc)).ToString("dd/MM/yyyy")))
            Next
            sSql.AppendLine("******  Origem  ******")
            sSql.AppendLine("API - Manutenção de parcela")

            ' The user is uppercased, so a null usuario throws here.
            serAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, chave, sSql.ToString(), Date.Now, usuario.ToUpper(), empresaProc, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' Links the new comment attachment to the process key and its company.
            serAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, chave, CStr(empresaProc), True)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#End Region

End Class
