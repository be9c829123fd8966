' Static helpers for the mobile integration that record and move SI values on a work's planning
' (PL) and build SQL text for planning, insumo and order queries. CriarItemProcSi runs an approval
' check, a budget check and a work-limit check in that order, then adds to a matching ItemProcSI
' row or inserts a new one. Both value checks compute their total the same way: acrescimo is added
' and desconto subtracted only when FechamentoMesAutomaticoObra returns True for the work.
' SIPendGerarSI collects per-contract acrescimos through BuscarAcrescimosMedicaoPL and
' RetornarDadosItensContrato, then calls ProjecaoSI.GerarSI; both SI calls take the user's
' currency from GetMoedaAtiva. The Consultar* and RetornaSQL* functions only return SQL strings
' for the caller to run, while VerificarAplicacao runs its own queries and compares approved
' against applied values within a small tolerance.
Imports System.Math
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Obras.ContratosServicos
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Linq


Namespace MobileIntegration.Utilitarios
	''' <summary>
	''' Has no fields and every member is Shared, so callers need no instance and no state carries
	''' over from one call to the next.
	''' </summary>
	Public Class UAUObras


        ''' <summary>
        ''' Builds the PL key of the pending SI from the arguments and hands it, with the value and
        ''' the origin month, to GerSiAprov.AnteciparSiPend. Failure is reported through
        ''' blnGerouErro rather than thrown, so a caller that omits that argument never learns that
        ''' the move was rejected. Exceptions raised inside the call still propagate to the caller.
        ''' </summary>
        Public Shared Sub AnteciparSiPend(empresa As Integer, obra As String, insumo As String, composicao As String,
                                                item As String, contrato As Integer, produto As Integer,
                                                mesOrigem As String, mesDestino As String, valor As Double, bytG1G2 As Byte, usuario As String, Optional ByRef blnGerouErro As Boolean = False,
                                                Optional naoGeSiOrig As Boolean = False, Optional naoGeSiDest As Boolean = False, Optional Ini As Integer = 0, Optional Fim As Integer = 1)

            Try

                ' Only the key fields are filled in here; the value to move travels as a separate
                ' argument and is never stored on this object.
                Dim objAntecipSi As New ItemProcSIInfo
                Dim objGerSiCrud As New Talledex.UAU.Obras.GerSiAprov

                With objAntecipSi

                    .Empresa_itsi = empresa
                    .Obra_itsi = obra
                    .InsumoPL_itsi = insumo
                    .Comp_itsi = composicao
                    .Item_itsi = item
                    .Contrato_itsi = contrato
                    .Prod_itsi = produto
                    ' An empty mesDestino leaves PLMes_itsi at the default of ItemProcSIInfo, so
                    ' the destination month is then left to GerSiAprov to decide.
                    If mesDestino <> "" Then .PLMes_itsi = mesDestino

                End With

                ' The user and the currency must both be set on GerSiAprov before AnteciparSiPend
                ' is called; GetMoedaAtiva returns "R$" when the user has no WMoedaAtiva setting.
                objGerSiCrud.Usuario = usuario
                objGerSiCrud.MoedaAtiva = GetMoedaAtiva(usuario)


                ' Only the Sucesso flag of the returned result is kept; any message it carries is
                ' dropped, so the caller sees a plain True or False in blnGerouErro.
                blnGerouErro = Not objGerSiCrud.AnteciparSiPend(objAntecipSi, valor, mesOrigem, bytG1G2, naoGeSiOrig,
                                                                naoGeSiDest, Ini, Fim, False, 0, False).Sucesso

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Adds quantity or price to one ItemProcSI row and returns a ResultadoExecucao. The
        ''' approval check, the budget check and the work-limit check can each be switched off
        ''' through its flag. Each check that fails with a message stops the method before anything
        ''' is written. When bytG1G2 is 1 the quantity is the value that grows; for any other value
        ''' the price grows instead.
        ''' </summary>
        Public Shared Function CriarItemProcSi(empresa As Integer, obra As String, numProc As Integer, insumoProc As String,
                                               item As String, contrato As String, produto As String, servico As String,
                                               insumoPL As String, mesPL As String, quantidade As Double,
                                               preco As Double, bytG1G2 As Byte, usuario As String, Optional blnTestarInsumoAprov As Boolean = True, Optional acrescimo As Double = 0, Optional desconto As Double = 0, Optional ByRef mensagemRetorno As String = "", Optional validarVerba As Boolean = True, Optional ByRef strMensValorLimite As String = "",                                               Optional blnFechandoMes As Boolean = False, Optional blnValorLimite As Boolean = True) As ResultadoExecucao

            Try
                ' Starts as a success so that, when every check is switched off, the row is still
                ' written and a successful result is returned.
                Dim res As New ResultadoExecucao
                With res
                    .Sucesso = True
                End With

                Dim objItemProSi As New ItemProcSI
                Dim objItemProSiInfo As New ItemProcSIInfo
                If blnTestarInsumoAprov Then
                    ' Replaces res with the approval result. The value checked is the quantity
                    ' when bytG1G2 is 1 and the price otherwise; for example, bytG1G2 = 1 with
                    ' quantidade 3 and preco 20 sends 3, and bytG1G2 = 2 sends 20.
                    res = New GerSiAprov().PodeAprovarInsumo(empresa, obra, produto, contrato, mesPL, item, servico, insumoPL, IIf(bytG1G2 = 1, Dec(quantidade), Dec(preco)), desconto)

                    ' Stops only when the check failed and also gave a message. A failure with an
                    ' empty message carries on to the later steps and the row is still written,
                    ' and that same result, with its Sucesso value, is what the method returns at
                    ' the end.
                    If Not res.Sucesso AndAlso res.Mensagem <> "" Then
                        Return res
                    End If
                End If

                ' Cleared here so that text left in the ByRef argument from an earlier call is not
                ' added to the result as if it were a budget message.
                mensagemRetorno = ""
                If validarVerba Then
                    ' The budget check gets the full quantity, price, acrescimo and desconto. Its
                    ' saldo output is not requested, so a zero is passed for it and the flag is
                    ' False.
                    If Not VerificarValorServico(empresa, obra, item, contrato, produto, servico, mesPL, quantidade, preco, acrescimo, desconto, mensagemRetorno, 0, False) Then
                        res.Sucesso = False
                        res.AddMensagem(mensagemRetorno)
                        Return res
                    End If
                End If


                ' The work-limit check receives the quantity with a price of 0. Following
                ' VerificarValorLimiteObra, the total it checks is acrescimo minus desconto when
                ' the work closes months automatically, and 0 otherwise. For example, quantidade
                ' 5, acrescimo 10 and desconto 4 give a total of 6.
                If blnValorLimite Then

                    ' Reset again, because the budget check above may have left text in it even
                    ' though it passed.
                    mensagemRetorno = ""
                    ' A passing check can still return a message. That text is copied to
                    ' strMensValorLimite as a warning for the caller and does not stop the method.
                    If Not VerificarValorLimiteObra(empresa, obra, quantidade, 0, usuario, acrescimo, desconto, True, mensagemRetorno) Then
                        res.Sucesso = False
                        res.AddMensagem(mensagemRetorno)
                        Return res
                    ElseIf Not String.IsNullOrEmpty(mensagemRetorno) Then
                        strMensValorLimite = mensagemRetorno
                    End If

                End If

                ' Looks the row up by its full key: service, contract, company, PL insumo, process
                ' insumo, item, process number, work, month and product. The argument order here
                ' follows LoadByPrimaryKey, not the order of this method's parameters.
                objItemProSi.LoadByPrimaryKey(servico, contrato, empresa, insumoPL, insumoProc,
                                              item, numProc, obra, mesPL,
                                              produto)
                ' An existing row accumulates the new values instead of being replaced. With
                ' bytG1G2 = 1, a stored Qtde of 2 plus a quantidade of 3 gives 5; otherwise a
                ' stored Preco of 40 plus a preco of 10 gives 50. Desconto is added in both
                ' branches, while acrescimo is not touched on an existing row.
                If (objItemProSi.RowCount > 0) Then
                    objItemProSiInfo = objItemProSi.GetInfoData()

                    If bytG1G2 = 1 Then
                        objItemProSiInfo.Qtde_itsi = objItemProSiInfo.Qtde_itsi + quantidade
                        objItemProSiInfo.ValDesconto_itsi = objItemProSiInfo.ValDesconto_itsi + desconto
                    Else
                        objItemProSiInfo.Preco_itsi = objItemProSiInfo.Preco_itsi + preco
                        objItemProSiInfo.ValDesconto_itsi = objItemProSiInfo.ValDesconto_itsi + desconto
                    End If

                    ' Writes the accumulated values back to the same key that was loaded above.
                    objItemProSi.Alter(objItemProSiInfo)
                Else


                    ' A new row takes the arguments as given. Both percentages and the
                    ' excluded-parcel value start at 0, and acrescimo is stored only on this path.
                    With objItemProSiInfo
                        .Empresa_itsi = empresa
                        .Obra_itsi = obra
                        .NumProc_itsi = numProc
                        .InsumoProc_itsi = insumoProc
                        .Item_itsi = item
                        .Prod_itsi = produto
                        .Contrato_itsi = contrato
                        .Comp_itsi = servico
                        .InsumoPL_itsi = insumoPL
                        .PLMes_itsi = mesPL
                        .Qtde_itsi = quantidade
                        .Preco_itsi = preco
                        .Porc_itsi = 0
                        .PorcItem_itsi = 0
                        .ValParcelaExcluida_itsi = 0
                        .ValAcrescimo_itsi = acrescimo
                        .ValDesconto_itsi = desconto
                    End With

                    objItemProSi.Insert(objItemProSiInfo)
                End If
                Return res

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Writes one ProcVinc row that links processo to numeroProcVinc for the given PL key
        ''' (item, contract, product, service, insumo and month). No lookup is done first, so
        ''' whether a repeated call is accepted depends entirely on ProcVinc.Insert and the table
        ''' behind it.
        ''' </summary>
        Public Shared Sub CriarProcVinc(empresa As Integer, obra As String, processo As Integer, insumoProc As String, itemPl As String,
                                        contratoPl As Integer, produtoPl As Integer, servicoPl As String, insumoPl As String,
                                        mesPl As String, numeroProcVinc As Integer)

            Try

                Dim procVinc As New ProcVinc
                ' Each field is copied one to one from the matching argument; nothing is computed
                ' or defaulted here.
                Dim procVincInfo As New ProcVincInfo With {
                    .Empresa_PrVinc = empresa,
                    .Obra_PrVinc = obra,
                    .NumProc_PrVinc = processo,
                    .InsumoProc_PrVinc = insumoProc,
                    .Item_PrVinc = itemPl,
                    .Contrato_PrVinc = contratoPl,
                    .Prod_PrVinc = produtoPl,
                    .Comp_PrVinc = servicoPl,
                    .InsumoPL_PrVinc = insumoPl,
                    .PLMes_PrVinc = mesPl,
                    .NumProcVinc_PrVinc = numeroProcVinc
                }

                procVinc.Insert(procVincInfo)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Fills a ProjecaoSI with the PL key and the acrescimos of the contracts involved, then
        ''' returns whatever GerarSI produces. The encargo, folha and recalculation switches are all
        ''' forced off for this path, whatever the caller wants.
        ''' </summary>
        Public Shared Function SIPendGerarSI(empresa As Integer, obra As String, insumo As String, composicao As String,
                                             item As String, mesPl As String, contrato As Integer, produto As Integer, usuario As String,
                                             Optional origemContrato As Boolean = False) As ResultadoExecucao

            Try
                Dim res As New ResultadoExecucao
                Dim objGerSi As New ProjecaoSI
                With objGerSi
                    .empresa = empresa
                    .obra = obra
                    .produto = produto
                    .contrato = contrato
                    .item = item
                    .servico = composicao
                    .mes = mesPl
                    .insumo = insumo
                    .encargo = False
                    .geraFolha = False
                    .recalculoEncargo = False
                    ' The Not reverses the flag. The default origemContrato = False reads summed
                    ' acrescimos from PagamentosSI, while True rebuilds them contract by contract
                    ' from MedicaoPL and the contract items.
                    .listaAcresc = BuscarAcrescimosMedicaoPL(empresa, obra, insumo, mesPl, Not origemContrato)
                End With

                ' The ResultadoExecucao from GerarSI is returned unchanged, so its Sucesso and its
                ' messages come straight from ProjecaoSI.
                res = objGerSi.GerarSI(usuario, GetMoedaAtiva(usuario), False, True, False, False)
                Return res

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns one entry per contract with a positive acrescimo, for the company and work and,
        ''' when they are given, the insumo and month. An empty insumo or month simply drops that
        ''' filter. Contracts whose total is zero or negative are left out, so the returned list can
        ''' be empty.
        ''' </summary>
        Private Shared Function BuscarAcrescimosMedicaoPL(empresa As Integer, obra As String, Optional ByVal insumo As String = "", Optional ByVal strMes As String = "", Optional usarAcresProjecao As Boolean = False) As ListaAcrescimos

            Try
                Dim oList As New ListaAcrescimos
                Dim objMedi As New ItemProcSI
                Dim rsMedi As New RecordsetClass
                Dim strSql As String
                Dim lista As New List(Of ContratosDAO.MedicaoContrato.ItemContrato)
                Dim medicaoContrato As New ContratosDAO.MedicaoContrato
                If usarAcresProjecao Then

                    ' Sums the acrescimo per contract from PagamentosSI. COALESCE turns NULL
                    ' values into 0, so a contract whose acrescimos are all NULL sums to 0 and is
                    ' skipped further down.
                    strSql = $"SELECT CodCont_psi, SUM(COALESCE(Acresc_psi,0)) AS Acrescimo
                         FROM PagamentosSI
                         WHERE Empresa_psi = {empresa}
                               And Obra_psi = '{Replace(obra, "'", "''")}'"

                    If insumo <> "" Then strSql += " AND Ins_psi = '" & Replace(insumo, "'", "''") & "'"

                    ' FormatarDataBD turns the month into a literal for the database, so strMes is
                    ' expected in whatever format that helper accepts.
                    If strMes <> "" Then strSql += " AND PlMes_psi = " & MetodosGerais.FormatarDataBD(strMes, False)

                    strSql += " GROUP BY CodCont_psi"

                    ' The query is run through an ItemProcSI repository object; that object serves
                    ' here only as a means to load and walk the rows.
                    objMedi.loadDefaultView(strSql)

                    While Not objMedi.DefaultView.EOF
                        ' Only positive sums are added; for example, a contract with values of 50
                        ' and -50 sums to 0 and is left out.
                        If Dbl(objMedi.GetColumn("Acrescimo")) > 0 Then
                            oList.Adicionar(empresa, objMedi.GetColumn("CodCont_psi"), Dbl(objMedi.GetColumn("Acrescimo")))
                        End If
                        objMedi.MoveNext()
                    End While
                Else

                    ' Lists each contract that has a measurement for the work only once, so the
                    ' per-contract total below is worked out a single time for each contract.
                    strSql = $"SELECT DISTINCT CodCont_medpl
                               FROM MedicaoPL
                              WHERE Empresa_medpl = {empresa}
                                AND Obra_medpl = '{Replace(obra, "'", "''")}'"

                    If insumo <> "" Then strSql += " AND Ins_medpl = '" & Replace(insumo, "'", "''") & "'"

                    If strMes <> "" Then strSql += " AND Mes_medpl = " & MetodosGerais.FormatarDataBD(strMes, False)

                    objMedi.loadDefaultView(strSql)

                    While Not objMedi.DefaultView.EOF
                        Dim valorAcrescimoContrato As Double = 0
                        ' Loads the contract's items whose reajuste is greater than 0. Each item's
                        ' acrescimo is then summed, computed by MedicaoContrato as of Now.
                        lista = RetornarDadosItensContrato(empresa, objMedi.GetColumn("CodCont_medpl"))

                        For Each item In lista
                            ' Each partial value goes through Dec before it is added, which keeps
                            ' the running total in decimal arithmetic; for example, item
                            ' acrescimos of 12.5 and 7.5 give 20.
                            valorAcrescimoContrato = Dec(valorAcrescimoContrato) + Dec(medicaoContrato.RetornarValorAcrescimoContrato(item, empresa, objMedi.GetColumn("CodCont_medpl"), obra, Now, True, "", 0))
                        Next
                        ' Same rule as the PagamentosSI branch: a contract is listed only when its
                        ' total acrescimo is positive.
                        If valorAcrescimoContrato > 0 Then
                            oList.Adicionar(empresa, objMedi.GetColumn("CodCont_medpl"), valorAcrescimoContrato)
                        End If
                        objMedi.MoveNext()
                    End While
                End If

                Return oList
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the items of one contract whose reajuste is greater than 0, each with a subtotal
        ''' worked out in SQL. The subtotal uses the decimal places configured for the contract's
        ''' planning measurements. A contract with no such items returns an empty list.
        ''' </summary>
        Private Shared Function RetornarDadosItensContrato(empresa As Short, contrato As Integer) As List(Of ContratosDAO.MedicaoContrato.ItemContrato)

            Dim lista As New List(Of ContratosDAO.MedicaoContrato.ItemContrato)
            Dim casaDecimal As New Comp.CasaDecimal
            Try
                ' The configured decimal places are put into the CAST precision, so quantities and
                ' prices are rounded to the contract's settings before they are multiplied.
                casaDecimal = (New GerContratos).ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.ContPlan_Medicoes, empresa, contrato)
                Dim objMedi As New Repositorio.Medicoes

                Dim strSqlMedi As String
                ' TOTAL = ABS(contract quantity minus the sum of quantities whose Status_aec is 2)
                ' times price, plus SaldoMedicao, rounded to 2 decimals. For example, Qtde 10,
                ' executed 4, price 2.5 and saldo 1 give 6 × 2.5 + 1 = 16.00. The RIGHT JOIN keeps
                ' items that have no execution rows, and COALESCE makes their executed sum 0.
                strSqlMedi = " SELECT Serv_itens, Item_Itens, COALESCE(Reaj_itens,0) AS ReajItens, TipoServMat_Itens, " _
                    & "     CAST(ABS(CAST(Qtde_itens AS NUMERIC(18," & casaDecimal.Qtde & ")) - COALESCE(Sum(CASE WHEN Status_aec = 2 THEN CAST(Qtde_aec AS NUMERIC(18," & casaDecimal.Qtde & ")) ELSE 0 END),0)) " _
                    & "* CAST(Preco_itens AS NUMERIC(18," & casaDecimal.Preco & ")) + SaldoMedicao_itens AS NUMERIC(18,2)) AS TOTAL" _
                    & " FROM AcompExecContrato" _
                    & " RIGHT JOIN ItensContrato" _
                    & "     ON Item_aec = Item_Itens" _
                    & "     AND Contrato_aec = Contrato_itens" _
                    & "     AND Empresa_aec = Empresa_itens" _
                    & " WHERE Empresa_itens = " & CInt(empresa) _
                    & "     AND Contrato_itens = " & contrato _
                    & " AND COALESCE(Reaj_itens,0) > 0" _
                    & " GROUP BY Serv_itens, Item_Itens, Reaj_itens, TipoServMat_Itens, Qtde_itens, Preco_itens, SaldoMedicao_itens "

                objMedi.loadDefaultView(strSqlMedi)

                ' Reads the first table of the loaded DataSet and maps each row to an ItemContrato
                ' by column name, so the column aliases in the query must match these names.
                Dim data = objMedi.GetDataSet.Tables(0).AsEnumerable
                Dim itens = data.Select(Function(item)
                                            Dim oMedicao As New ContratosDAO.MedicaoContrato.ItemContrato
                                            With oMedicao
                                                .insumo = item.Item("Serv_itens")
                                                .item = item.Item("Item_Itens")
                                                .tipoServicoMaterial = item.Item("TipoServMat_Itens")
                                                .reajuste = item.Item("ReajItens")
                                                .subTotal = item.Item("TOTAL")
                                            End With
                                            Return oMedicao
                                        End Function).ToList

                lista = itens
                Return lista

            Catch ex As Exception
                ' A bare Throw rethrows the exception with its original stack trace.
                Throw

            End Try

        End Function


        ''' <summary>
        ''' Works out the total to test against the work's value limit and leaves the decision, and
        ''' any message in msgRetorno, to GerPlanejamento.ValidarValorLimiteObra. seGerouProc is
        ''' passed through unchanged.
        ''' </summary>
        Public Shared Function VerificarValorLimiteObra(empresa As Integer, obra As String, quantidade As Double, preco As Double, usuario As String,
                                                        Optional acrescimo As Double = 0, Optional desconto As Double = 0,
                                                        Optional seGerouProc As Boolean = False, Optional ByRef msgRetorno As String = "") As Boolean

            Try
                Dim _objGerPlanes As New GerPlanejamento

                Dim valorTotal As Double

                ' For example, quantidade 2, preco 50, acrescimo 10 and desconto 5 give 105 when
                ' the work closes months automatically, and 100 when it does not.
                If FechamentoMesAutomaticoObra(empresa, obra) Then
                    valorTotal = (quantidade * preco) + acrescimo - desconto
                Else
                    valorTotal = quantidade * preco
                End If

                Return _objGerPlanes.ValidarValorLimiteObra(empresa, obra, valorTotal, usuario, seGerouProc, msgRetorno)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads the user's WMoedaAtiva setting and returns "R$" when the user has no such setting
        ''' row.
        ''' </summary>
        Private Shared Function GetMoedaAtiva(usuario As String) As String

            Dim objConfigUsuario As ConfigUsuarios = (New Comp.GerConfiguracoesUAU).ConsultarConfigUsuariosPorChave("WMoedaAtiva", usuario)
            Dim moedaAtiva As String = "R$"

            If objConfigUsuario.RowCount > 0 Then
                moedaAtiva = objConfigUsuario.Valor_cfg
            End If

            Return moedaAtiva

        End Function


        ''' <summary>
        ''' Works out the service total with the same rule as VerificarValorLimiteObra and asks
        ''' GerPlanejamento whether the service's budget covers it. mensagemRetorno and saldo are
        ''' passed ByRef to that call, so whatever it writes to them reaches the caller;
        ''' retornaSaldo is passed along unchanged.
        ''' </summary>
        Public Shared Function VerificarValorServico(intEmpresa As Integer, obra As String, item As String, contrato As String,
                                                     produto As String, servico As String, mesPL As String, quantidade As Double, preco As Double,
                                                     Optional acrescimo As Double = 0, Optional desconto As Double = 0, Optional ByRef mensagemRetorno As String = "", Optional ByRef saldo As Double = 0, Optional retornaSaldo As Boolean = False) As Boolean
            Try
                Dim _objGerPlanes As New GerPlanejamento
                Dim valorTotal As Double

                ' For example, quantidade 4, preco 25, acrescimo 0 and desconto 10 give 90 when
                ' the work closes months automatically, and 100 when it does not.
                If FechamentoMesAutomaticoObra(intEmpresa, obra) Then
                    valorTotal = (quantidade * preco) + acrescimo - desconto
                Else
                    valorTotal = quantidade * preco
                End If

                Return _objGerPlanes.VerificarVerbaSuficienteNoServico(intEmpresa, obra, contrato, produto, item, servico, mesPL, valorTotal, mensagemRetorno, saldo, retornaSaldo)

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads the work's automatic month-closing flag. A missing work or a NULL flag both count
        ''' as False. WITH(NOLOCK) means SQL Server may return data that is not yet committed.
        ''' </summary>
        Public Shared Function FechamentoMesAutomaticoObra(empresa As Integer, obra As String) As Boolean
            Try
                Dim objRepItemProSi As New ItemProcSI
                objRepItemProSi.loadDefaultView($"SELECT FecharMesAutomatico_obr FROM Obras WITH(NOLOCK) WHERE Empresa_obr = {empresa} AND Cod_obr = '{Replace(obra, "'", "''")}'")
                If objRepItemProSi.RowCount > 0 Then
                    Dim fechamentoAutomático = objRepItemProSi.GetColumn("FecharMesAutomatico_obr")
                    ' IsDBNull is tested first because CBool cannot convert DBNull.
                    Return Not IsDBNull(fechamentoAutomático) AndAlso CBool(fechamentoAutomático)
                End If

                Return False
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns, without running it, a query over ItensContSI rows joined to their contract
        ''' items and contracts. For each row it gives the linked value (Porc_itsi times the summed
        ''' ValorVinc_ContPl), the approved SI value, the additive SI value and the approved SI with
        ''' no matching item. An outer query adds the totals, the balance and an 'ERRO'/'OK' status.
        ''' Numeric filters equal to 0 and string filters equal to "" are left out.
        ''' </summary>
        Public Shared Function RetornaSQLContratoVincPorItemIncos(
            Optional lngEmpresa As Integer = 0, Optional strObraCon As String = "",
            Optional lngContrato As Integer = 0, Optional strEmpObra As String = "",
            Optional ByVal blnOrderBy As Boolean = True, Optional blnBuscarTodos As Boolean = False,
            Optional lngItem As Integer = 0, Optional strInsItSi As String = "",
            Optional strServ As String = "", Optional strItemPl As String = "",
            Optional lngProduto As Integer = 0, Optional lngContratoPl As Integer = 0, Optional ByVal blnFiltrarPeriodoContrato As Boolean = True) As String
            Dim strSQL As String
            Dim objGerObras As New GerObras()
            ' For example, ValorVincItem 100, SIAprovadas 80 and TotalAdContSI 30 give
            ' TotalSIsApMaisAdContSI 110, SaldoSIItem -10 and Status 'ERRO'. With 30 in
            ' SIAprovadas and no additive, the balance would be 70 and the status 'OK'.
            strSQL = " SELECT *, COALESCE(SIAprovadas,0) + COALESCE(TotalAdContSI,0) AS TotalSIsApMaisAdContSI, " & vbCrLf
            strSQL += "      COALESCE(ValorVincItem,0) - (COALESCE(SIAprovadas,0) + COALESCE(TotalAdContSI,0)) AS SaldoSIItem,                          " & vbCrLf & _
            "      CASE WHEN COALESCE(ValorVincItem,0) < COALESCE(SIAprovadas,0) + COALESCE(TotalAdContSI,0)" & vbCrLf & _
            "               THEN 'ERRO' " & vbCrLf & _
            "               ELSE 'OK' " & vbCrLf & _
            "      END AS Status" & vbCrLf & _
            "   FROM (" & vbCrLf & _
            "      SELECT Empresa_Itsi, Obra_itsi, Contrato_itsi, Item_itsi, Serv_itens, Ins_itsi, Serv_itsi, ItemPl_itsi, Produto_itsi, ContratoPl_itsi, Porc_itsi, Total_itsi,  " & vbCrLf & _
            "            CAST(Porc_itsi * (SELECT SUM(CAST(ValorVinc_ContPl AS NUMERIC(18,2)))  " & vbCrLf & _
            "                           FROM ContratoPl " & vbCrLf & _
            "                           WHERE Empresa_ContPl = Empresa_ItSI " & vbCrLf & _
            "                              AND CodCont_ContPl = Contrato_itsi" & vbCrLf & _
            "                              AND Obra_ContPl = Obra_itsi " & vbCrLf & _
            "                              AND Ins_ContPl = Ins_Itsi  " & vbCrLf & _
            "                              AND Serv_itsi =  Serv_ContPl" & vbCrLf & _
            "                              AND ItemPl_itsi =  Item_ContPl " & vbCrLf & _
            "                              AND ContratoPl_itsi =  Contrato_ContPl  " & vbCrLf & _
            "                              AND Produto_itsi = Produto_ContPl)  " & vbCrLf & _
            "            AS NUMERIC(18,2)) AS ValorVincItem, " & vbCrLf & _
            "            COALESCE((SELECT SUM(CAST(ItemProcSi.Preco_itsi AS NUMERIC(18,2))) " & vbCrLf & _
            "                     FROM ItemProcSi " & vbCrLf & _
            "               INNER JOIN Itens_Proc " & vbCrLf & _
            "                       ON ObraProc_Item = ItemProcSi.Obra_itsi " & vbCrLf & _
            "                      AND NumProc_Item = ItemProcSi.NumProc_itsi " & vbCrLf & _
            "                      AND CodInsProc_Item = ItemProcSi.InsumoProc_itsi " & vbCrLf & _
            "                      AND Empresa_item = ItemProcSi.Empresa_itsi " & vbCrLf & _
            "                     WHERE ItemProcSi.Empresa_itsi = ItensContSi.Empresa_itsi " & vbCrLf & _
            "                      AND ItemProcSi.Obra_itsi = ItensContSi.Obra_itsi" & vbCrLf & _
            "                      AND ItemProcSi.NumProc_itsi IN (( SELECT Num_proc " & vbCrLf & _
            "                                                   FROM ParcProcMedicao " & vbCrLf & _
            "                                                   WHERE Empresa_proc = ItensContSi.Empresa_itsi " & vbCrLf & _
            "                                                     AND Contrato_Proc = ItensContSi.Contrato_itsi " & vbCrLf & _
            "                                                     --AND CodMed_proc <> " & vbCrLf & _
            "                                                   GROUP BY Num_proc" & vbCrLf & _
            "                                                   ))" & vbCrLf & _
            "                      AND ItemProcSi.Item_itsi = ItensContSi.ItemPl_ItSi" & vbCrLf & _
            "                      AND ItemProcSi.Prod_itsi = ItensContSi.Produto_itsi" & vbCrLf & _
            "                      AND ItemProcSi.Contrato_itsi = ItensContSi.ContratoPL_itsi" & vbCrLf & _
            "                      AND ItemProcSi.Comp_itsi = ItensContSi.Serv_itsi" & vbCrLf & _
            "                      AND ItemProcSi.InsumoPL_itsi = ItensContSi.Ins_itsi" & vbCrLf & _
            "                      AND InsumoProc_itsi = Serv_itens " & vbCrLf & _
            "                      AND Itens_Proc.ItemContProc_Item = Item_itens)" & vbCrLf & _
            "            , 0) AS SIAprovadas, " & vbCrLf & _
            "            COALESCE(CAST(/*Porc_itsi  * */(SELECT SUM(CAST(Preco_AdSi AS NUMERIC(18,2))) " & vbCrLf & _
            "                                    FROM ADContSi " & vbCrLf & _
            "                                    WHERE Empresa_adsi = Empresa_itsi " & vbCrLf & _
            "                                    AND Contrato_itsi = NumContrato_AdSi " & vbCrLf & _
            "                                    AND Obra_itsi = Obra_adsi " & vbCrLf & _
            "                                    AND Item_adSi = ItemPl_itsi" & vbCrLf & _
            "                                    AND Serv_itsi = Comp_AdSi " & vbCrLf & _
            "                                    AND Produto_itsi = Prod_adsi " & vbCrLf & _
            "                                    AND ContratoPL_itsi = Contrato_Adsi " & vbCrLf & _
            "                                    AND InsumoPl_adsi = Ins_itsi AND ItemCont_AdSi = ItensContSI.Item_ItSi) AS NUMERIC(18,2)) " & vbCrLf & _
            "            ,0) AS TotalAdContSI, " & vbCrLf & _
            "            COALESCE((SELECT SUM(CAST(ItemProcSi.Preco_itsi AS NUMERIC(18,2)))  " & vbCrLf & _
            "                     FROM ItemProcSi  " & vbCrLf & _
            "               INNER JOIN Itens_Proc " & vbCrLf & _
            "                       ON ObraProc_Item = ItemProcSi.Obra_itsi " & vbCrLf & _
            "                      AND NumProc_Item = ItemProcSi.NumProc_itsi " & vbCrLf & _
            "                      AND CodInsProc_Item = ItemProcSi.InsumoProc_itsi " & vbCrLf & _
            "                      AND Empresa_item = ItemProcSi.Empresa_itsi " & vbCrLf & _
            "                     WHERE ItemProcSi.Empresa_itsi = ItensContSi.Empresa_itsi  " & vbCrLf & _
            "                      AND ItemProcSi.Obra_itsi = ItensContSi.Obra_itsi " & vbCrLf & _
            "                      AND ItemProcSi.NumProc_itsi IN (( SELECT Num_proc  " & vbCrLf & _
            "                                                   FROM ParcProcMedicao  " & vbCrLf & _
            "                                                   WHERE Empresa_proc = ItensContSi.Empresa_itsi  " & vbCrLf & _
            "                                                     AND Contrato_Proc = ItensContSi.Contrato_itsi  " & vbCrLf & _
            "                                                     --AND CodMed_proc <>  " & vbCrLf & _
            "                                                   GROUP BY Num_proc " & vbCrLf & _
            "                                                   )) " & vbCrLf & _
            "                      AND InsumoProc_itsi = Serv_itens " & vbCrLf & _
            "                      AND ItemContProc_Item = Item_itens " & vbCrLf & _
            "                      AND NOT EXISTS (SELECT NULL  " & vbCrLf & _
            "                                     FROM ItensContSI ItCtSI " & vbCrLf & _
            "                                       INNER JOIN ItensContrato ItCt " & vbCrLf & _
            "                                          ON ItCt.Empresa_itens = ItCtSI.Empresa_itsi  " & vbCrLf & _
            "                                          AND ItCt.Contrato_itens = ItCtSI.Contrato_itsi  " & vbCrLf & _
            "                                          AND ItCt.Item_itens = ItCtSI.Item_itsi               " & vbCrLf & _
            "                                     WHERE ItemProcSi.Empresa_itsi = ItCtSI.Empresa_itsi  " & vbCrLf & _
            "                                       AND ItemProcSi.Obra_itsi = ItCtSI.Obra_itsi " & vbCrLf & _
            "                                       AND ItCtSI.Contrato_itsi = ItensContSi.Contrato_itsi  " & vbCrLf & _
            "                                       AND ItemProcSi.Item_itsi = ItCtSI.ItemPl_ItSi " & vbCrLf & _
            "                                       AND ItemProcSi.Prod_itsi = ItCtSI.Produto_itsi " & vbCrLf & _
            "                                       AND ItemProcSi.Contrato_itsi = ItCtSI.ContratoPL_itsi " & vbCrLf & _
            "                                       AND ItemProcSi.Comp_itsi = ItCtSI.Serv_itsi " & vbCrLf & _
            "                                       AND ItemProcSi.InsumoPL_itsi = ItCtSI.Ins_itsi " & vbCrLf & _
            "                                       AND InsumoProc_itsi = ItCt.Serv_itens)) " & vbCrLf & _
            "            , 0) AS SIApNaoExisteItem  " & vbCrLf & _
            "      FROM ItensContSI  " & vbCrLf & _
            "         INNER JOIN ItensContrato  " & vbCrLf & _
            "            ON Empresa_itens = Empresa_itsi   " & vbCrLf & _
            "            AND Contrato_itens = Contrato_itsi  " & vbCrLf & _
            "            AND Item_itens = Item_itsi " & vbCrLf & _
            "         INNER JOIN Contratos " & vbCrLf & _
            "            ON Empresa_cont = Empresa_itens " & vbCrLf & _
            "            AND Cod_cont = Contrato_itens " & vbCrLf

            ' When the period filter is on, contracts must start on or after a fixed cutoff, and
            ' those whose Situacao_cont is not 0 must not have ended before a second cutoff. When
            ' it is off, the only requirement is a non-null start date.
            If (blnFiltrarPeriodoContrato = True) Then
                strSQL += "      WHERE Contratos.DtInicio_cont >= '08/28/2006'  " & vbCrLf & _
                "        AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Situacao_cont <> 0)) " & vbCrLf
            Else
                strSQL += "      WHERE Contratos.DtInicio_cont IS NOT NULL  " & vbCrLf
            End If
            ' For an Integer, <> Nothing is the same as <> 0, so passing 0 leaves out the company
            ' filter; the same holds for the contract, item, product and PL contract filters
            ' below.
            If lngEmpresa <> Nothing Then
                strSQL += "       AND Empresa_itsi = " & lngEmpresa
            End If

            If strObraCon <> "" Then
                strSQL += "       AND Obra_itsi = '" & Replace(strObraCon, "'", "''") & "'"
            End If

            If lngContrato <> Nothing Then
                strSQL += "       AND Contrato_itsi = " & lngContrato
            End If

            If strEmpObra <> "" Then
                ' The condition from MontaWhereEmpresaEObras is wrapped in parentheses, so it
                ' combines with the conditions before it as a single term.
                strSQL += "       AND (" & objGerObras.MontaWhereEmpresaEObras(strEmpObra, "Empresa_itsi", "Obra_itsi") & ") "
            End If

            If lngItem <> Nothing Then
                strSQL += "       AND Item_ItSi = " & lngItem
            End If

            If strInsItSi <> "" Then
                strSQL += "       AND Ins_ItSi = '" & Replace(strInsItSi, "'", "''") & "'"
            End If

            If strServ <> "" Then
                strSQL += "       AND Serv_ItSi = '" & Replace(strServ, "'", "''") & "'"
            End If

            If strItemPl <> "" Then
                strSQL += "       AND ItemPl_ItSi = '" & Replace(strItemPl, "'", "''") & "'"
            End If

            If lngProduto <> Nothing Then
                strSQL += "       AND Produto_ItSi = " & lngProduto
            End If

            If lngContratoPl <> Nothing Then
                strSQL += "       AND ContratoPl_ItSi = " & lngContratoPl
            End If

            ' Closes the inner query as the derived table Tabela, so the outer WHERE and ORDER BY
            ' can use the computed column names.
            strSQL += ") Tabela " & vbCrLf

            ' By default only rows whose linked value is below approved SI plus additives are
            ' returned, which are the same rows the status marks as 'ERRO'. blnBuscarTodos returns
            ' every row.
            If blnBuscarTodos = False Then
                strSQL += "WHERE COALESCE(ValorVincItem,0) < COALESCE(SIAprovadas,0) + COALESCE(TotalAdContSI,0) " & vbCrLf
            End If

            If blnOrderBy = True Then
                strSQL += "ORDER BY Empresa_itsi, Obra_itsi, Contrato_itsi, Item_itsi " & vbCrLf
            End If

            Return strSQL
        End Function


        ''' <summary>
        ''' Returns a SELECT over PlanTotal joined to PlanServ, with Composicoes and
        ''' CodigoServicoFiscal attached by LEFT JOIN. A non-empty strEmpresasObras becomes the
        ''' whole first WHERE condition in place of the company filter. strMesPL is inserted raw
        ''' between the FROM and the WHERE, and strCompWhere right after the WHERE, so the caller
        ''' must supply text that fits those places.
        ''' </summary>
        Public Shared Function ConsultarServicosPL(ByVal intEmpresa As Integer,
                                        Optional ByVal strObra As String = "",
                                        Optional ByVal strItem As String = "",
                                        Optional ByVal strServico As String = "",
                                        Optional ByVal intProduto As Integer = Nothing,
                                        Optional ByVal intContrato As Integer = Nothing,
                                        Optional ByVal strMes As String = "",
                                        Optional ByVal strCamposRetorno As String = "*",
                                        Optional ByVal strCompWhere As String = "",
                                        Optional ByVal strAgrupar As String = "",
                                        Optional ByVal strOrdenar As String = "",
                                        Optional ByVal strEmpresasObras As String = "",
                                        Optional ByVal blnStatusComp As Boolean = False, Optional strMesPL As String = "") As String

            Dim strFrom As String
            Dim strWhere As String
            Dim strSql As String

            strFrom = "PlanTotal INNER JOIN PlanServ WITH(NOLOCK) ON PlanTotal.Empresa_plt = PlanServ.Empresa_pls " & _
                       "AND PlanTotal.Obra_plt = PlanServ.Obra_pls AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls " & _
                       "AND PlanTotal.Prod_plt = PlanServ.Prod_pls AND PlanTotal.Item_plt = PlanServ.Item_pls " & _
                       "AND PlanTotal.Serv_plt = PlanServ.Serv_pls " & _
                       "LEFT JOIN Composicoes ON PlanTotal.Serv_plt = Composicoes.Cod_Comp " & vbCrLf & _
                       "                       LEFT JOIN CodigoServicoFiscal ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp "

            ' Trim means a blank-only strEmpresasObras still falls back to the single company
            ' filter on intEmpresa.
            If Trim(strEmpresasObras) = "" Then
                strWhere = " WHERE Empresa_plt  = " & intEmpresa
            Else
                strWhere = " WHERE " & strEmpresasObras
            End If

            If Trim(strObra) <> "" Then strWhere += " AND Obra_plt = '" & Replace(strObra, "'", "''") & "'"

            If Trim(strItem) <> "" Then strWhere += " AND Item_plt = '" & Replace(strItem, "'", "''") & "'"

            If Trim(strServico) <> "" Then strWhere += " AND Serv_plt = '" & Replace(strServico, "'", "''") & "'"

            ' Both Integer filters treat 0 as not given, since Nothing for an Integer is 0.
            If intProduto <> Nothing Then strWhere += " AND Prod_plt = " & intProduto

            If intContrato <> Nothing Then strWhere += " AND Contrato_plt = " & intContrato

            If Trim(strMes) <> "" Then strWhere += " AND Mes_pls = " & MetodosGerais.FormatarDataBD(strMes, False)

            ' Filtering on Status_comp needs the Composicoes join above; composition-less rows,
            ' which the LEFT JOIN would keep, are then dropped.
            If blnStatusComp Then strWhere += " AND Composicoes.Status_comp = 1 "

            strSql = "SELECT " & strCamposRetorno & " " & _
                    "FROM " & strFrom & strMesPL & strWhere

            If Trim(strCompWhere) <> "" Then strSql += strCompWhere

            ' GROUP BY is added only when strAgrupar does not already contain it, in any letter
            ' case. "Serv_plt" becomes " GROUP BY Serv_plt", while "GROUP BY Serv_plt HAVING ..."
            ' is appended as given.
            If Trim(strAgrupar) <> "" Then
                If InStr(UCase$(strAgrupar), "GROUP BY") <= 0 Then
                    strSql += " GROUP BY " & strAgrupar
                Else
                    strSql += strAgrupar
                End If
            End If

            If Trim(strOrdenar) <> "" Then strSql += " ORDER BY " & strOrdenar

            Return strSql

        End Function


        ''' <summary>
        ''' Returns a SELECT over one of four insumo tables, chosen by eTipoConsulta, with optional
        ''' joins taken from RetornarJOIN. The WHERE is first written with the placeholder suffix
        ''' "_ext" and only a leading AND. It is then fixed into a valid WHERE and "_ext" is renamed
        ''' to the base table's suffix. When blnPatrimonioFatura is set, insumo, month, item,
        ''' service, product and contract are pasted inside IN (...) as given, so the caller must
        ''' pass lists that are already formatted.
        ''' </summary>
        Public Shared Function ConsultarInsumosPL(ByVal eTipoConsulta As ENUM_TABINSUMOPL,
                                            Optional ByVal intEmpresa As Integer = -1,
                                            Optional ByVal strObra As String = "",
                                            Optional ByVal strInsumo As String = "",
                                            Optional ByVal strMes As String = "",
                                            Optional strItem As String = "",
                                            Optional strServico As String = "",
                                            Optional intProduto As Integer = Nothing,
                                            Optional intContrato As Integer = Nothing,
                                            Optional ByVal strCamposRetorno As String = "*",
                                            Optional ByVal strCompWhere As String = "",
                                            Optional ByVal strAgrupar As String = "",
                                            Optional ByVal strOrdenar As String = "",
                                            Optional ByVal blnDescrCateg As Boolean = False,
                                            Optional ByVal blnComCompIns As Boolean = False,
                                            Optional ByVal blnComInsumos As Boolean = False,
                                            Optional ByVal blnComInsumoMes As Boolean = False,
                                            Optional ByVal eTipoJoinInsumos As EnumJoinType = EnumJoinType.INNER,
                                            Optional ByVal strConcJoin As String = "",
                                            Optional ByVal blnChamdaFolha As Boolean = False,
                                            Optional ByVal blnAnteciparMes As Boolean = False,
                                    Optional ByVal blnEncargo As Boolean = False,
                                            Optional ByVal blnPatrimonioFatura As Boolean = False, Optional strProduto As String = "", Optional strContrato As String = "") As String
            'Inclusão do parametro blnPatrimonioFatura para adptação feita para geração de patrimônio a partir da fatura

            Dim strFrom As String = ""
            Dim strWhere As String
            Dim strSql As String
            Dim strJoins As String = ""
            Select Case eTipoConsulta
                Case ENUM_TABINSUMOPL.EnumInsumos
                    strFrom = "Insumos"

                    ' When blnAnteciparMes is set, the Obras join adds the work's columns, and the
                    ' month filters below become "on or after" instead of "equal to".
                    If blnAnteciparMes Then
                        strFrom += " INNER JOIN Obras o " _
                             & " ON  Insumos.Empresa_ins = o.Empresa_obr " _
                             & "    AND Insumos.Obra_ins = o.cod_obr"
                    End If
                    If blnComInsumoMes Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.Insumos_Com_InsumoMes, eTipoJoinInsumos, "", "", "")
                    End If
                    If blnComCompIns Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.Insumos_Com_CompIns, eTipoJoinInsumos, "", "", "")
                    End If

                Case ENUM_TABINSUMOPL.EnumInsumoMes
                    strFrom = "InsumoMes"

                    If blnComInsumos Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.InsumoMes_Com_Insumos, eTipoJoinInsumos, "", "", "")
                    End If
                    If blnComCompIns Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.InsumoMes_Com_CompIns, eTipoJoinInsumos, "", "", "")
                    End If

                Case ENUM_TABINSUMOPL.EnumCompIns
                    strFrom = "CompIns"
                    If blnAnteciparMes Then
                        strFrom += " INNER JOIN Obras ON  CompIns.Empresa_cins = obras.Empresa_obr" _
                            & " AND CompIns.Obra_cins = obras.cod_obr"
                    End If
                    If blnComInsumos Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.CompIns_Com_Insumos, eTipoJoinInsumos, "", "", "")
                    End If
                    If blnComInsumoMes Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.CompIns_Com_InsumoMes, eTipoJoinInsumos, "", "", "")
                    End If

                Case ENUM_TABINSUMOPL.EnumInsumoMesDesc
                    strFrom = "InsumoMesDesc"

                    If blnComInsumos Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.InsumoMesDesc_Com_Insumos, eTipoJoinInsumos, "", "", "")
                    End If
                    If blnComCompIns Then
                        strFrom += RetornarJOIN(ENUM_TABJOINS.InsumoMesDesc_Com_CompIns, eTipoJoinInsumos, "", "", "")
                    End If


            End Select

            ' The category join uses CatIns_ins, so it is added only when the Insumos table is
            ' part of the query, either as the base table or through blnComInsumos.
            If blnDescrCateg And (eTipoConsulta = ENUM_TABINSUMOPL.EnumInsumos Or blnComInsumos) Then strFrom += " LEFT JOIN CategoriasDeInsumo ON CatIns_ins = Codigo_cger"

            If Trim(strConcJoin) <> "" Then strFrom += strConcJoin

            ' -1 means no company filter; strWhere then starts with " AND", which is fixed further
            ' down.
            If intEmpresa <> -1 Then
                strWhere = " WHERE Empresa_ext = " & intEmpresa
            Else
                strWhere = ""
            End If

            ' Obra is matched with IN over the trimmed text in quotes, so a caller can pass
            ' several works written as a quoted list.
            If Trim(strObra) <> "" Then strWhere += " AND Obra_ext IN ('" & Trim(strObra) & "')"

            If Trim(strInsumo) <> "" Then
                If blnPatrimonioFatura Then
                    If eTipoConsulta = ENUM_TABINSUMOPL.EnumCompIns Then
                        strWhere += " AND Ins_cins in (" & Trim(strInsumo) & ")"
                    Else
                        strWhere += " AND InsumoPl_IDesc in (" & Trim(strInsumo) & ")"
                    End If
                Else
                    ' Outside patrimony mode, the insumo column depends on the base table:
                    ' Ins_cins, CodIns_insm, Cod_ins, or InsumoPl_IDesc for InsumoMesDesc.
                    Select Case eTipoConsulta
                        Case ENUM_TABINSUMOPL.EnumCompIns
                            strWhere += " AND Ins_cins = '" & Replace(Trim(strInsumo), "'", "''") & "'"

                        Case ENUM_TABINSUMOPL.EnumInsumoMes
                            strWhere += " AND CodIns_insm = '" & Replace(Trim(strInsumo), "'", "''") & "'"

                        Case ENUM_TABINSUMOPL.EnumInsumos
                            strWhere += " AND Cod_ins = '" & Replace(Trim(strInsumo), "'", "''") & "'"

                        Case Else
                            strWhere += " AND InsumoPl_IDesc = '" & Replace(Trim(strInsumo), "'", "''") & "'"
                    End Select
                End If


            End If

            ' blnEncargo takes priority: it keeps only encargo insumos, and blnChamdaFolha
            ' excludes them only when blnEncargo is off. These filters use Encargo_ins, so they
            ' need the Insumos table in the query.
            If blnEncargo Then
                strWhere += " AND Encargo_ins = 1 "
            ElseIf blnChamdaFolha Then
                strWhere += " AND Encargo_ins = 0 "
            End If

            ' The CompIns filters win when CompIns is either the base table or joined, so with
            ' both CompIns and InsumoMes present, the month is filtered on Mes_cins and not on
            ' Mes_insm.
            If blnComCompIns Or eTipoConsulta = ENUM_TABINSUMOPL.EnumCompIns Then

                If Trim(strMes) <> "" Then
                    If blnPatrimonioFatura Then
                        strWhere += " AND Mes_cins in (" & strMes & ")"
                    Else
                        If Not blnAnteciparMes Then
                            strWhere += " AND Mes_cins = " & MetodosGerais.FormatarDataBD(strMes, False)
                        Else
                            strWhere += " AND Mes_cins >= " & MetodosGerais.FormatarDataBD(strMes, False)
                        End If
                    End If
                End If

                If Trim(strItem) <> "" Then
                    If blnPatrimonioFatura Then
                        strWhere += " AND Item_cins in (" & Trim(strItem) & ")"
                    Else
                        strWhere += " AND Item_cins = '" & Replace(Trim(strItem), "'", "''") & "'"
                    End If
                End If

                If Trim(strServico) <> "" Then
                    If blnPatrimonioFatura Then
                        strWhere += " AND Comp_cins in (" & Trim(strServico) & ")"
                    Else
                        strWhere += " AND Comp_cins = '" & Replace(Trim(strServico), "'", "''") & "'"
                    End If
                End If

                ' In patrimony mode the strProduto list is used; otherwise intProduto is compared
                ' by equality. The contract filter below follows the same rule with strContrato
                ' and intContrato.
                If intProduto <> Nothing Or strProduto <> "" Then
                    If blnPatrimonioFatura Then
                        strWhere += " AND Prod_cins in (" & strProduto & ")"
                    Else
                        strWhere += " AND Prod_cins = " & intProduto
                    End If

                End If

                If intContrato <> Nothing Or strContrato <> "" Then
                    If blnPatrimonioFatura Then
                        strWhere += " AND Contrato_cins in (" & strContrato & ")"
                    Else
                        strWhere += " AND Contrato_cins = " & intContrato
                    End If
                End If

            ElseIf blnComInsumoMes Or eTipoConsulta = ENUM_TABINSUMOPL.EnumInsumoMes Then

                If Trim(strMes) <> "" Then
                    If Not blnAnteciparMes Then
                        strWhere += " AND Mes_insm = " & MetodosGerais.FormatarDataBD(strMes, False)
                    Else
                        strWhere += " AND Mes_insm >= " & MetodosGerais.FormatarDataBD(strMes, False)
                    End If

                End If
                strJoins = ""
                ' For a folha call, product and contract are filtered on the _si columns instead
                ' of the InsumoMes ones.
                If blnChamdaFolha Then
                    If intProduto <> Nothing Then
                        strWhere += " AND Prod_si = " & intProduto
                    End If

                    If intContrato <> Nothing Then
                        strWhere += " AND Contrato_si = " & intContrato
                    End If
                End If


            ElseIf eTipoConsulta = ENUM_TABINSUMOPL.EnumInsumoMesDesc Then

                If Trim(strMes) <> "" Then strWhere += " AND PlMes_IDesc = " & MetodosGerais.FormatarDataBD(strMes, False)

            End If

            ' strCompWhere is added after the generated filters, so it must begin with AND, or a
            ' similar connector, to join onto them.
            If Trim(strCompWhere) <> "" Then strWhere += " " & Trim(strCompWhere)

            ' When no company filter was given, the text after the first "AND" is kept and
            ' prefixed with WHERE. For example, " AND Cod_ext = 'X'" becomes " WHERE  Cod_ext =
            ' 'X'".
            If InStr(strWhere, " WHERE") = 0 Then strWhere = " WHERE " & Mid(strWhere, InStr(strWhere, "AND") + 3, Len(strWhere))

            ' Every "_ext" in the WHERE, strCompWhere text included, becomes _cins, _insm, _ins or
            ' _IDesc for the base table; for example, Empresa_ext on CompIns becomes Empresa_cins.
            strWhere = Replace(strWhere, "_ext", If(eTipoConsulta = ENUM_TABINSUMOPL.EnumCompIns, "_cins", If(eTipoConsulta = ENUM_TABINSUMOPL.EnumInsumoMes, "_insm", If(eTipoConsulta = ENUM_TABINSUMOPL.EnumInsumos, "_ins", "_IDesc"))), 1, -1)

            strSql = "SELECT " & strCamposRetorno & " FROM " & strFrom & vbCrLf & strJoins & vbCrLf & strWhere

            ' Unlike ConsultarServicosPL, GROUP BY is always added in front of strAgrupar here, so
            ' the text must not already contain it.
            If Trim(strAgrupar) <> "" Then strSql += " GROUP BY " & strAgrupar

            If Trim(strOrdenar) <> "" Then strSql += " ORDER BY " & strOrdenar

            Return strSql

        End Function

        ''' <summary>
        ''' Returns a SELECT over the quote or order item tables chosen by bytTipoConsulta: 0
        ''' ItensCot_temp, 1 ItemPedSI, 2 a temp table joined to ItemPedSI, 3 ItensCotServ_temp. A
        ''' non-empty strTabela switches type 2, and the insumo column, to the service variant. The
        ''' same "_ext" placeholder and leading-AND repair as ConsultarInsumosPL is used, and
        ''' Integer filters treat 0 as not given.
        ''' </summary>
        Public Shared Function ConsultarItensDoPedido(ByVal bytTipoConsulta As Byte,
                                            Optional ByVal intEmpresa As Integer = -1,
                                            Optional ByVal strObra As String = "",
                                            Optional ByVal strInsumo As String = "",
                                            Optional ByVal lngNumPedido As Integer = Nothing,
                                            Optional ByVal IntItemPed As Integer = Nothing,
                                            Optional ByVal strInsVinc As String = "",
                                            Optional ByVal strMes As String = "",
                                            Optional strItem As String = "",
                                            Optional strServico As String = "",
                                            Optional intProduto As Integer = Nothing,
                                            Optional intContrato As Integer = Nothing,
                                            Optional ByVal strCamposRetorno As String = "*",
                                            Optional ByVal strCompWhere As String = "",
                                            Optional ByVal strAgrupar As String = "",
                                            Optional ByVal strOrdenar As String = "",
                                            Optional ByVal strConcJoin As String = "", Optional ByVal strTabela As String = "") As String

            '0-ItensCot_temp
            '1-ItemPedSI
            '2-ItensCot_temp + ItemPedSI
            Dim strFrom As String = ""
            Dim strWhere As String
            Dim strSql As String


            Select Case bytTipoConsulta

                Case 0
                    strFrom = "ItensCot_temp"

                Case 1
                    strFrom = "ItemPedSI"

                ' For type 2 the join comes from RetornarJOIN, picked by whether strTabela is
                ' empty.
                Case 2
                    If strTabela = "" Then
                        strFrom = "ItensCot_temp" & RetornarJOIN(ENUM_TABJOINS.ItensCotTemp_Com_ItemPedSi, EnumJoinType.INNER, "", "", "")
                    Else
                        strFrom = "ItensCotServ_temp" & RetornarJOIN(ENUM_TABJOINS.ItensCotServTemp_Com_ItemPedSi, EnumJoinType.INNER, "", "", "")
                    End If
                Case 3
                    strFrom = "ItensCotServ_temp"

            End Select

            If Trim(strConcJoin) <> "" Then strFrom += strConcJoin

            ' -1 means no company filter, and the leading AND is then repaired below.
            If intEmpresa <> -1 Then
                strWhere = " WHERE Empresa_ext = " & intEmpresa
            Else
                strWhere = ""
            End If

            If Trim(strObra) <> "" Then strWhere += " AND Obra_ext = '" & Replace(Trim(strObra), "'", "''") & "'"

            ' Type 3, or any type with strTabela set, filters the insumo on Serv_ext. Otherwise
            ' Insumo_ext with trimmed text is used.
            If bytTipoConsulta <> 3 Then
                If Trim(strInsumo) <> "" Then
                    If strTabela = "" Then
                        strWhere += " AND Insumo_ext = '" & Replace(Trim(strInsumo), "'", "''") & "'"
                    Else
                        strWhere += " AND Serv_ext = '" & Replace(strInsumo, "'", "''") & "'"
                    End If

                End If
            Else
                If Trim(strInsumo) <> "" Then
                    strWhere += " AND Serv_ext = '" & Replace(strInsumo, "'", "''") & "'"
                End If
            End If


            If lngNumPedido <> Nothing Then strWhere += " AND NumPedido_ext = " & lngNumPedido

            If IntItemPed <> Nothing Then strWhere += " AND ItemPed_ext = " & IntItemPed

            ' The PL fields (month, item, service, product, contract, linked insumo) exist only on
            ' ItemPedSI, so they are filtered only for types 1 and 2, where that table takes part.
            If bytTipoConsulta = 1 Or bytTipoConsulta = 2 Then

                If Trim(strMes) <> "" Then strWhere += " AND PLMes_pedsi = " & MetodosGerais.FormatarDataBD(strMes, False)

                If Trim(strItem) <> "" Then strWhere += " AND Item_pedsi = '" & Replace(Trim(strItem), "'", "''") & "'"

                If Trim(strServico) <> "" Then strWhere += " AND Servico_pedsi = '" & Replace(Trim(strServico), "'", "''") & "'"

                If intProduto <> Nothing Then strWhere += " AND Produto_pedsi = " & intProduto

                If intContrato <> Nothing Then strWhere += " AND Contrato_pedsi = " & intContrato

                If Trim(strInsVinc) <> "" Then strWhere += " AND InsVinc_pedsi = '" & Replace(Trim(strInsVinc), "'", "''") & "'"

            End If

            If Trim(strCompWhere) <> "" Then strWhere += " " & Trim(strCompWhere)

            ' Same repair as ConsultarInsumosPL: without a company filter, the text after the
            ' first "AND" becomes the WHERE; for example, " AND Obra_ext = 'A'" becomes " WHERE
            ' Obra_ext = 'A'".
            If InStr(strWhere, " WHERE") = 0 Then strWhere = " WHERE " & Mid(strWhere, InStr(strWhere, "AND") + 3, Len(strWhere))


            ' The placeholder becomes _pedsi for type 1, _ServTemp for type 3, and, for types 0
            ' and 2, _temp or _ServTemp depending on strTabela. The _pedsi filters added for type
            ' 2 already carry their real suffix and are not touched.
            Select Case bytTipoConsulta
                Case 1
                    strWhere = Replace(strWhere, "_ext", "_pedsi", 1, -1)
                Case 3
                    strWhere = Replace(strWhere, "_ext", "_ServTemp", 1, -1)
                Case Else
                    If strTabela = "" Then
                        strWhere = Replace(strWhere, "_ext", "_temp", 1, -1)

                    Else
                        strWhere = Replace(strWhere, "_ext", "_ServTemp", 1, -1)
                    End If
            End Select

            strSql = "SELECT " & strCamposRetorno & " FROM " & strFrom & strWhere


            If Trim(strAgrupar) <> "" Then strSql += " GROUP BY " & strAgrupar

            If Trim(strOrdenar) <> "" Then strSql += " ORDER BY " & strOrdenar

            ' The result is returned by assigning to the function name, which has the same effect
            ' as Return.
            ConsultarItensDoPedido = strSql

        End Function


        ''' <summary>
        ''' Função que verifica se há aplicado o que consta no processo de Sí para o insumo 
        ''' Solicitado conforme processo tal.
        ''' </summary>
        ''' <param name="lngEmpresa">Empresa utilizada para verificação</param>
        ''' <param name="strObra">Obra utilizada para verificação</param>
        ''' <param name="strMes">Mês PL utilizada para verificção</param>
        ''' <param name="strInsumoProc">Insumo do Processo</param>
        ''' <param name="lngNumProc">Número do Processo</param>
        ''' <param name="blnValidaSiSaida">Valida utilizando SiSaída</param>
        ''' <remarks>Inclusão de campo blnValidarItemProcSIComSiSaida, como opcional, para validção se serviço do SiEstoque teve todos seus materiais solicitados.</remarks>
        Public Shared Function VerificarAplicacao(lngEmpresa As Long,
                                                  strObra As String,
                                                  strMes As String,
                                                  strInsumoProc As String,
                                                  lngNumProc As Long,
                                                  Optional blnValidaSiSaida As Boolean = False,
                                                  Optional blnValidarItemProcSIComSiSaida As Boolean = False) As Boolean
            ' Returns True straight away when the general setting NAOVerificarAplicacao is "SIM"
            ' in any case, because UCase is applied first. Otherwise it compares the approved SI
            ' value of the process insumo with what was applied through stock outputs, within a
            ' tolerance of 0.02 when G1G2 is 2 and 0.01 otherwise. When the first query returns no
            ' row, the approved value and the tolerance both stay 0.
            Try

                Dim objVerificaEstoque As New GerConfiguracoesUAU

                If UCase(objVerificaEstoque.ConsultarConfigGerais("ConfGeral", "NAOVerificarAplicacao", "-1")) = "SIM" Then
                    Return True
                End If

                Dim objFEstoque As New FEstoque
                Dim rsFCP As Recordset
                Dim rsFEstoque As Recordset
                Dim dblValorAprovado As Double
                Dim dblValorAplicado As Double
                Dim dblDiferenca As Double
                Dim dblValDiffPorItem As Double
                Dim decValDiferenca As Decimal

                Dim strSql As String
                ' ValDiffPorItem is the item's ValDiferenca times the summed PorcItem, and only
                ' when the highest G1G2 is 2; otherwise it is 0. Rows are grouped by
                ' ValDiferenca_Item, and only the first group returned is read.
                Dim strSelect As String = " SELECT SUM((Qtde_itsi * Preco_itsi) ) AS ValorAprov, MAX(G1G2_ins) as G1G2, " &
                                          " (CASE MAX(G1G2_ins) WHEN 2 then ((itens_proc.ValDiferenca_Item) * SUM(ItemProcSI.PorcItem_itsi)) ELSE 0 END)  ValDiffPorItem  "
                strSql = strSelect &
                         " FROM ItemProcSI " &
                         " INNER JOIN Insumos " &
                         " ON Empresa_ins = Empresa_itsi " &
                         " AND Obra_ins = Obra_itsi " &
                         " AND Cod_ins = InsumoPL_itsi " &
                         " INNER JOIN Itens_Proc  " &
                         " ON  Itens_Proc.Empresa_item = ItemProcSI.Empresa_itsi " &
                         " AND Itens_Proc.NumProc_Item = ItemProcSI.NumProc_itsi " &
                         " AND Itens_Proc.ObraProc_Item = ItemProcSI.Obra_itsi " &
                         " AND Itens_Proc.CodInsProc_Item = ItemProcSI.InsumoProc_itsi " &
                         " WHERE Empresa_itsi = " & lngEmpresa &
                         " AND Obra_itsi = '" & Replace(strObra, "'", "''") & "' " &
                         " AND InsumoProc_itsi = '" & Replace(strInsumoProc, "'", "''") & "'" &
                         " AND NumProc_itsi = " & lngNumProc &
                         " AND PlMes_itsi = " & MetodosGerais.FormatarDataBD(strMes) & vbCrLf &
                         " GROUP BY itens_proc.ValDiferenca_Item" & vbCrLf &
                         " HAVING SUM(Qtde_itsi) IS NOT NULL"
                rsFCP = objFEstoque.LoadSqlRecordset(strSql)

                If Not rsFCP.EOF Then
                    dblValorAprovado = Dbl(rsFCP.Fields("ValorAprov").Value)
                    ' The absolute difference is subtracted from the approved value; for example,
                    ' an approved 200 with ValDiffPorItem -3 gives 197.
                    dblValDiffPorItem = Math.Abs(Dbl(rsFCP.Fields("ValDiffPorItem").Value))
                    dblValorAprovado -= dblValDiffPorItem
                    dblDiferenca = Dbl(If(CInt(rsFCP.Fields("G1G2").Value) = 2, "0.02", "0.01"))
                End If

                'Verifica se já existe alguma aplicação do insumo do processo
                If dblValDiffPorItem = 0 Then

                    ' Sums quantity times price, and the difference values, of the requisition
                    ' items on stock-controlled outputs (ControlaEst_sai = 1) for the process,
                    ' month and insumo. This query and every check that follows it run only when
                    ' ValDiffPorItem is 0.
                    strSql = "SELECT SUM(Qtde_ireq * ValPreco_ireq) AS ValorAplic,        SUM(COALESCE(ValDiferenca_ireq,0)) AS ValDiferenca_ireq " &
                            " FROM SAIDA " &
                            " INNER JOIN Itensrequisicoes " &
                            " ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " &
                            " AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " &
                            " AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " &
                            " AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " &
                            " WHERE Empresa_sai = " & lngEmpresa &
                            " AND Obra_sai ='" & Replace(strObra, "'", "''") & "' " &
                            " AND MesPL_ireq = " & MetodosGerais.FormatarDataBD(strMes) &
                            " AND Ins_ireq = '" & Replace(strInsumoProc, "'", "''") & "' " &
                            " AND NumProc_sai = " & lngNumProc &
                            " AND ControlaEst_sai = 1"
                    rsFEstoque = objFEstoque.LoadSqlRecordset(strSql)

                    If Not rsFEstoque.EOF Then
                        dblValorAplicado = Dbl(rsFEstoque.Fields("ValorAplic").Value)
                        decValDiferenca = Dec(rsFEstoque.Fields("ValDiferenca_ireq").Value)

                    End If

                    ' Fails only when applied exceeds approved by more than the tolerance both
                    ' without and with the summed difference. For example, approved 100, applied
                    ' 100.05, difference -0.05 and tolerance 0.01 give 0.05 and 0.00; the second
                    ' test is false, so the check passes. Applying less than approved never fails
                    ' here.
                    If dblValorAplicado - dblValorAprovado > dblDiferenca AndAlso
                       dblValorAplicado + decValDiferenca - dblValorAprovado > dblDiferenca Then
                        Return False

                    End If

                    If blnValidaSiSaida Then

                        'novo ajuste SISAIDA

                        dblValorAprovado = 0
                        ' dblValorAprovado is set to 0 just before this query, so the comparisons
                        ' below measure against that 0. ValorAplic2 is the SiSaida total plus the
                        ' summed difference, rounded normally when the sum is negative and
                        ' truncated (the third ROUND argument) when it is not. For example, 0.019
                        ' becomes 0.01 and -0.019 becomes -0.02.
                        strSql = " SELECT ROUND(SUM(QtdeSaida_sisai * ValPrecoUnit_sai),2) AS ValorAplic,     " &
                                "    SUM(SiSaida.Total_sisai) + " &
                                "    CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END  AS ValorAplic2, MAX(G1G2_ins) AS G1G2 "
                        strSql += " FROM  " &
                               " SiSaida  " &
                               " INNER JOIN Saida" &
                               " ON Empresa_sai = Empresa_sisai" &
                               " AND Obra_sai = Obra_sisai" &
                               " AND NumSai_sai = NumSai_sisai  " &
                               "  INNER JOIN Insumos  " &
                               "     ON  Insumos.Empresa_ins = SiSaida.Empresa_sisai  " &
                               "     AND Insumos.Obra_ins = SiSaida.Obra_sisai  " &
                               "     AND Insumos.Cod_ins = SiSaida.InsumoPL_sisai" &
                               " WHERE  Empresa_sisai = " & lngEmpresa &
                               " AND Obra_sisai = '" & Replace(strObra, "'", "''") & "' " &
                               " AND PLMes_sisai = " & MetodosGerais.FormatarDataBD(strMes) &
                               " AND InsumoProc_sisai = '" & Replace(strInsumoProc, "'", "''") & "' " &
                               " AND NumProc_sisai = " & lngNumProc


                        rsFEstoque = objFEstoque.LoadSqlRecordset(strSql)
                        ' No SiSaida row for the process means nothing was applied, so the check
                        ' fails.
                        If Not rsFEstoque.EOF Then
                            dblValorAplicado = (Dbl(rsFEstoque.Fields("ValorAplic").Value)) - dblValDiffPorItem
                            Dim dblValorAplicado2 = (Dbl(rsFEstoque.Fields("ValorAplic2").Value)) - dblValDiffPorItem
                            ' Only G1G2 2 is tested. The check fails when applied matches neither
                            ' approved nor ValorAplic2 within 0.02, with or without the summed
                            ' requisition difference added. For any other G1G2 value the tolerance
                            ' is set and nothing fails.
                            If Dbl(rsFEstoque.Fields("G1G2").Value) = 2 Then
                                dblDiferenca = Dbl("0.02")
                                If Not (Dec(Math.Abs(dblValorAplicado - dblValorAprovado)) <= dblDiferenca Or
                                        Dec(Math.Abs(dblValorAplicado - dblValorAplicado2)) <= dblDiferenca) AndAlso
                                   Not (Dec(Math.Abs(dblValorAplicado + decValDiferenca - dblValorAprovado)) <=
                                        dblDiferenca Or
                                        Dec(Math.Abs(dblValorAplicado + decValDiferenca - dblValorAplicado2)) <=
                                        dblDiferenca) Then
                                    Return False
                                End If
                            Else
                                dblDiferenca = Dbl("0.01")
                            End If

                        Else
                            Return False
                        End If

                    End If

                End If

                ' Compares, per item, product, contract, composition and PL insumo, the ItemProcSI
                ' quantity times price with the summed SiSaida total. Any key where the output
                ' exceeds the item by more than 0.01 makes the method return False. For example,
                ' an item of 50 against an output of 50.02 gives -0.02 and fails. Because of the
                ' LEFT JOIN, an output with no ItemProcSI row counts as 0 approved.
                If blnValidarItemProcSIComSiSaida Then
                    strSql = "SELECT Item_sisai, Prod_sisai, Contrato_sisai, Comp_sisai, InsumoPL_sisai, SUM(Total_sisai) AS TotalSiSai, " &
                             " Qtde_itsi * Preco_itsi As Total From SiSaida " &
                                        " LEFT JOIN ItemProcSI ON Empresa_itsi = Empresa_sisai AND Obra_itsi = Obra_sisai" &
                                " AND NumProc_itsi = NumProc_sisai AND InsumoProc_itsi = InsumoProc_sisai AND PlMes_itsi = PlMes_sisai" &
                            " AND Item_itsi = Item_sisai AND Prod_itsi = Prod_sisai AND Contrato_itsi = Contrato_sisai AND Comp_itsi = Comp_sisai" &
                            " AND InsumoPL_itsi = InsumoPL_sisai INNER JOIN Insumos " &
                            " ON  Insumos.Empresa_ins = SiSaida.Empresa_sisai  " &
                            " AND Insumos.Obra_ins = SiSaida.Obra_sisai  " &
                            " AND Insumos.Cod_ins = SiSaida.InsumoPL_sisai"
                    strSql += " WHERE  Empresa_sisai = " & lngEmpresa &
                               " AND Obra_sisai = '" & Replace(strObra, "'", "''") & "' " &
                               " AND PLMes_sisai = " & MetodosGerais.FormatarDataBD(strMes) &
                               " AND InsumoProc_sisai = '" & Replace(strInsumoProc, "'", "''") & "'" &
                               " AND NumProc_sisai = " & lngNumProc &
                               " GROUP BY Item_sisai, Prod_sisai, Contrato_sisai, Comp_sisai, InsumoPL_sisai, Qtde_itsi * Preco_itsi" &
                               " HAVING COALESCE(Qtde_itsi * Preco_itsi,0) - COALESCE(SUM(Total_sisai),0) < -0.01"


                    rsFEstoque = objFEstoque.LoadSqlRecordset(strSql)

                    If Not rsFEstoque.EOF Then
                        Return False
                    End If
                End If


                ' Reached when no check failed, including the case where ValDiffPorItem was not 0
                ' and the applied-value checks were skipped.
                Return True


            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

End Namespace
