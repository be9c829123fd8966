' Validates and updates payment processes, each identified by company, work and process number,
' using generated data-access objects and SQL text. The Validar functions run one query, or one
' query per parcel, and set Sucesso when the condition they look for is found. The two Consultar
' functions that build SQL set Sucesso only when their query returns no rows.
' AtualizarProcessoPagamento drives the update path: it renumbers additions/discounts whose number
' and type repeat, moves them onto one parcel, and then writes items, their SI details and parcels
' in that order, stopping at the first failed step. In all SQL text, text values have single
' quotes doubled and numeric keys are formatted as they are.
Imports Talledex.UAU.Repositorio
Imports System.Text

Imports Talledex.UAU.DAL


Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Joins the paid entries of the process to DadosProcParam on company, work and process number.
    ''' Sucesso is True and the "paid" message is set when at least one joined row has
    ''' Adiantamento_ProcPar different from 1.
    ''' </summary>
    Public Function ValidarProcessoAntecipadoPago(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objContasPagar As New ContasPagas
            Dim dadosProc As New DadosProcParam
            Dim adiantamentoProc As WhereParameter
            Dim processoEstaPago As Boolean = False

            objContasPagar.Query.AddResultColumn("NumProc_Pag")
            objContasPagar.Query.AddResultColumn("Adiantamento_ProcPar")
            objContasPagar.Joins.Add("DadosProcParam", JoinParameter.enumJoinType.Inner)
            objContasPagar.Joins("DadosProcParam").Empresa_pag.JoinColumn = "Empresa_ProcPar"
            objContasPagar.Joins("DadosProcParam").ObraProc_Pag.JoinColumn = "Obra_ProcPar"
            objContasPagar.Joins("DadosProcParam").NumProc_Pag.JoinColumn = "NumProc_ProcPar"
            objContasPagar.Where.Empresa_pag.Value = codEmpresa
            objContasPagar.Where.ObraProc_Pag.Value = codObra
            objContasPagar.Where.NumProc_Pag.Value = numProcesso

            ' The condition is taken from a separate DadosProcParam instance with UseParameter off
            ' and added to the ContasPagas query, so it applies to the joined table's column
            ' rather than to a ContasPagas column.
            adiantamentoProc = dadosProc.Where.TearOff.Adiantamento_ProcPar
            adiantamentoProc.UseParameter = False
            adiantamentoProc.Operator = WhereParameter.Operand.Different
            adiantamentoProc.Value = 1

            objContasPagar.Query.AddWhereParemeter(adiantamentoProc)


            objContasPagar.Query.Load("AND")

            If objContasPagar.RowCount > 0 Then
                processoEstaPago = True
            End If

            If processoEstaPago Then
                resultado.Mensagem = "Processo antecipado está já esta pago."
            Else
                resultado.Mensagem = "Processo antecipado não está já esta pago."
            End If
            resultado.Sucesso = processoEstaPago
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs one TributoVincProc query per parcel of the list. Sucesso is True when any parcel has
    ''' at least one linked tax row.
    ''' </summary>
    Public Function ValidarVinculoGPSPorParcelasProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer, ByVal listasParcela As ParcelasDeProcessos) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim objTributoVincProc As New TributoVincProc
            Dim processoComVinculoGps As Boolean = False
            Dim listParcProcInfo = listasParcela.listProcessoOriginalPreDiv.ToList
            Dim numeroParcela As Integer
            Dim parcComVinculo As Integer

            If Not IsNothing(listParcProcInfo) Then
                ' The loop does not stop at the first match, so every parcel is queried and
                ' parcComVinculo ends as the last linked parcel in list order. For example,
                ' parcels 1, 2 and 3 with links on 1 and 3 report parcel 3 in the message.
                For Each parcProcInfo In listParcProcInfo
                    numeroParcela = parcProcInfo.NumParc_Proc
                    If ConsultarTributoVincProc(codEmpresa, codObra, numProcesso, numeroParcela).RowCount > 0 Then
                        processoComVinculoGps = True
                        parcComVinculo = numeroParcela

                    End If
                Next
            End If

            If processoComVinculoGps Then
                resultado.Mensagem = "Processo com algumas parcelas que têm vinculo com um tributo - Parcela: " & parcComVinculo
            Else
                resultado.Mensagem = "Processo com nenhuma das parcelas que têm vinculo com um tributo"
            End If
            resultado.Sucesso = processoComVinculoGps
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the NumTri_tvp values of the tax links that match all four keys. The loaded object is
    ''' returned through the function name, and callers use only its RowCount.
    ''' </summary>
    Private Function ConsultarTributoVincProc(empresa As Integer, obra As String, processo As Integer, parcela As Integer) As TributoVincProc
        Try
            ConsultarTributoVincProc = New TributoVincProc
            ConsultarTributoVincProc.Query.AddResultColumn("NumTri_tvp")

            ConsultarTributoVincProc.Where.Empresa_tvp.Value = empresa
            ConsultarTributoVincProc.Where.ObraProc_tvp.Value = obra
            ConsultarTributoVincProc.Where.NumProc_tvp.Value = processo
            ConsultarTributoVincProc.Where.NumParcProc_tvp.Value = parcela

            ConsultarTributoVincProc.Query.Load("AND")

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is True when the listed parcels of the process are linked to more than one distinct
    ''' fiscal document number.
    ''' </summary>
    Public Function ValidarVinculosDocFiscaisDifPorParcelasProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer, ByVal listasParcela As ParcelasDeProcessos) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim numeroParcela As Integer
            Dim docFiscalProc As New Notfisc_Proc
            Dim strNumParcProc As String = ""
            Dim processoComDocFiscalDif As Boolean = False
            Dim listParcProcInfo = listasParcela.listProcessoOriginalPreDiv.ToList

            If Not IsNothing(listParcProcInfo) Then
                For Each itemParcProc In listParcProcInfo
                    ' Builds a comma-separated list such as "1,2,3," for the In filter. CInt drops
                    ' any fraction of the parcel number before it is appended.
                    strNumParcProc &= CInt(itemParcProc.NumParc_Proc) & ","
                Next

                ' Without this guard an empty list would call Mid with a length of -1, which
                ' throws. With the guard, the string stays empty and only a non-empty string loses
                ' its trailing comma.
                If Trim(strNumParcProc) <> "" Then
                    strNumParcProc = Mid(strNumParcProc, 1, Len(strNumParcProc) - 1)
                End If

                With docFiscalProc
                    .Query.AddResultColumn("NumNfe_Proc")
                    ' Distinct makes RowCount count different NumNfe_Proc values rather than rows.
                    ' For example, parcels 1 and 2 linked to notes 100 and 101 give two rows and a
                    ' True result, while both linked to note 100 give one row and False.
                    .Query.Distinct = True
                    .Where.Empresa_proc.Value = codEmpresa
                    .Where.Obra_Proc.Value = codObra
                    .Where.Num_Proc.Value = numProcesso
                    .Where.NumParc_Proc.Operator = WhereParameter.Operand.In
                    .Where.NumParc_Proc.Value = strNumParcProc
                    .Query.Load("AND")
                End With

                If docFiscalProc.RowCount > 1 Then
                    processoComDocFiscalDif = True
                End If
            End If

            If processoComDocFiscalDif Then
                resultado.Mensagem = "Processo com documentos fiscais diferentes vínculados as parcelas"
            Else
                resultado.Mensagem = "Processo sem documentos fiscais diferentes vínculados as parcelas"
            End If

            resultado.Sucesso = processoComDocFiscalDif

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Selects the fiscal notes of the process whose note number is the entry note of a material
    ''' return that is not excluded and that has an item pointing at the same process. Sucesso is
    ''' set to True only when nothing is found; otherwise the result is returned as it was
    ''' constructed.
    ''' </summary>
    Public Function ConsultarVinculoProcessoNF(ByVal empresa As Short, ByVal obra As String, ByVal numProc As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim sql As String = ""
        Dim dvm As New DevolucaoMaterial
        Try
            sql = String.Format("SELECT nfp.*
                    FROM   Notfisc_Proc AS nfp
                    INNER JOIN DevolucaoMaterial  AS dm
                    ON  nfp.Empresa_proc = dm.Empresa_devm
                    AND nfp.NumNfe_Proc = dm.NumNfEnt_devm
                    INNER JOIN ItensDevolucaoMaterial 
                    ON ItensDevolucaoMaterial.NumDev_idm = dm.Num_devm     
                    WHERE  nfp.Empresa_proc = {0}
                    AND nfp.Obra_Proc = '{1}'
                    AND nfp.Num_Proc = {2}
                    AND dm.Excluido_devm = 0
                    AND ItensDevolucaoMaterial.NumProc_idm = nfp.Num_Proc", empresa, Replace(obra, "'", "''"), numProc)

            dvm.loadDefaultView(sql.ToString)
            If dvm.RowCount = 0 Then retorno.Sucesso = True

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for non-excluded material returns with Operacao_devm other than 0 whose items
    ''' reference the process, joined to the process's fiscal-note links. With no rows Sucesso
    ''' becomes True; otherwise Mensagem carries Num_devm of the view's current row, with Sucesso
    ''' left as constructed.
    ''' </summary>
    Public Function ConsultarDevolucaoPorProcesso(ByVal empresa As Short, ByVal obra As String, ByVal numProc As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim sql As String = ""
        Dim dvm As New DevolucaoMaterial
        Dim ProcessoPagamento As New GerProcessoPagamento
        Try
            sql = String.Format("SELECT * FROM DevolucaoMaterial AS dm
                    INNER JOIN ItensDevolucaoMaterial AS idm ON idm.NumDev_idm = dm.Num_devm
                    INNER JOIN Notfisc_Proc AS np ON idm.Empresa_idm = np.Empresa_proc AND idm.Obra_idm = np.Obra_Proc AND idm.NumProc_idm = np.Num_Proc
                    WHERE idm.Empresa_idm = {0} AND idm.Obra_idm = '{1}' AND idm.NumProc_idm = {2} AND dm.Excluido_devm = 0 AND dm.Operacao_devm <> 0 ", empresa, Replace(obra, "'", "''"), numProc)

            dvm.loadDefaultView(sql.ToString)
            If dvm.RowCount = 0 Then
                retorno.Sucesso = True
            Else
                retorno.Mensagem = CStr(dvm.Num_devm)
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Reads the measurement code and contract of the process into the ByRef arguments. The result
    ''' is True only when both are greater than zero.
    ''' </summary>
    Public Function ValidarProcessoMedicao(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer,
                                           Optional ByRef codMedicao As Integer = -1, Optional ByRef numContrato As Integer = -1) As Boolean
        Try
            Dim dadosProc As New Dados_Proc
            Dim possuiDadosMedicao As Boolean = False

            With dadosProc
                .Query.AddResultColumn("CodMed_Proc")
                .Query.AddResultColumn("Contrato_Proc")
                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Value = numProcesso
                .Query.Load("AND")
            End With

            ' When no Dados_Proc row exists, the ByRef arguments keep the values the caller
            ' passed, -1 by default. When a row exists, both arguments are overwritten even if the
            ' function then returns False.
            If dadosProc.RowCount > 0 Then
                codMedicao = CInt(dadosProc.GetColumn("CodMed_Proc"))
                numContrato = CInt(dadosProc.GetColumn("Contrato_Proc"))
                If codMedicao > 0 And numContrato > 0 Then
                    possuiDadosMedicao = True
                End If
            End If
            ValidarProcessoMedicao = possuiDadosMedicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Steps run in a fixed order: fix additions/discounts, then update items, then SI details,
    ''' then parcels. Each step after the items update runs only if the previous result succeeded,
    ''' and the result of the last step that ran is returned.
    ''' </summary>
    Public Function AtualizarProcessoPagamento(ByVal processo As ProcessoPagamento) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim acrescDescProc As AcrescDesc_Proc
            Dim parcProc As New Parc_Proc


            resultado.Sucesso = True
            acrescDescProc = ConsultarAcrescDescProc(processo.Dados_proc.Empresa_proc,
                                                     processo.Dados_proc.Obra_Proc,
                                                     processo.Dados_proc.Num_Proc,
                                                     -1, -1, -1)

            ' The parcel move below runs only when the process has at least one addition/discount
            ' row and the parcel query returns a row.
            If Not acrescDescProc.DefaultView.EOF Then
                parcProc = ConsultarParcelasAPagarPorProcesso(processo.Dados_proc.Empresa_proc,
                                                              processo.Dados_proc.Obra_Proc,
                                                              processo.Dados_proc.Num_Proc,
                                                              False)

                If parcProc.RowCount > 0 Then
                    ' Renumbering must come first. The UPDATE below puts every addition/discount
                    ' of the parcels with status other than 2 onto one parcel, and rows that share
                    ' number and type on different parcels would otherwise end up with the same
                    ' number and type on that parcel.
                    GerarNovoNumeroParaAcrescDescComNumerosETipoIguaisPorProc(processo.Dados_proc.Empresa_proc,
                                                                              processo.Dados_proc.Obra_Proc,
                                                                              processo.Dados_proc.Num_Proc)

                    ' The target is NumParc_Proc of the parcel view's current row, which is its
                    ' first row after loading. Only additions/discounts whose parcel has
                    ' StatusParc_proc other than 2 are moved.
                    acrescDescProc.ExecuteSql(String.Format("UPDATE AcrescDesc_Proc
                                                  SET NumParc_acd = {0}
                                                 FROM AcrescDesc_Proc
                                           INNER JOIN Parc_Proc
                                                   ON AcrescDesc_Proc.Empresa_acd = Parc_Proc.Empresa_proc
                                                  AND AcrescDesc_Proc.Obra_acd = Parc_Proc.Obra_Proc
                                                  AND AcrescDesc_Proc.NumProc_acd = Parc_Proc.Num_Proc
                                                  AND AcrescDesc_Proc.NumParc_acd = Parc_Proc.NumParc_Proc
                                                WHERE Empresa_acd = {1}
                                                  AND Obra_acd = '{2}'
                                                  AND NumProc_acd = {3}
                                                  AND StatusParc_proc <> 2", parcProc.NumParc_Proc,
                                    processo.Dados_proc.Empresa_proc, Replace(processo.Dados_proc.Obra_Proc, "'", "''"), processo.Dados_proc.Num_Proc))

                End If


            End If

            resultado = AtualizarItensProcessoPagamento(processo.Dados_proc.Empresa_proc,
                                                         processo.Dados_proc.Obra_Proc,
                                                         processo.Dados_proc.Num_Proc,
                                                         processo.ListaItensProcesso)

            If resultado.Sucesso Then

                ' Only items with a quantity above zero get their SI details written. The loop
                ' exits on the first failed write, so the parcel step below is skipped.
                For Each itemProcesso In processo.ListaItensProcesso
                    If itemProcesso.Itens_proc.QtdeProc_Item > 0 Then
                        resultado = AtualizarItemProcSiDoItensDeProcesso(processo.Dados_proc.Empresa_proc,
                                                                     processo.Dados_proc.Obra_Proc,
                                                                     processo.Dados_proc.Num_Proc,
                                                                     itemProcesso.Itens_proc.CodInsProc_Item,
                                                                     itemProcesso.ListaItemProcSi)
                        If Not resultado.Sucesso Then
                            Exit For
                        End If
                    End If

                Next

            End If

            If resultado.Sucesso Then
                resultado = GravarParcelasProcessoPagamento(processo.Dados_proc, processo.ListaParcProc, True, False, processo.ListaParcProcMedicao)
            End If

            AtualizarProcessoPagamento = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the rows whose number and type repeat, ordered by parcel number descending, and gives
    ''' a row the next free number of its type while its number and type are still repeated.
    ''' </summary>
    Private Sub GerarNovoNumeroParaAcrescDescComNumerosETipoIguaisPorProc(ByVal empresa As Short,
                                                                          ByVal obra As String,
                                                                          ByVal processo As Integer)
        Try
            Dim acrescDescProc As New AcrescDesc_Proc
            Dim sql As New StringBuilder

            acrescDescProc = ConsultarAcrescDescComNumerosETipoIguaisPorProc(empresa, obra, processo)

            While Not acrescDescProc.DefaultView.EOF
                ' The check is repeated for each row because earlier updates can already have
                ' removed the repetition. For example, with Numero 1 and Tipo 1 on parcels 3 and
                ' 2, and 1 as the highest number of that type, the parcel 3 row becomes 2. On the
                ' recheck for the parcel 2 row only one row is left, so it keeps 1.
                If ConsultarAcrescDescComNumerosETipoIguaisPorProc(empresa, obra, processo, acrescDescProc.Numero_acd, acrescDescProc.Tipo_acd).RowCount > 0 Then
                    acrescDescProc.ExecuteSql(String.Format("UPDATE AcrescDesc_Proc
                                              SET Numero_acd = {0}
                                            WHERE Empresa_acd = {1}
                                              AND Obra_acd = '{2}'
                                              AND NumProc_acd = {3}
                                              AND NumParc_acd = {4}
                                              AND Numero_acd = {5}
                                              AND Tipo_acd = {6} ",
                                            ConsultarProxNumeroAcrescDescPorProcETipo(empresa, obra, processo, acrescDescProc.Tipo_acd),
                                            empresa,
                                            Replace(obra, "'", "''"),
                                            processo,
                                            acrescDescProc.NumParc_acd,
                                            acrescDescProc.Numero_acd,
                                            acrescDescProc.Tipo_acd))

                End If

                acrescDescProc.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Sets TipoDoc_Proc to 10 for the process when it is currently 0 and the highest
    ''' ControlaEst_Est among its FEstoque rows is 0.
    ''' </summary>
    Public Sub AlterarTipoDocProcessoCotSemItemComControleEstoque(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer)
        Try
            Dim dp As New Dados_Proc

            dp.ExecuteSql(String.Format("UPDATE dp 
                                      SET TipoDoc_Proc = 10 
                                     FROM Dados_Proc dp
                                     CROSS APPLY(SELECT MAX(ControlaEst_Est) MaxControleEst
                                                   FROM FEstoque
                                                  WHERE Empresa_proc = Empresa_est
			                                        AND Obra_Proc = Obra_Est
			                                        AND Num_Proc = NumProc_Est) AS  FEstoque
                                    WHERE TipoDoc_Proc = 0
                                      AND MaxControleEst = 0
                                      AND Empresa_proc = {0}
                                      AND Obra_Proc = '{1}'
                                      AND Num_Proc = {2} ", empresa, Replace(obra, "'", "''"), processo))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The inner query groups the additions/discounts of parcels whose status is not 2 by number
    ''' and type, keeping groups that occur more than once. The outer join then returns every row of
    ''' the process with such a number and type, whichever parcel it is on.
    ''' </summary>
    Private Function ConsultarAcrescDescComNumerosETipoIguaisPorProc(ByVal empresa As Short,
                                                                     ByVal obra As String,
                                                                     ByVal processo As Integer,
                                                                     Optional ByVal numAcd As Integer = -1,
                                                                     Optional ByVal tipoAcd As Integer = -1) As AcrescDesc_Proc
        Try
            ConsultarAcrescDescComNumerosETipoIguaisPorProc = New AcrescDesc_Proc
            Dim sql As New StringBuilder

            sql.Append(String.Format("SELECT acd.*
                           FROM AcrescDesc_Proc AS acd
                        INNER JOIN (SELECT AcrescDesc_Proc.Numero_acd,AcrescDesc_Proc.Tipo_acd, AcrescDesc_Proc.Empresa_acd, AcrescDesc_Proc.Obra_acd, AcrescDesc_Proc.NumProc_acd
                                      FROM AcrescDesc_Proc
                                INNER JOIN Parc_Proc
                                        ON AcrescDesc_Proc.Empresa_acd = Parc_Proc.Empresa_proc
                                       AND AcrescDesc_Proc.Obra_acd = Parc_Proc.Obra_Proc
                                       AND AcrescDesc_Proc.NumProc_acd = Parc_Proc.Num_Proc
                                       AND AcrescDesc_Proc.NumParc_acd = Parc_Proc.NumParc_Proc
                                     WHERE AcrescDesc_Proc.Empresa_acd = {0}
                                       AND AcrescDesc_Proc.Obra_acd = '{1}'
                                       AND AcrescDesc_Proc.NumProc_acd = {2}
                                       AND StatusParc_proc <> 2", empresa, Replace(obra, "'", "''"), processo))


            ' The optional filters are appended inside the inner query, before GROUP BY, and only
            ' for values above zero. The default -1, and also 0, therefore leave the number or
            ' type unfiltered.
            If numAcd > 0 Then
                sql.AppendLine(String.Format(" AND Numero_acd = {0} ", numAcd))
            End If

            If tipoAcd > 0 Then
                sql.AppendLine(String.Format(" AND Tipo_acd = {0} ", tipoAcd))
            End If


            sql.AppendLine(" GROUP BY AcrescDesc_Proc.Numero_acd,AcrescDesc_Proc.Tipo_acd, AcrescDesc_Proc.Empresa_acd,AcrescDesc_Proc.Obra_acd, AcrescDesc_Proc.NumProc_acd
                             HAVING COUNT(Numero_acd) > 1) AS AcrescDesc
                             ON AcrescDesc.Empresa_acd = acd.Empresa_acd
                             AND AcrescDesc.Obra_acd = acd.Obra_acd
                             AND AcrescDesc.NumProc_acd = acd.NumProc_acd
                             AND AcrescDesc.Numero_acd = acd.Numero_acd
                             AND AcrescDesc.Tipo_acd = acd.Tipo_acd
                            ORDER BY acd.NumParc_acd DESC
                            ")

            ConsultarAcrescDescComNumerosETipoIguaisPorProc.loadDefaultView(sql.ToString)


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one more than the highest Numero_acd of the given type across all parcels of the
    ''' process, or 1 when none exist. For example, a highest value of 4 gives 5.
    ''' </summary>
    Private Function ConsultarProxNumeroAcrescDescPorProcETipo(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal tipoAcd As Integer) As Integer
        Try
            Dim acrescDescProc As New AcrescDesc_Proc

            acrescDescProc.loadDefaultView(String.Format("SELECT ISNULL(MAX(Numero_acd),0) + 1 AS NumAcd
                                          FROM AcrescDesc_Proc
                                         WHERE Empresa_acd = {0}
                                           AND Obra_acd = '{1}'
                                           AND NumProc_acd = {2}
                                           AND Tipo_acd = {3} ", empresa, Replace(obra, "'", "''"), processo, tipoAcd))

            ConsultarProxNumeroAcrescDescPorProcETipo = CInt(acrescDescProc.GetColumn("NumAcd"))


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Synchronises the stored items of the process with listaItens. If the process is not found,
    ''' it returns a failure with a message and writes nothing.
    ''' </summary>
    Public Function AtualizarItensProcessoPagamento(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal listaItens As List(Of ItensProcessoPagamento)) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim item As ItensProcessoPagamento
            Dim itensProc As New Itens_Proc
            Dim gerItensProc As New GerItensProc
            Dim gerItemProcSI As New GerItemProcSI
            Dim gerEstoque As New GerEstoque

            resultado.Sucesso = True
            If ConsultarDadosProcPorChave(codigoEmpresa, codigoObra, numeroProcesso).RowCount > 0 Then

                itensProc = ConsultarItensProcPorProcesso(codigoEmpresa, codigoObra, numeroProcesso)
                ' First pass over the stored items, matched by CodInsProc_Item and taking the
                ' first match in the list. A stored item that is absent from the list or has
                ' quantity 0 is deleted; any other is saved and gets the stock update. The first
                ' failure is returned at once.
                While Not itensProc.DefaultView.EOF
                    item = listaItens.Find(Function(itemProcessoPagamento) (itemProcessoPagamento.Itens_proc.CodInsProc_Item = itensProc.CodInsProc_Item))
                    If item Is Nothing OrElse item.Itens_proc.QtdeProc_Item = 0 Then
                        ExcluirItemProcessoPagamento(itensProc.GetInfoData)
                    Else
                        resultado = gerItensProc.GravarItensProc(item.Itens_proc)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                        resultado = gerEstoque.AtualizarEstoqueItemDivisaoProcesso(item)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                    End If

                    itensProc.MoveNext()

                End While

                Dim gravarInfoItens As Boolean = True
                ' Second pass over the list: the stored view is rescanned from its first row for
                ' each list item, and the item is saved only when no stored row has its
                ' CodInsProc_Item. Only items matched in the first pass get the stock update call.
                For Each item In listaItens
                    itensProc.DefaultView.MoveFirst()
                    ' Reset for each list item, so one match does not suppress saving the items
                    ' after it.
                    gravarInfoItens = True

                    While Not itensProc.DefaultView.EOF

                        If itensProc.CodInsProc_Item = item.Itens_proc.CodInsProc_Item Then
                            gravarInfoItens = False
                        End If

                        itensProc.MoveNext()
                    End While

                    If gravarInfoItens Then
                        resultado = gerItensProc.GravarItensProc(item.Itens_proc)
                        If Not resultado.Sucesso Then
                            Return resultado
                        End If
                    End If
                Next

            Else
                resultado.Sucesso = False
                resultado.Mensagem = String.Format("O Processo {0} Não foi encontrado!", numeroProcesso.ToString())
            End If

            AtualizarItensProcessoPagamento = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes (updates, or inserts when missing) the SI details of one item of the process; stops
    ''' at the first failure and returns it.
    ''' </summary>
    Public Function AtualizarItemProcSiDoItensDeProcesso(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer,
                                                         ByVal codigoInsumo As String, ByVal listaItemProcSi As List(Of ItemProcSIInfo)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerItemProcSI As New GerItemProcSI

        ' An empty list returns Sucesso True without any write; the company, work, process and
        ' input code arguments are not used in the body.
        resultado.Sucesso = True
        For Each itemProcSi As ItemProcSIInfo In listaItemProcSi
            resultado = gerItemProcSI.GravarItemProcSi(itemProcSi)
            If Not resultado.Sucesso Then
                Return resultado
            End If
        Next

        Return resultado
    End Function

End Class
