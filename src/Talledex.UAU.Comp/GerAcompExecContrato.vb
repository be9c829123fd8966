' Manages contract execution tracking rows in AcompExecContrato. It updates their status, lists
' the open rows a user may see per company and work, inserts new rows with a generated code, and
' spreads a grouped tracked quantity across the items of one service. Queries are built as SQL
' text in a StringBuilder, with single quotes doubled in text arguments, and the recordsets they
' return are turned into DataTables by RetornaDataTable. The distribution routine changes the
' entry it receives and appends new entries to the shared Acompanhamentos list, so a caller reads
' both afterwards.
Imports UAUADODB.CursorLocationEnum
Imports UAUADODB.LockTypeEnum
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Repositorio
Imports System.Text

<ComClass()>
Partial Public Class GerAcompExecContrato
    Implements IDisposable

    ''' <summary>
    ''' COM clients create the class through this public parameterless constructor, which ComClass
    ''' requires.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean

#End Region

#Region "Métodos"


    ''' <summary>
    ''' Updates the status of one tracking row, found by company, contract, tracking code and
    ''' service code. The percentage is written only when it equals 100; any other value leaves
    ''' Porc_aec as stored.
    ''' </summary>
    Public Sub AtualizarStatusServicoAcompanhamento(ByVal status As Integer, ByVal empresa As Integer, ByVal cod_servico As String, ByVal contrato As Integer, ByVal cod_acompanhamento As Integer, ByVal porcentagem As Integer)
        Try
            Dim strSql As New StringBuilder
            Dim bne As New SqlClientEntity

            strSql.Append("UPDATE AcompExecContrato SET")
            ' Example: porcentagem 100 and status 1 give SET Porc_aec = 100, Status_aec = 1, while
            ' porcentagem 60 gives only SET Status_aec = 1.
            If porcentagem = 100 Then
                strSql.Append(" Porc_aec =  " & porcentagem)
                strSql.Append(", Status_aec = " & status)
            Else
                strSql.Append(" Status_aec = " & status)
            End If
            strSql.Append(" WHERE Empresa_aec = " & empresa)
            strSql.Append(" AND Contrato_aec = " & contrato)
            strSql.Append(" AND Cod_aec = " & cod_acompanhamento)
            ' Serv_aec is the only text key, and doubling single quotes keeps a value such as O'B
            ' inside the string literal. Numeric keys are concatenated as they are.
            strSql.Append(" AND Serv_aec = '" & Replace(cod_servico, "'", "''") & "'")

            ' The shown code does not read any result from ExecuteSql, so a key that matches no
            ' row is not reported here.
            bne.ExecuteSql(strSql.ToString)

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace, and every method
            ' in this class uses the same pattern.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the open tracking rows (Status_aec 0) of one company and work that the user is
    ''' linked to through ObrUsr. Only contract items with TipoServMat_Itens 0 are included, joined
    ''' with contract, person, company, work and structure-item details.
    ''' </summary>
    Public Function ConsultarCompactoServicosAbertosPorEmpresaObraUsuario(ByVal empresa As Integer, ByVal obra As String, ByVal usuario As String) As DataTable
        Try
            Dim bne As New AcompExecContrato
            Dim strSql As New StringBuilder

            With strSql
                .Append("SELECT [Cod_aec], ")
                .Append("       [Contrato_aec], ")
                .Append("       [Item_aec], ")
                .Append("       [Serv_aec], ")
                .Append("       [Sequencia_aec], ")
                .Append("       [CodItem_aec], ")
                .Append("       [DtInicio_aec], ")
                .Append("       [DtFim_aec], ")
                .Append("       [Qtde_aec], ")
                .Append("       [Porc_aec], ")
                .Append("       [Empresa_aec], ")
                .Append("       [CodGeral_aec], ")
                .Append("       [Desc_emp], ")
                .Append("       [Cod_obr], ")
                .Append("       [Descr_obr], ")
                ' The unit price prefers the measurement item's PrecoUnit_Item. It falls back to
                ' the contract item price when no ItensMedicao row matches the LEFT JOIN or its
                ' price is null.
                .Append("       CASE ")
                .Append("            WHEN PrecoUnit_Item IS NULL THEN Preco_itens ")
                .Append("            ELSE PrecoUnit_Item ")
                .Append("       END AS [Preco_itens], ")
                ' ValorTotal multiplies the tracked quantity by that same price and casts the
                ' result to two decimals. For example, Qtde 4 and price 12.5 give 50.00.
                .Append("       CAST( ")
                .Append("           ( ")
                .Append("               Qtde_aec * CASE ")
                .Append("                               WHEN PrecoUnit_Item IS NULL THEN Preco_itens ")
                .Append("                               ELSE PrecoUnit_Item ")
                .Append("                          END ")
                .Append("           ) AS NUMERIC(18, 2) ")
                .Append("       ) AS [ValorTotal], ")
                .Append("       [Contratos].[CodPes_cont], ")
                .Append("       [Pessoas].[Nome_pes], ")
                .Append("	   [Contratos].[Objeto_cont], ")
                .Append("	   [Anexos_aec], ")
                .Append("	   [Status_aec], ")
                .Append("	   [Codigo_cger], ")
                .Append("	   [Desc_cger] ")
                .Append("FROM   AcompExecContrato ")
                .Append("       INNER JOIN [Contratos]            AS [Contratos] ")
                .Append("            ON  [AcompExecContrato].[Empresa_aec] = [Contratos].[Empresa_cont] ")
                .Append("            AND [AcompExecContrato].[Contrato_aec] = [Contratos].[Cod_cont] ")
                .Append("       INNER JOIN [Empresas]             AS [Empresas] ")
                .Append("            ON  [Contratos].[Empresa_cont] = [Empresas].[Codigo_emp] ")
                .Append("       INNER JOIN [Obras]                AS [Obras] ")
                .Append("            ON  [Contratos].[Obra_cont] = [Obras].[Cod_obr] ")
                .Append("            AND [Contratos].[Empresa_cont] = [Obras].[Empresa_obr] ")
                ' The inner join on ObrUsr drops works with no user link. The filter for the
                ' specific user is applied in the WHERE clause.
                .Append("       INNER JOIN ObrUsr AS ou ")
                .Append("       		ON ou.Emp_uo = [Obras].Empresa_obr ")
                .Append("       		AND ou.Obr_uo = [Obras].cod_obr ")
                ' The LEFT JOIN keeps contracts whose person code has no Pessoas row, and Nome_pes
                ' is then null.
                .Append("       LEFT JOIN [Pessoas]               AS [Pessoas] ")
                .Append("            ON  [Contratos].[CodPes_cont] = [Pessoas].[Cod_pes] ")
                .Append("       INNER JOIN [ItensContrato]        AS [ItensContrato] ")
                .Append("            ON  [AcompExecContrato].[Empresa_aec] = [ItensContrato].[Empresa_itens] ")
                .Append("            AND [AcompExecContrato].[Contrato_aec] = [ItensContrato].[Contrato_itens] ")
                .Append("            AND [AcompExecContrato].[Serv_aec] = [ItensContrato].[Serv_itens] ")
                .Append("            AND [AcompExecContrato].[Item_aec] = [ItensContrato].[Item_itens] ")
                ' The match also requires CodMed_aec, so a tracking row without a measurement link
                ' finds no ItensMedicao row and uses the contract price.
                .Append("       LEFT JOIN [ItensMedicao]          AS [ItensMedicao] ")
                .Append("            ON  [AcompExecContrato].[Empresa_aec] = [ItensMedicao].[Empresa_Item] ")
                .Append("            AND [AcompExecContrato].[Contrato_aec] = [ItensMedicao].[Contrato_Item] ")
                .Append("            AND [AcompExecContrato].[CodMed_aec] = [ItensMedicao].[CodMed_Item] ")
                .Append("            AND [AcompExecContrato].[Serv_aec] = [ItensMedicao].[Ins_Item] ")
                .Append("            AND [AcompExecContrato].[Item_aec] = [ItensMedicao].[ItensCont_Item] ")
                ' Adds the structure item by CodItem_aec. Rows without one keep null Codigo_cger
                ' and Desc_cger.
                .Append("       LEFT JOIN ItensDeEstrutura ")
                .Append("           ON  CodItem_aec = Codigo_cger ")
                ' empresa is numeric and concatenated directly, while obra and usuario are text
                ' with their quotes doubled.
                .Append("WHERE  Empresa_aec = " & empresa)
                .Append("       AND [Contratos].Obra_cont = '" & Replace(obra, "'", "''") & "' ")
                .Append("       AND Status_aec IN (0) ")
                .Append("       AND ou.Usr_uo = '" & Replace(usuario, "'", "''") & "' ")
                .Append("       AND [ItensContrato].TipoServMat_Itens = 0 ")
            End With

            ' The recordset from LoadSqlRecordset is converted to a DataTable by RetornaDataTable
            ' for the caller.
            Return RetornaDataTable(bne.LoadSqlRecordset(strSql.ToString, Nothing, 1))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the company and work pairs that hold open tracking rows (Status_aec 0) for items with
    ''' TipoServMat_Itens 0 on works linked to the user. It takes no company or work argument.
    ''' </summary>
    Public Function ConsultarEmpresaObrasAcompanhamentoExecucao(ByVal usuario As String) As DataTable
        Try
            Dim bne As New AcompExecContrato
            Dim strSql As New StringBuilder

            With strSql
                ' DISTINCT collapses the many tracking rows of one work into a single company and
                ' work row.
                .Append("SELECT DISTINCT ")
                .Append("       [Empresa_aec], ")
                .Append("       [Desc_emp], ")
                .Append("       [Cod_obr], ")
                .Append("       [Descr_obr] ")
                .Append("   FROM   AcompExecContrato ")
                .Append("       INNER JOIN [Contratos]            AS [Contratos] ")
                .Append("            ON  [AcompExecContrato].[Empresa_aec] = [Contratos].[Empresa_cont] ")
                .Append("            AND [AcompExecContrato].[Contrato_aec] = [Contratos].[Cod_cont] ")
                .Append("       INNER JOIN [Empresas]             AS [Empresas] ")
                .Append("            ON  [Contratos].[Empresa_cont] = [Empresas].[Codigo_emp] ")
                .Append("       INNER JOIN [Obras]                AS [Obras] ")
                .Append("            ON  [Contratos].[Obra_cont] = [Obras].[Cod_obr] ")
                .Append("            AND [Contratos].[Empresa_cont] = [Obras].[Empresa_obr] ")
                .Append("       INNER JOIN ObrUsr AS ou ")
                .Append("       		ON ou.Emp_uo = [Obras].Empresa_obr ")
                .Append("               AND ou.Obr_uo = [Obras].cod_obr ")
                ' The item join uses company, contract and item, without the service code that the
                ' compact query also matches on.
                .Append("       INNER JOIN ItensContrato AS ic ")
                .Append("       		ON ic.Empresa_itens = AcompExecContrato.Empresa_aec  ")
                .Append("               AND ic.Contrato_itens = AcompExecContrato.Contrato_aec ")
                .Append("               AND ic.Item_itens = AcompExecContrato.Item_aec ")
                .Append("WHERE  ou.Usr_uo = '" & Replace(usuario, "'", "''") & "' ")
                .Append("	   AND Status_aec IN (0) ")
                .Append("	   AND ic.TipoServMat_Itens = 0")

            End With

            Return RetornaDataTable(bne.LoadSqlRecordset(strSql.ToString, Nothing, 1))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts the row through the entity's Insert method. Any failure is rethrown, so the result
    ''' is either True or an exception, never False.
    ''' </summary>
    Public Function InserirAcompContrato(ByVal Info As AcompExecContratoInfo) As Boolean
        Try
            Dim bne As New AcompExecContrato
            bne.Insert(Info)

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one tracking row from an entry, inserts it and returns its generated Cod_aec. The
    ''' quantity is rounded to casaDecContrato.Qtde decimals.
    ''' </summary>
    Private Function InserirAcompanhamentoDeExecucaoDeContrato(ByVal acomp As AcompContrato.Acompanhamento, ByVal casaDecContrato As CasaDecimal, Optional ByVal qtdAcompUnid As Double = Nothing) As Integer
        Dim strChaveAcompExecServico As String = String.Empty

        Dim AcompExecContratoI As New AcompExecContratoInfo
        Try
            ' The control-number key is per company and contract. For example, company 5 and
            ' contract 120 use the key 5-ACOMPCONTRATO-120.
            strChaveAcompExecServico = String.Format("{0}-ACOMPCONTRATO-{1}", acomp.Empresa_aec, acomp.Contrato_aec)
            Using bne As New GerNumControl()
                ' The GerNumControl instance is disposed by Using as soon as the number has been
                ' generated.
                AcompExecContratoI.Cod_aec = bne.GeraNumControl(strChaveAcompExecServico, 0)
            End Using

            With AcompExecContratoI
                .Empresa_aec = acomp.Empresa_aec
                .Contrato_aec = acomp.Contrato_aec
                .Item_aec = acomp.Item_aec
                .Serv_aec = acomp.Serv_aec
                .Sequencia_aec = acomp.Sequencia_aec
                .CodItem_aec = acomp.CodItem_aec
                ' Obs and Etapa pass through TrocarCaracteresEspeciais before storage, while the
                ' other text fields are copied unchanged.
                .Obs_aec = TrocarCaracteresEspeciais(acomp.Obs_aec)
                .Etapa_aec = TrocarCaracteresEspeciais(acomp.Etapa_aec)
                .Porc_aec = acomp.Porc_aec
                ' DateTime.Today stores the creation date with a midnight time.
                .DtCriacao_aec = DateTime.Today
                .DtInicio_aec = acomp.DtInicio_aec
                .DtFim_aec = acomp.DtFim_aec
                ' qtdAcompUnid defaults to Nothing, which is 0 for a Double. So without an
                ' override, or with a negative one, the entry's own QtdeAcomp_aec is used.
                If qtdAcompUnid <= 0 Then
                    ' Formatting with N and the contract's quantity decimals, then parsing back,
                    ' rounds the value. For example, 2 decimals turn 1.23456 into 1.23.
                    .Qtde_aec = Dbl(Strings.Format(acomp.QtdeAcomp_aec, "N" & casaDecContrato.Qtde))
                Else
                    .Qtde_aec = Dbl(Strings.Format(qtdAcompUnid, "N" & casaDecContrato.Qtde))
                End If

                .Status_aec = acomp.Status_aec
                .Usuario_aec = acomp.Usuario_aec
                .CodGeral_aec = acomp.CodGeral_aec

            End With

            'Inserir Acompanhamento de execução de serviços
            InserirAcompContrato(AcompExecContratoI)

            ' Returning Cod_aec lets the caller reference the new row.
            Return AcompExecContratoI.Cod_aec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Spreads a grouped quantity over the items of one service. The entry keeps what fits its own
    ''' item, and the overflow is appended to acompanhamentos as new entries for other items of the
    ''' same service, in Item_itens order. Limits and already tracked amounts come from
    ''' ItensContrato, or from the contract structure when CodItem_aec is set.
    ''' </summary>
    Private Sub AdicionarServicosDistribuicaoQtdeAcompAgrupado(ByVal acomp As AcompContrato.Acompanhamento, ByVal acompanhamentos As AcompContrato.Acompanhamentos, ByVal casaDecContrato As CasaDecimal, Optional ByVal qtdAcompUnid As Double = Nothing)

        Dim strChaveSequencia As String = String.Empty

        Dim estruturaContrato As New EstruturaContrato

        Dim gContratos As New GerContratos
        Dim qtdItemCont As Double = Nothing
        Dim qtdAcompanhadaItensCont As Double = Nothing
        Dim qtdAcompUnitEquip As Double = Nothing
        Dim qtdAcompUnidRestante As Double = Nothing
        Dim itens As New ItensContrato
        Dim acompanhamentoServ As New AcompContrato.Acompanhamento
        Dim gAcompExecContrato As New AcompExecContrato
        Dim qtdeTotalAcompEquip As Double = 0.0
        Dim chaveSequencia = String.Empty
        ' Keeps the original quantity so it can be restored at the end if the overflow does not
        ' all find room.
        Dim vQtdeAcomp = acomp.QtdeAcomp_aec

        Try
            ' Only TipoTotalizacao_aec 1 entries take part. For any other type qtdAcompUnitEquip
            ' stays 0, and the next check returns with nothing changed.
            If (acomp.TipoTotalizacao_aec = 1) Then
                qtdAcompUnitEquip = acomp.QtdeAcomp_aec
            End If

            If (qtdAcompUnitEquip = 0) Then
                Return
            End If

            ' Without a structure item, the limit is the contract item's Qtde_itens. If that item
            ' is not found, qtdItemCont stays 0.
            If String.IsNullOrEmpty(acomp.CodItem_aec) Then

                qtdAcompanhadaItensCont = RetornarQtdeAcompanhada(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Item_aec)

                itens = gContratos.ConsultarItensPorChave(acomp.Contrato_aec, acomp.Empresa_aec, acomp.Item_aec)
                If itens.RowCount > 0 Then
                    qtdItemCont = itens.Qtde_itens
                End If
                ' Sums every pending entry in the list for this service, across all its items,
                ' including this entry.
                qtdeTotalAcompEquip = acompanhamentos.ListaAcomp.Where(Function(c) c.Serv_aec = acomp.Serv_aec).Select(Function(list) list).Sum(Function(x) x.QtdeAcomp_aec)
            Else
                ' chaveSequencia identifies the parent structure item, which is used later to
                ' accept only other items under the same parent. For sequence 3.2, the part before
                ' the first dot (3) is looked up and its CodItem_est kept; if that lookup finds
                ' nothing, the key stays empty.
                chaveSequencia = ""
                If acomp.Sequencia_aec.Contains(".") Then
                    estruturaContrato = gContratos.ConsultarEstruturaPorChave(acomp.Contrato_aec, acomp.Empresa_aec, acomp.Item_aec, Mid(acomp.Sequencia_aec, 1, InStr(acomp.Sequencia_aec, ".") - 1))
                    If estruturaContrato.RowCount > 0 Then
                        chaveSequencia = estruturaContrato.CodItem_est
                    End If
                Else
                    'Se não tiver "." a sequência é o próprio código do item
                    chaveSequencia = acomp.Sequencia_aec
                End If
                ' In this branch the tracked quantity and the limit are per structure item and
                ' sequence, not per contract item.
                qtdAcompanhadaItensCont = RetornarQtdeAcompanhada(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Item_aec, acomp.CodItem_aec, acomp.Sequencia_aec)
                estruturaContrato = gContratos.ConsultarEstruturaPorChave(acomp.Contrato_aec, acomp.Empresa_aec, acomp.Item_aec, acomp.Sequencia_aec)

                If estruturaContrato.RowCount > 0 Then
                    qtdItemCont = estruturaContrato.Qtde_est
                End If
                qtdeTotalAcompEquip = acompanhamentos.ListaAcomp.Where(Function(c) c.Serv_aec = acomp.Serv_aec _
                                                          ).Select(Function(list) list).Sum(Function(x) x.QtdeAcomp_aec)

            End If

            ' This entry's own quantity is taken back out of the list total, so only the other
            ' pending entries count as used. Example: 4 already tracked and a list total of 10
            ' with this entry at 6 give 4 + (10 - 6) = 8.
            qtdAcompanhadaItensCont = qtdAcompanhadaItensCont + (qtdeTotalAcompEquip - qtdAcompUnitEquip)

            ' The quantity is rounded to the contract's quantity decimals before it is compared
            ' with the room left.
            qtdAcompUnitEquip = Dbl(Strings.Format(qtdAcompUnitEquip, "N" & casaDecContrato.Qtde))

            ' Stores the room left on this item on the entry, even when no split follows.
            acomp.QtdeFaltaAcomp_aec = CDec(qtdItemCont - qtdAcompanhadaItensCont)

            qtdAcompUnidRestante = 0

            ' Splitting happens only when the quantity exceeds the room left and the entry is new
            ' (Cod_aec 0). Example: limit 10, used 8 and quantity 5 cap this entry at 2 and carry
            ' 3 to other items.
            If (CDec(qtdAcompUnitEquip) > (CDec(qtdItemCont) - CDec(qtdAcompanhadaItensCont))) And acomp.Cod_aec = 0 Then

                acomp.QtdeAcomp_aec = CDec(qtdItemCont - (qtdAcompanhadaItensCont))
                qtdAcompUnidRestante = CDec(qtdAcompUnitEquip) - CDec(qtdItemCont - qtdAcompanhadaItensCont)
                itens = gContratos.ConsultarItensContratoPorServ_Itens(acomp.Empresa_aec, acomp.Contrato_aec, acomp.Serv_aec)

                If itens.RowCount > 0 Then
                    ' Sorting the DefaultView fixes the fill order to ascending item number, and
                    ' the cursor then walks that view until EOF.
                    itens.DefaultView.Sort = "Item_itens ASC"
                    While Not itens.DefaultView.EOF

                        ' The entry's own item is skipped because it was already filled above.
                        If (itens.Item_itens <> acomp.Item_aec) Then

                            ' The counters are reset for each item so that values from the
                            ' previous item do not carry over.
                            qtdItemCont = 0
                            qtdAcompanhadaItensCont = 0
                            If String.IsNullOrEmpty(acomp.CodItem_aec) Then
                                qtdAcompanhadaItensCont = RetornarQtdeAcompanhada(acomp.Empresa_aec, acomp.Contrato_aec, itens.Item_itens)
                                qtdItemCont = itens.Qtde_itens

                                ' Counts the pending list quantity for this service and this item
                                ' only.
                                qtdeTotalAcompEquip = acompanhamentos.ListaAcomp.Where(Function(c) c.Serv_aec = acomp.Serv_aec AndAlso c.Item_aec = itens.Item_itens _
                                                            ).Select(Function(list) list).Sum(Function(x) x.QtdeAcomp_aec)
                            Else
                                qtdAcompanhadaItensCont = RetornarQtdeAcompanhada(acomp.Empresa_aec, acomp.Contrato_aec, itens.Item_itens,
                                                                                  acomp.CodItem_aec, acomp.Sequencia_aec)
                                estruturaContrato = gContratos.ConsultarEstruturaPorChave(acomp.Contrato_aec, acomp.Empresa_aec, itens.Item_itens, acomp.Sequencia_aec)
                                If estruturaContrato.RowCount > 0 Then
                                    qtdItemCont = estruturaContrato.Qtde_est
                                End If

                                qtdeTotalAcompEquip = acompanhamentos.ListaAcomp.Where(Function(c) c.Serv_aec = acomp.Serv_aec AndAlso c.Item_aec = itens.Item_itens _
                                                            ).Select(Function(list) list).Sum(Function(x) x.QtdeAcomp_aec)


                                ' For dotted sequences, an item whose parent structure resolves to
                                ' a different CodItem_est gets a limit of 0 and is passed over.
                                ' When the parent is not found, the used amount is zeroed instead.
                                If qtdItemCont > 0 And acomp.Sequencia_aec.Contains(".") Then
                                    estruturaContrato = gContratos.ConsultarEstruturaPorChave(acomp.Contrato_aec, acomp.Empresa_aec, itens.Item_itens, Mid(acomp.Sequencia_aec, 1, InStr(acomp.Sequencia_aec, ".") - 1))

                                    If estruturaContrato.RowCount > 0 Then
                                        If estruturaContrato.CodItem_est <> chaveSequencia Then
                                            qtdItemCont = 0
                                        End If
                                    Else
                                        qtdAcompanhadaItensCont = 0
                                    End If
                                End If
                            End If

                            ' Quantities pending in the list for this item of the service count as
                            ' used. This keeps a batch from filling an item past its contracted quantity.
                            qtdAcompanhadaItensCont = qtdAcompanhadaItensCont + qtdeTotalAcompEquip
                            ' The carry left after the previous item is what this item may
                            ' receive.
                            qtdAcompUnitEquip = qtdAcompUnidRestante

                            ' Items without room are passed over.
                            If CDec(qtdItemCont - qtdAcompanhadaItensCont) > 0 Then
                                acompanhamentoServ = New AcompContrato.Acompanhamento
                                ' The new entry copies the original's data, then is pointed at
                                ' this item with Cod_aec 0 so it counts as new.
                                acompanhamentoServ = CopiarDadosServicoAcompanhamento(acomp)
                                acompanhamentoServ.Item_aec = itens.Item_itens
                                acompanhamentoServ.QtdeFaltaAcomp_aec = CDec(qtdItemCont - qtdAcompanhadaItensCont)
                                acompanhamentoServ.Cod_aec = 0
                                ' Takes the smaller of carry and room. Carry 3 and room 1 give an
                                ' entry of 1 and a carry of 2; carry 3 and room 5 give an entry of
                                ' 3 and end the loop.
                                If (CDec(qtdAcompUnitEquip) > CDec(qtdItemCont - (qtdAcompanhadaItensCont))) Then
                                    acompanhamentoServ.QtdeAcomp_aec = CDec(qtdItemCont - (qtdAcompanhadaItensCont))
                                    qtdAcompUnidRestante = CDec(qtdAcompUnitEquip) - CDec(qtdItemCont - qtdAcompanhadaItensCont)
                                Else
                                    acompanhamentoServ.QtdeAcomp_aec = qtdAcompUnitEquip
                                    qtdAcompUnidRestante = 0
                                End If

                                ' The entry is appended to the caller's list, so later sums over
                                ' ListaAcomp count it as pending.
                                acompanhamentos.AdicionarAcompanhamento(acompanhamentoServ)
                                If qtdAcompUnidRestante = 0 Then
                                    Exit While
                                End If
                            End If
                        End If
                        ' Advances the cursor; this step is also reached for skipped items.
                        itens.DefaultView.MoveNext()
                    End While
                End If
            End If
            ' If carry remains after all items, the entry gets back its original quantity, while
            ' the entries already appended for other items stay in the list. With limit 10, used
            ' 8, quantity 5 and one other item with room 1, the entry returns to 5 and an entry of
            ' 1 is kept.
            If qtdAcompUnidRestante <> 0 Then
                acomp.QtdeAcomp_aec = vQtdeAcomp
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

End Class
