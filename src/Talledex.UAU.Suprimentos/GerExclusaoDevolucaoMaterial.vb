' Supports deleting a material return by checking payment-installment confirmation, finding an
' installment's payment month, redistributing or deleting an installment discount, and validating
' and reversing a material requisition. Each method creates its own manager objects or connection,
' so no state carries over between calls. The validation methods report through ResultadoExecucao,
' and ValidarVoltaDaRequisicaoGeral chains three of them in a fixed order, stopping at the first
' failure. Exceptions are rethrown to the caller.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas
Imports UAUADODB

Public Class GerExclusaoDevolucaoMaterial

#Region "PROCESSO"
    ''' <summary>
    ''' Returns True when at least one row matches in either open installments (Parc_Proc) or paid
    ''' ones (ContasPagas), since UNION ALL merges both searches. The confirmation character may
    ''' appear anywhere in the column because of LIKE '%c%', so confirmacao "A" matches a stored
    ''' "AB".
    ''' </summary>
    Public Function ProcessoEstaConfirmado(empresa As Short, obra As String, processo As Integer, parcela As Integer, confirmacao As Char) As Boolean
        Dim resultadoExecucao As New ResultadoExecucao
        Dim result As Boolean = False
        Dim strSQLcomand As String = String.Empty
        Dim conn As New DAL.SqlClientEntity
        Try
            ' Single quotes in obra and confirmacao are doubled before going into the string
            ' literals, while the numeric keys are inserted directly. Placeholders {5} to {9}
            ' repeat the values of {0} to {4}, so both halves of the union use the same key.
            strSQLcomand = String.Format("SELECT Conf_Proc  
	                FROM Parc_Proc  
	                WHERE Empresa_proc = {0}
	                AND Obra_Proc = '{1}' 
	                AND Num_Proc =  {2} 
	                AND NumParc_Proc =  {3}
	                AND Conf_Proc LIKE '%{4}%'
	                UNION ALL
	                SELECT ConfProc_Pag  
	                FROM ContasPagas  
	                WHERE Empresa_pag = {5}
	                AND ObraProc_Pag = '{6}' 
	                AND NumProc_Pag =  {7}
	                AND NumParc_Pag =  {8}
	                AND ConfProc_Pag LIKE '%{9}%'", empresa, Replace(obra, "'", "''"), processo, parcela, Replace(confirmacao, "'", "''"), empresa, Replace(obra, "'", "''"), processo, parcela, Replace(confirmacao, "'", "''"))
            Dim dtSQL As DAL.SqlClientEntity = conn
            ' Only the row count is used, and any matching row from either table makes the result
            ' True.
            result = DirectCast(dtSQL.LoadSqlRecordset(strSQLcomand, Nothing, CommandTypeEnum.adCmdStoredProc), RecordsetClass).RecordCount <> 0
        Catch ex As Exception
            Throw
        End Try
        Return result
    End Function

#End Region

#Region "PARCELA DE PROCESSO"

    ''' <summary>
    ''' Returns DateTime's default value when the process does not appropriate by payment date, when
    ''' the installment is not found, or when its payment date is blank or not a date. Otherwise it
    ''' returns the first day of the payment month, so 17/03/2024 becomes 01/03/2024.
    ''' </summary>
    Public Function RetornarDataPagamentoParcela(empresa As Short, obra As String, processo As Integer, parcela As Integer) As DateTime
        Dim resultadoExecucao As New ResultadoExecucao
        Dim geProcer As New GerProcessoPagamento
        Dim dataPagamento As DateTime
        Try
            If geProcer.VerificarApropDataPagto(empresa, obra, processo) Then
                Dim parcProc As Parc_Proc = geProcer.ConsultaParcelaProcessoPagamento(empresa, obra, CStr(processo), CStr(parcela))
                If parcProc.RowCount > 0 Then
                    ' Appending "" turns a null field into an empty string, so IsDate can evaluate
                    ' it and rejects it.
                    Dim dataPagamentoParcela As String = parcProc.DefaultView.Fields("DtPagParc_Proc").Value & ""
                    If IsDate(dataPagamentoParcela) Then
                        dataPagamento = CDate(dataPagamentoParcela)
                        dataPagamento = New DateTime(dataPagamento.Year, dataPagamento.Month, 1)
                    End If
                End If
            End If
            Return dataPagamento
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "DESCONTO"

    ''' <summary>
    ''' Reads the installment's discount total and asks GerSiAprov to spread it over the process
    ''' items as a Desconto entry. It uses no automatic closing and the currency "R$", and passes
    ''' the payment month found by RetornarDataPagamentoParcela.
    ''' </summary>
    Public Function DistribuirDesconto(empresa As Short, obra As String, processo As Integer, parcela As Integer, usuario As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim geSiAp As New Obras.GerSiAprov
        Dim vlrDesconto As Double
        Dim geProcPag As New GerProcessoPagamento
        Dim data As DateTime = RetornarDataPagamentoParcela(empresa, obra, processo, parcela)
        Try
            vlrDesconto = geProcPag.ConsultarDescontoPorParcela(empresa, obra, processo, parcela, 0)
            geSiAp.Usuario = usuario
            geSiAp.MoedaAtiva = "R$"
            ' When no payment month was found, the date is still the default value, and an empty
            ' string is passed in its place.
            Return geSiAp.DistribuirDescontoAcrescimoItemProcesso(empresa, obra, processo, Nothing, Nothing, Byte.Parse(Obras.GerSiAprov.TpLancDescAcresc.Desconto), Obras.GerSiAprov.FechamentoAutomatico.fecNao, False, If(data = Nothing, "", data), vlrDesconto, Obras.GerSiAprov.ProcessoApropDataPagto.Nao)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the one discount row identified by the full key, which includes the entry type
    ''' Desconto and the discount number, and then deletes it. The lookup must run first so that
    ''' GetInfoData returns that row's data.
    ''' </summary>
    Public Sub ExcluirDescontoProcesso(empresa As Short, obra As String, processo As Integer, parcela As Integer, numeroDesconto As Integer)
        Dim acrescDescporce As New AcrescDesc_Proc
        Try
            acrescDescporce.ConsultarAcrescDescProcPorChave(empresa, obra, processo, parcela, Byte.Parse(Obras.AcrescDesc_Proc.TpLancAcresDesc.Desconto), numeroDesconto)
            acrescDescporce.Excluir(acrescDescporce.GetInfoData)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "VOLTAR REQUISIÇÃO DE MATERIAL"

    ''' <summary>
    ''' Fails when monthly closing (TipoVolta.Mes) has been done for this work and month. The
    ''' message shows the month as MM/yyyy, so March 2024 prints as 03/2024.
    ''' </summary>
    Public Function VerificarRealizouFechamentoNoMesDesconto(empresa As Short, obra As String, mes As DateTime) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim geVolta As New GerVolta
        Try
            If geVolta.RealizouFechamento(GerVolta.TipoVolta.Mes, empresa, obra, mes, True) Then
                resultadoExecucao.Mensagem = String.Format("Não é possível prosseguir com a exclusão da devolução de material, pois o mês {0} está fechado, verifique.", mes.ToString("MM/yyyy"))
            End If
            ' Success is derived from the message instead of being set directly, so any non-blank
            ' message marks a failure.
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = ""
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' GerSaida returns text listing the processes linked to the requisition when it comes from an
    ''' internal sale in the central warehouse. Non-blank text blocks the reversal, and the list is
    ''' appended after a line break so the user sees which processes to delete first.
    ''' </summary>
    Public Function VerificarRetornarSaida(empresa As Short, numeroSaida As Integer) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim geSaida As New GerSaida
        Dim retornarSaida As String = String.Empty
        Try
            retornarSaida = geSaida.VerificarRetornarSaida(empresa, numeroSaida)
            If retornarSaida.Trim <> "" Then
                resultadoExecucao.Mensagem = "Não é possível voltar requisição pois esta é decorrente de uma venda interna no Almoxarifado Central. "
                resultadoExecucao.Mensagem &= "Para voltar requisição é necessário excluir o(s) seguinte(s) processo(s) vinculado(s) (Proc-Emp-Obra): " & Environment.NewLine & retornarSaida
            End If
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = String.Empty
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when the stock query returns any row for the insumo at this storage location, and
    ''' returns before Sucesso is set to True. Appending "" passes an empty string when the location
    ''' is Nothing.
    ''' </summary>
    Public Function ConsultarLocalInsumoPorInsumoELocal(empresa As Short, obra As String, insumo As String, local As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim geEstoque As New GerEstoque
        Dim affected As Integer
        Try
            affected = CType(geEstoque.ConsultarLocalInsumoPorInsumoELocal(empresa, obra, insumo, local & ""), _Recordset).RecordCount
            If affected <> 0 Then
                resultadoExecucao.Mensagem = "Não é possível voltar requisição pois o local de armazenamento está inativo."
                Return resultadoExecucao
            End If
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Performs the same monthly-closing check as VerificarRealizouFechamentoNoMesDesconto but uses
    ''' the requisition message.
    ''' </summary>
    Public Function RealizouFechamento(empresa As Short, obra As String, mes As DateTime) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim geVolta As New GerVolta
        Try
            If geVolta.RealizouFechamento(GerVolta.TipoVolta.Mes, empresa, obra, mes, True) Then
                resultadoExecucao.Mensagem = "Não é possível voltar requisição de um mês fechado."
            End If
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = ""
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the internal-sale check first, then the storage-location check, then the month-closing
    ''' check for mesPL. Each call replaces the result object, so messages never accumulate, and the
    ''' first failing result is returned. If all pass, the closing check's successful result is
    ''' returned.
    ''' </summary>
    Public Function ValidarVoltaDaRequisicaoGeral(info As SaidaInfo, mesPL As DateTime) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao = VerificarRetornarSaida(info.Empresa_sai, info.NumSai_sai)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            resultadoExecucao = ConsultarLocalInsumoPorInsumoELocal(info.Empresa_sai, info.Obra_sai, info.Ins_sai, info.CodLocArm_Sai)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            resultadoExecucao = RealizouFechamento(info.Empresa_sai, info.Obra_sai, mesPL)
            If Not resultadoExecucao.Sucesso Then
                Return resultadoExecucao
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes the location stock for the requisition's insumo, location, unit and stock number. If
    ''' no row exists, GerEstoque builds a new record with qtdeVoltar as its quantity. Otherwise the
    ''' existing row is updated, and AtualizarLocalInsumo then runs for the same keys.
    ''' </summary>
    Public Sub AtualizarLocalInsEstoque(info As SaidaInfo, numeroFEstoque As Integer, qtdeVoltar As Double, usuario As String)
        Try
            Dim localInsEstoqueInfo As New LocalInsEstoqueInfo
            Dim locInsEst As LocalInsEstoque
            Dim geEstoque As New GerEstoque
            locInsEst = geEstoque.ConsultaLocalInsEstoquePorChave(info.Ins_sai, info.CodLocArm_Sai, info.CodUn_Sai, info.Empresa_sai, numeroFEstoque, info.Obra_sai)
            If locInsEst.RowCount = 0 Then
                localInsEstoqueInfo = geEstoque.RetornarInfoLocalInsEstoque(info.Ins_sai, info.CodLocArm_Sai, info.CodUn_Sai, info.Empresa_sai, numeroFEstoque, info.Obra_sai, qtdeVoltar, usuario)
            Else
                localInsEstoqueInfo = locInsEst.GetInfoData
                ' qtdeVoltar replaces the stored quantity rather than being added to it. For
                ' example, a stored 10 with qtdeVoltar 4 becomes 4.
                localInsEstoqueInfo.QtdeEst_LocEst = qtdeVoltar
                localInsEstoqueInfo.UsrAlt_LocEst = usuario
                ' Only the date part is stored, so the time of the change is discarded.
                localInsEstoqueInfo.DataAlt_LocEst = Now.Date
            End If
            'Gravar
            geEstoque.GravarLocalInsEstoque(localInsEstoqueInfo)
            ' Runs only after GravarLocalInsEstoque has saved the row, so the save always comes
            ' first.
            geEstoque.AtualizarLocalInsumo(info.Empresa_sai, info.Obra_sai, info.Ins_sai, info.CodLocArm_Sai, info.CodUn_Sai)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each zero-price SiSaida row of the work and month whose Saida still exists, the steps
    ''' run in order: adjust quantity and price, delete the zeroed output, then reformat the SiSaida
    ''' price. Rows without a Saida are skipped.
    ''' </summary>
    Public Sub MoverAplicacaoZerada(empresa As Short, obra As String, mesPl As Date)
        Dim siSaidas As New SiSaida
        Dim geSaida As New GerSaida
        Dim saida As New Saida
        Try
            siSaidas = geSaida.BuscarSiSaidaPrecoZero(empresa, obra, mesPl)
            If siSaidas.RowCount > 0 Then
                While Not siSaidas.DefaultView.EOF
                    ' The output number is reread from the current SiSaida row each time, so every
                    ' step in the loop targets the same output.
                    saida = geSaida.ConsultarSaidaPorChave(empresa, CInt(siSaidas.DefaultView.Fields("NumSai_sisai").Value))
                    If saida.RowCount > 0 Then
                        geSaida.AtualizarQtdePrecoSaida(empresa, CInt(siSaidas.DefaultView.Fields("NumSai_sisai").Value), CDbl(siSaidas.DefaultView.Fields("QtdeSai").Value), CDbl(saida.DefaultView.Fields("Qtde_sai").Value), CDbl(saida.DefaultView.Fields("ValPrecoUnit_sai").Value))
                        geSaida.ExcluirSaidaZerada(empresa, CInt(siSaidas.DefaultView.Fields("NumSai_sisai").Value))
                        geSaida.FormatarPrecoSiSaida(empresa, CInt(siSaidas.DefaultView.Fields("NumSai_sisai").Value))
                    End If
                    ' The cursor advances outside the If, so rows with no matching Saida still
                    ' move the loop forward and it reaches EOF.
                    siSaidas.DefaultView.MoveNext()
                End While
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
