' Serves a mobile API for payment processes by calling GerProcessoPagamento for SQL text or ADO
' recordsets and turning the results into DTO lists, either through UsrLot.ToList or by mapping
' recordset fields by hand. One path counts and lists processes: GerProcessoPagamento builds a
' base SQL string, ConsultarProcessos appends AND filters and an ORDER BY, and
' ContarProcessosAgrupados calls ConsultarProcessos once for each company/work group. The DVQ path
' reads parcel recordsets, maps each Conf_proc letter (D, V, Q) to an "A"/"D" status, groups the
' parcels by company and work, and keeps only groups where the user holds a FID, FIV or FIQ
' permission. The approval path expands each Conf_proc letter into one approver entry, pads any
' missing letter and returns exactly three entries in D, V, Q order. The class has no fields, so
' every method creates its own helper objects and no state is shared between calls.
#Region " Imports "

Imports System.Text
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ProcessoPagamento.DTOs
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports UAUADODB
#End Region

Namespace IntegracaoMobileAPI.ProcessoPagamento

''' <summary>
''' Hides the class from COM clients, so it can only be used from .NET code.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ProcessoPagamentoIntegration

#Region " Métodos "

#Region "ContarProcessosAgrupados"
    ''' <summary>
    ''' Returns one count row per company/work group, each carrying its parcels. numero_processo
    ''' declared "= Nothing" defaults to 0. requestMobile only affects the grouped count query,
    ''' because the per-group parcel query below always passes True.
    ''' </summary>
    Public Function ContarProcessosAgrupados(ByVal usuario As String, inicial As String, final As String,
                                     banco As Integer,
                                     ByVal conta As String,
                                     Optional ByVal listaBanco As List(Of Integer) = Nothing,
                                     Optional ByVal status As String = "0",
                                     Optional ByVal requestMobile As Boolean = False,
                                     Optional ByVal numero_processo As Integer = Nothing) As List(Of ContarProcessosAgrupadosDTO)

        Dim gp As New GerProcessoPagamento()
        Dim ul As New UsrLot()
        Dim result As New List(Of ContarProcessosAgrupadosDTO)
        ' The date range, bank, account, bank list, status and process number all go into the
        ' grouped count query, and the same values are reused below so that each group's parcels
        ' match its counts.
        Dim resultString = gp.ContarProcessoEmissaoResumidoAgrupadoPorObraSQL(usuario, inicial, final, banco, conta, listaBanco, status, requestMobile, numero_processo)
        ' Replaces the empty list created above with the rows UsrLot.ToList maps from the SQL
        ' text.
        result = ul.ToList(Of ContarProcessosAgrupadosDTO)(resultString)

        For Each item In result
            ' Runs one extra query per group, keyed by that group's codEmpresa and codObra. Limit
            ' 9999 and the always-true filter " 1 = 1" leave the group's parcels unrestricted
            ' beyond the shared filters. With 5 groups, 6 queries run in total.
            item.parcelas = ConsultarProcessos(usuario, 9999, " 1 = 1", item.codEmpresa, item.codObra, inicial, final, banco, conta, listaBanco, status, True, numero_processo)
        Next

        Return result
    End Function
#End Region

#Region "AgruparDVQPorEmpresaEObra"
    ''' <summary>
    ''' Método que retorna os processos agrupador por empresa e obra onde o usuário possui permissão
    ''' </summary>
    ''' <param name="usuario">Login do usuário que terá suas permissões verificadas</param>
    ''' <param name="parcelas">Lista de parcelas que devem ser agrupadas</param>
    ''' <returns>Lista de processos agrupados</returns>
    Private Function AgrupaParcelasComAcessoPorEmpresaEObra(ByVal usuario As String, parcelas As List(Of DVQParcelas)) As List(Of DVQPorObra)
        'Predicado que realiza a lógica da agrupação
        Dim gper As New GerPermissoes
        ' Set only inside the Try, so the method either reaches the Return with the filtered list
        ' or rethrows.
        Dim resultadoAgrupamento As List(Of DVQPorObra)
        Try
            'Agrupando por empresa e obra
            Dim agrupadoPorEmpresaeObra = From parcela In parcelas Group By codigo_empresa = parcela.codigo_empresa, nome_obra = parcela.nome_obra,
                codigo_obra = parcela.codigo_obra, nome_empresa = parcela.nome_empresa
                Into Group Select New DVQPorObra With {
                    .codigo_empresa = codigo_empresa,
                    .nome_obra = nome_obra,
                    .codigo_obra = codigo_obra,
                    .nome_empresa = nome_empresa,
                    .parcelas = Group.ToList,
                    .valor_total = .parcelas.Sum(Function(x) x.valor_total),
                    .quant_parcelas = .parcelas.Count}
            ' Materialises the deferred query. Groups are keyed on all four fields, so two parcels
            ' with the same company and work codes but different names land in separate groups.
            ' valor_total is the sum of the parcels' valor_total: parcels of 100 and 50 give 150,
            ' with quant_parcelas 2.
            Dim lista = agrupadoPorEmpresaeObra.ToList
            ' Sized to the number of groups, which is the largest the filtered result can be.
            Dim listaResult As New List(Of DVQPorObra)(lista.Count)
            ' Checks permissions for each group in parallel and shares the single gper instance
            ' across threads. Groups are added as their checks finish, so the result order can
            ' differ from the grouping order.
            Parallel.ForEach(lista,
                             Sub(item)
                                 ' Keeps a group when the user has Inclusao or Exclusao on any of
                                 ' FID, FIV or FIQ for that company and work. OrElse stops at the
                                 ' first granted permission, so a group can cost between one and
                                 ' six permission lookups.
                                 If gper.UsuarioPossuiPermissao(usuario, item.codigo_empresa, item.codigo_obra, "FID", EnumPermissaoUAU.Inclusao).TemPermissao OrElse
                                 gper.UsuarioPossuiPermissao(usuario, item.codigo_empresa, item.codigo_obra, "FID", EnumPermissaoUAU.Exclusao).TemPermissao OrElse
                                 gper.UsuarioPossuiPermissao(usuario, item.codigo_empresa, item.codigo_obra, "FIV", EnumPermissaoUAU.Inclusao).TemPermissao OrElse
                                 gper.UsuarioPossuiPermissao(usuario, item.codigo_empresa, item.codigo_obra, "FIV", EnumPermissaoUAU.Exclusao).TemPermissao OrElse
                                 gper.UsuarioPossuiPermissao(usuario, item.codigo_empresa, item.codigo_obra, "FIQ", EnumPermissaoUAU.Inclusao).TemPermissao OrElse
                                 gper.UsuarioPossuiPermissao(usuario, item.codigo_empresa, item.codigo_obra, "FIQ", EnumPermissaoUAU.Exclusao).TemPermissao Then
                                     ' List(Of T).Add is not thread-safe, so concurrent adds from
                                     ' the parallel loop are serialised on the list itself.
                                     SyncLock listaResult
                                         listaResult.Add(item)
                                     End SyncLock
                                 End If
                             End Sub)
            resultadoAgrupamento = listaResult


        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the same
            ' exception they would get without the Try.
            Throw
        End Try
        ' Only groups that passed a permission check are returned. An empty input list gives an
        ' empty result.
        Return resultadoAgrupamento
    End Function

    ''' <summary>
    ''' Reads forward from the recordset's current position to EOF, so the recordset is left at EOF
    ''' afterwards. Columns guarded by IsDBNull default to 0 or "". All other columns are copied as
    ''' read.
    ''' </summary>
    Private Function PreencherListaDVQParcelas(recordset As Recordset) As List(Of DVQParcelas)
        Dim ListaDVQParcelas As New List(Of DVQParcelas)
        Dim item As DVQParcelas
        While Not recordset.EOF
            item = New DVQParcelas
            item.numero_processo = recordset.Fields("Num_proc").Value

            item.numero_parcela = recordset.Fields("NumParc_proc").Value

            ' Each letter present in Conf_proc marks that check "A", otherwise "D". For example,
            ' "DV" gives status_d "A", status_v "A" and status_q "D". A DBNull Conf_proc turns
            ' into "" through ToString, so all three become "D".
            If recordset.Fields("Conf_proc").Value.ToString.Contains("D") Then
                item.status_d = "A"
            Else
                item.status_d = "D"
            End If
            If recordset.Fields("Conf_proc").Value.ToString.Contains("Q") Then
                item.status_q = "A"
            Else
                item.status_q = "D"
            End If
            If recordset.Fields("Conf_proc").Value.ToString.Contains("V") Then
                item.status_v = "A"
            Else
                item.status_v = "D"
            End If
            ' Both valor_total and valor_parcela (below) come from ValPagar.
            ' AgrupaParcelasComAcessoPorEmpresaEObra sums valor_total, so group totals are amounts
            ' still to be paid.
            item.valor_total = recordset.Fields("ValPagar").Value
            item.nome_empresa = recordset.Fields("Desc_emp").Value
            item.codigo_empresa = recordset.Fields("Empresa_proc").Value

            item.codigo_obra = recordset.Fields("Obra_proc").Value
            item.nome_obra = recordset.Fields("Descr_obr").Value
            ' IIf evaluates both branches every time. This is harmless here because both only read
            ' the field value.
            item.adiantamento_parcela = IIf(IsDBNull(recordset.Fields("Adiantamento_ProcPar").Value), 0, recordset.Fields("Adiantamento_ProcPar").Value)
            item.tipo_DocProcesso = IIf(IsDBNull(recordset.Fields("TipoDoc_Proc").Value), 0, recordset.Fields("TipoDoc_Proc").Value)
            item.valor_parcela = recordset.Fields("ValPagar").Value
            item.NomeFornecedor = recordset.Fields("NomeFornecedor").Value
            item.DtPagParc_Proc = recordset.Fields("DtPagParc_Proc").Value
            item.data_vencimento = recordset.Fields("DtVencParc_Proc").Value
            item.documento_fiscal = IIf(IsDBNull(recordset.Fields("DocFiscal_Proc").Value), "", recordset.Fields("DocFiscal_Proc").Value)
            item.valor_doc_fiscal = IIf(IsDBNull(recordset.Fields("VlDocFisc_Proc").Value), 0, recordset.Fields("VlDocFisc_Proc").Value)
            item.acrescimo = IIf(IsDBNull(recordset.Fields("AcrescParc_Proc").Value), 0, recordset.Fields("AcrescParc_Proc").Value)
            item.desconto = IIf(IsDBNull(recordset.Fields("DescParc_Proc").Value), 0, recordset.Fields("DescParc_Proc").Value)

            item.banco = IIf(IsDBNull(recordset.Fields("BanContParc_proc").Value), "", recordset.Fields("BanContParc_proc").Value)
            item.conta = IIf(IsDBNull(recordset.Fields("Conta_Proc").Value), "", recordset.Fields("Conta_Proc").Value)
            item.tipo_emissao = IIf(IsDBNull(recordset.Fields("TipoChq_Proc").Value), "", recordset.Fields("TipoChq_Proc").Value)

            item.numero_cotacao = IIf(IsDBNull(recordset.Fields("NumCot_Proc").Value), 0, recordset.Fields("NumCot_Proc").Value)
            item.ordem_compra = IIf(IsDBNull(recordset.Fields("OrdemCompra_Proc").Value), 0, recordset.Fields("OrdemCompra_Proc").Value)
            item.contrato = IIf(IsDBNull(recordset.Fields("Contrato_Proc").Value), 0, recordset.Fields("Contrato_Proc").Value)
            item.medicao = IIf(IsDBNull(recordset.Fields("CodMed_Proc").Value), 0, recordset.Fields("CodMed_Proc").Value)
            item.data_geracao = recordset.Fields("Data_Proc").Value
            item.observacao = IIf(IsDBNull(recordset.Fields("ObsPag_Proc").Value), "", recordset.Fields("ObsPag_Proc").Value)
            ListaDVQParcelas.Add(item)
            ' Without MoveNext the loop would never reach EOF.
            recordset.MoveNext()
        End While

        Return ListaDVQParcelas
    End Function

    ''' <summary>
    ''' Builds one summary per work. Each check gets "A" when every parcel has it, "P" when some do
    ''' and "D" when none do. For example, 3 parcels of which 2 have status_d "A" give agrupadoD
    ''' "P". An empty parcel list gives 0 = 0 and therefore "A" for all three checks.
    ''' </summary>
    Private Function PreencherlistaDVQAgrupado(Lista As List(Of DVQPorObra)) As List(Of DVQAgrupado)
        Dim item As DVQAgrupado
        Dim ListaDVQAgrupado As New List(Of DVQAgrupado)
        ' These per-group counters live outside the loop and are reset at the end of each pass.
        Dim DQBAgrupado As Integer = 0
        Dim VAgrupado As Integer = 0
        Dim QAgrupado As Integer = 0

        For Each itemPorObra In Lista
            item = New DVQAgrupado
            item.codigo_empresa = itemPorObra.codigo_empresa
            item.nome_empresa = itemPorObra.nome_empresa
            item.codigo_obra = itemPorObra.codigo_obra
            item.nome_obra = itemPorObra.nome_obra

            item.quant_parcelas = itemPorObra.quant_parcelas
            item.valor_total = itemPorObra.valor_total

            item.parcelas = itemPorObra.parcelas

            ' Counts how many parcels in this work have each check approved.
            For Each parcela In itemPorObra.parcelas
                If parcela.status_d = "A" Then DQBAgrupado += 1
                If parcela.status_v = "A" Then VAgrupado += 1
                If parcela.status_q = "A" Then QAgrupado += 1
            Next

            ' The += works on the item created in this pass, so totals are not carried from one
            ' work to the next.
            item.total += itemPorObra.valor_total
            item.quantidade += itemPorObra.quant_parcelas

            ' Compares against parcelas.Count rather than quant_parcelas. The two are equal for
            ' groups built by AgrupaParcelasComAcessoPorEmpresaEObra.
            If DQBAgrupado = itemPorObra.parcelas.Count Then
                item.agrupadoD = "A"
            ElseIf DQBAgrupado > 0 And DQBAgrupado <> itemPorObra.parcelas.Count Then
                item.agrupadoD = "P"
            Else
                item.agrupadoD = "D"
            End If

            If VAgrupado = itemPorObra.parcelas.Count Then
                item.agrupadoV = "A"
            ElseIf VAgrupado > 0 And VAgrupado <> itemPorObra.parcelas.Count Then
                item.agrupadoV = "P"
            Else
                item.agrupadoV = "D"
            End If


            If QAgrupado = itemPorObra.parcelas.Count Then
                item.agrupadoQ = "A"
            ElseIf QAgrupado > 0 And QAgrupado <> itemPorObra.parcelas.Count Then
                item.agrupadoQ = "P"
            Else
                item.agrupadoQ = "D"
            End If

            ' Without this reset the next work's counts would include this one's.
            DQBAgrupado = 0
            VAgrupado = 0
            QAgrupado = 0

            ListaDVQAgrupado.Add(item)
        Next
        Return ListaDVQAgrupado
    End Function

    ''' <summary>
    ''' Paged DVQ summary by company and work. The query returns the overall row count, parcel
    ''' quantity and total price repeated on each row, so only the first row is read for them.
    ''' </summary>
    Public Function RetornarDVQAgrupadoPorEmpresaObra(ByVal usuario As String, ByVal empresa_obras As String, ByVal page As Integer, ByVal pageSize As Integer, Optional numeroproc As Integer = 0, Optional fornecedor As String = "", Optional notafiscal As Integer = 0, Optional StatusDVQ As String = "", Optional inicial As String = "", Optional final As String = "") As DVQPorObraPaginada
        Dim gpp As New GerProcessoPagamento
        Dim ListaDVQParcelas As New List(Of DVQParcelas)
        Dim ul As New UsrLot
        Dim ListaDVQParcelaPorObra As New List(Of DVQPorObra)
        Dim Resultado As New DVQPorObraPaginada

        Dim rsParcelasAgrupado = gpp.ConsultarDVQAgrupadoPorEmpresaEObraPaginada(usuario, empresa_obras, page, pageSize, numeroproc, fornecedor, notafiscal, StatusDVQ, inicial, final)
        ListaDVQParcelaPorObra = ul.ToList(Of DVQPorObra)(rsParcelasAgrupado)
        Resultado.Lista = ListaDVQParcelaPorObra
        Resultado.Page = page
        If Resultado.Lista.Count > 0 Then
            ' The first row's TotalPage holds a record count, which is turned into a page count.
            ' For example, 45 records with pageSize 20 gives Ceiling(2.25) = 3.
            Resultado.TotalPage = Math.Ceiling(Resultado.Lista(0).TotalPage / pageSize)
            Resultado.QntParcelas = Resultado.Lista(0).QntParcelas
            Resultado.PrecoParcelas = Resultado.Lista(0).PrecoParcelas
        Else
            ' An empty page reports one page, and QntParcelas and PrecoParcelas are left at their
            ' defaults.
            Resultado.TotalPage = 1
        End If
        Return Resultado
    End Function

    ''' <summary>
    ''' Returns the DVQ parcels of a single company and work, mapped by PreencherListaDVQParcelas.
    ''' </summary>
    Public Function RetornarParcelasDVQ(ByVal usuario As String, empresa As Integer, obra As String, Optional numeroproc As Integer = 0, Optional fornecedor As String = "", Optional notafiscal As Integer = 0, Optional inicial As String = "", Optional final As String = "") As List(Of DVQParcelas)
        Dim gpp As New GerProcessoPagamento
        Dim ul As New UsrLot
        Dim Lista As List(Of DVQParcelas)

        ' Passes the company both alone and inside a combined "empresa|obra" key. For example,
        ' empresa 3 with obra "OB01" gives "3|OB01".
        Dim rsParcelas As Recordset = gpp.RetornarParcelasDVQ(usuario, CStr(empresa), obra, empresa.ToString & "|" & obra, numeroproc, fornecedor, notafiscal, inicial, final)
        Lista = PreencherListaDVQParcelas(rsParcelas)
        Return Lista
    End Function

#End Region

#Region " DVQ (Data, Valor e Quantidade) "

    ''' <summary>
    ''' Função que retorna a quantidade de parcelas com permissão para DVQ
    ''' </summary>
    ''' <param name="usuario">Usuário que terá as permissões verificadas</param>
    ''' <returns>Quantidade de parcelas</returns>
    Public Function ContarDVQ(ByVal usuario As String) As Integer
        Try
            Dim gpp As GerProcessoPagamento = New GerProcessoPagamento
            ' Loads every DVQ parcel with no date range (False and empty strings), keeps only the
            ' groups the user has permission on, and adds up their parcels. For example, groups of
            ' 3 and 2 parcels where only the first is permitted give 3.
            Dim rsLista = gpp.ConsultarDVQAgrupadoPorEmpresaEObra(usuario, False, "", "")
            Dim ListaDVQParcelas = PreencherListaDVQParcelas(rsLista)
            Dim listaParcelasPermissao = AgrupaParcelasComAcessoPorEmpresaEObra(usuario, ListaDVQParcelas)
            Return listaParcelasPermissao.Sum(Function(x) x.parcelas.Count)
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "RetornarDVQ por processo"

    ''' <summary>
    ''' item is declared As Object, so every property assignment below is resolved at run time, and
    ''' a misspelt property name fails only when that line runs. Text columns use &amp; "" to turn
    ''' DBNull into "". Numeric codes default to 0 through IsDBNull, and amounts such as acrescimo,
    ''' desconto and the valores are copied as read.
    ''' </summary>
    Private Function PreencherListaDVQ(recordset As Recordset) As List(Of DVQ)
        Try
            ' The list capacity is taken from the recordset's RecordCount.
            Dim ListaDVQParcelas As New List(Of DVQ)(recordset.RecordCount)
            While Not recordset.EOF
                Dim item As Object = New DVQ
                item.numero_processo = recordset.Fields("Num_proc").Value
                item.numero_parcela = recordset.Fields("NumParc_proc").Value

                If recordset.Fields("Conf_proc").Value.ToString.Contains("D") Then
                    item.status_d = "A"
                Else
                    item.status_d = "D"
                End If
                If recordset.Fields("Conf_proc").Value.ToString.Contains("Q") Then
                    item.status_q = "A"
                Else
                    item.status_q = "D"
                End If
                If recordset.Fields("Conf_proc").Value.ToString.Contains("V") Then
                    item.status_v = "A"
                Else
                    item.status_v = "D"
                End If

                item.nome_empresa = recordset.Fields("Desc_emp").Value & ""
                item.codigo_empresa = recordset.Fields("Empresa_proc").Value

                item.codigo_obra = recordset.Fields("Obra_proc").Value & ""
                item.acrescimo = recordset.Fields("AcrescParc_Proc").Value
                item.banco = recordset.Fields("BancontParc_Proc").Value & ""

                item.conta = recordset.Fields("Conta_proc").Value & ""
                item.contrato = IIf(IsDBNull(recordset.Fields("Contrato_proc").Value), 0, recordset.Fields("Contrato_proc").Value)
                ' Appending "" turns the date columns into strings on the DVQ, unlike
                ' PreencherListaDVQParcelas, which copies the dates raw.
                item.data_geracao = recordset.Fields("Data_proc").Value & ""
                item.data_vencimento = recordset.Fields("DtVencParc_Proc").Value & ""
                item.desconto = recordset.Fields("DescParc_Proc").Value
                item.documento_fiscal = recordset.Fields("DocFiscal_Proc").Value & ""
                item.fornecedor = recordset.Fields("NomeFornecedor").Value & ""

                item.medicao = IIf(IsDBNull(recordset.Fields("codMed_proc").Value), 0, recordset.Fields("codMed_proc").Value)
                item.numero_cotacao = IIf(IsDBNull(recordset.Fields("NumCot_proc").Value), 0, recordset.Fields("NumCot_proc").Value)
                item.observacao = recordset.Fields("ObsPag_Proc").Value & ""
                item.ordem_compra = IIf(IsDBNull(recordset.Fields("OrdemCompra_proc").Value), 0, recordset.Fields("OrdemCompra_proc").Value)
                item.tipo_emissao = recordset.Fields("TipoChq_Proc").Value & ""
                item.valor_doc_fiscal = recordset.Fields("VlDocFisc_Proc").Value
                ' Unlike PreencherListaDVQParcelas, the parcel value comes from ValorParc_Proc
                ' here, while the amount still to be paid goes separately into valpagar.
                item.valor_parcela = recordset.Fields("ValorParc_Proc").Value
                item.valpagar = recordset.Fields("ValPagar").Value
                item.usuarioStatus_d = recordset.Fields("UsrConfDt_Proc").Value & ""
                item.usuarioStatus_v = recordset.Fields("UsrConfVl_Proc").Value & ""
                item.usuarioStatus_q = recordset.Fields("UsrConfQdade_Proc").Value & ""
                item.status_processo = IIf(IsDBNull(recordset.Fields("StatusParc_proc").Value), 0, recordset.Fields("StatusParc_proc").Value)
                item.codigo_departamento = recordset.Fields("CodDepartamento_ProcPar").Value & ""
                item.adiantamento_parcela = IIf(IsDBNull(recordset.Fields("Adiantamento_ProcPar").Value), 0, recordset.Fields("Adiantamento_ProcPar").Value)
                item.tipo_DocProcesso = IIf(IsDBNull(recordset.Fields("TipoDoc_Proc").Value), 0, recordset.Fields("TipoDoc_Proc").Value)
                item.data_prorrogacao = recordset.Fields("DtPagParc_Proc").Value & ""
                ListaDVQParcelas.Add(item)
                recordset.MoveNext()
            End While
            Return ListaDVQParcelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que retorna o detalhamento do DVQ de um processo
    ''' </summary>
    ''' <param name="login_usuario">Login do usuário que terá suas permissões checadas</param>
    ''' <param name="cod_empresa">Código da empresa</param>
    ''' <param name="cod_obra">Código da obra</param>
    ''' <param name="numero_processo">Números dos processos</param>
    ''' <returns>Lista com as parcelas do processo</returns>
    Public Function RetornarDVQ(ByVal login_usuario As String, cod_empresa As Integer, cod_obra As String, numero_processo As List(Of Integer)) As List(Of DVQ)
        Dim ListaDVQParcelas As New List(Of DVQ)
        Dim gpp = New GerProcessoPagamento
        ' Sends the process numbers as one comma-separated string. For example, {10, 12} becomes
        ' "10,12" and an empty list becomes "". String.Join throws if numero_processo is Nothing.
        Dim rsDVQParcelas = gpp.ConsultarDVQParcelasPorProcesso(login_usuario, cod_empresa, cod_obra, String.Join(",", numero_processo), "")
        ListaDVQParcelas = PreencherListaDVQ(rsDVQParcelas)
        Return ListaDVQParcelas
    End Function
#End Region


#Region "Itens do processo"
    ''' <summary>
    ''' Lists a process's items, each with a description looked up separately. The SQL is built by
    ''' hand: obra is quoted with single quotes doubled, and empresa and processo are Integers
    ''' concatenated directly.
    ''' </summary>
    Public Function GetItensProcesso(empresa As Integer, obra As String, processo As Integer, contrato As Integer) As List(Of ItensProcessoDTO)
        Dim gpp As New GerProcessoPagamento
        Dim dp As New Dados_Proc
        Dim result As New List(Of ItensProcessoDTO)
        Dim sql As New StringBuilder()
        ' Descricao is selected as NULL so the DTO has the column, and it is filled for each item
        ' in the loop below. The extra named columns repeat ones already covered by the *.
        sql.Append("SELECT *, SubTotal_Item, Total_Item , Desc_cger, InsumosGeral.Descr_ins, NULL AS Descricao")
        sql.Append(" FROM ITENS_PROC LEFT JOIN CAP ON Codigo_cger = CapInsProc_Item")
        ' The UNION lets an item code match either an input or a composition. A code present in
        ' both tables with different descriptions yields one joined row per description.
        sql.Append("   LEFT JOIN ( SELECT Cod_ins, Descr_ins FROM InsumosGeral ")
        sql.Append("               UNION ")
        sql.Append("               SELECT Cod_comp AS Cod_ins, Descr_comp  AS Descr_ins FROM Composicoes ")
        sql.Append("  ) AS InsumosGeral ")
        sql.Append("  ON  Cod_ins = CodInsProc_Item ")
        sql.Append(" WHERE NumProc_Item = " & processo)
        sql.Append(String.Format(" AND ObraProc_Item = '{0}'", Replace(obra, "'", "''")))
        sql.Append(" AND Empresa_Item = " & empresa)
        result = (New UsrLot).ToList(Of ItensProcessoDTO)(sql.ToString)
        ' Loads the process header so that its TipoDoc_Proc can be passed to every description
        ' lookup. This must run before the loop.
        dp.LoadByPrimaryKey(empresa, processo, obra)
        For Each item In result
            ' One description query per item, so the number of queries grows with the number of
            ' items.
            item.Descricao = gpp.ConsultarDescricaoItensProcesso(empresa, obra, processo, item.CodInsProc_Item, contrato, dp.TipoDoc_Proc, 0)
        Next

        Return result
    End Function
#End Region

#Region "Buscar usuários que aprovaram um determinado DVQ"

    ''' <summary>
    ''' Each row adds one entry for each letter in Conf_proc, in D, Q, V order, with the date and
    ''' user from that letter's columns. For example, "DQ" adds a D entry and a Q entry.
    ''' </summary>
    Private Function PreencherListaDVQUsuarioAprovacao(recordset As Recordset) As List(Of DVQUsuarioAprovacao)
        Dim ListaDVQUsuarioAprovacao As New List(Of DVQUsuarioAprovacao)
        Dim item As DVQUsuarioAprovacao
        While Not recordset.EOF
            If recordset.Fields("Conf_proc").Value.ToString.Contains("D") Then
                item = New DVQUsuarioAprovacao
                item.data_aprovacao = recordset.Fields("DataConfDt_Proc").Value
                item.dvq = "D"
                item.usuario = recordset.Fields("UsrConfDt_Proc").Value
                ListaDVQUsuarioAprovacao.Add(item)
            End If
            If recordset.Fields("Conf_proc").Value.ToString.Contains("Q") Then
                item = New DVQUsuarioAprovacao
                item.data_aprovacao = recordset.Fields("DataConfQdade_Proc").Value
                item.dvq = "Q"
                item.usuario = recordset.Fields("UsrConfQdade_Proc").Value
                ListaDVQUsuarioAprovacao.Add(item)
            End If
            If recordset.Fields("Conf_proc").Value.ToString.Contains("V") Then
                item = New DVQUsuarioAprovacao
                item.data_aprovacao = recordset.Fields("DataConfVl_Proc").Value
                item.dvq = "V"
                item.usuario = recordset.Fields("UsrConfVl_Proc").Value
                ListaDVQUsuarioAprovacao.Add(item)
            End If
            recordset.MoveNext()
        End While

        Return ListaDVQUsuarioAprovacao
    End Function

    ''' <summary>
    ''' Always returns exactly three entries, in D, V, Q order, each being the first matching entry.
    ''' Extra entries for the same letter from other rows are dropped. Find returns the type's
    ''' default when nothing matches, which is why PreencheListaUsuarioAprovacao pads the list
    ''' first.
    ''' </summary>
    Private Function OrdenaListaDVQ(lista As List(Of DVQUsuarioAprovacao)) As List(Of DVQUsuarioAprovacao)
        Try
            Dim listaOrdenada As New List(Of DVQUsuarioAprovacao)
            listaOrdenada.Add(lista.Find(Function(c) c.dvq = "D"))
            listaOrdenada.Add(lista.Find(Function(c) c.dvq = "V"))
            listaOrdenada.Add(lista.Find(Function(c) c.dvq = "Q"))
            Return listaOrdenada
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds a placeholder with an empty user and date for each letter that has no approval entry.
    ''' It modifies the list it is given. For example, a list holding only D gets empty V and Q
    ''' entries and comes back as D, V, Q.
    ''' </summary>
    Private Function PreencheListaUsuarioAprovacao(lista As List(Of DVQUsuarioAprovacao)) As List(Of DVQUsuarioAprovacao)
        Dim dAprovado As Boolean = False
        Dim vAprovado As Boolean = False
        Dim qAprovado As Boolean = False
        Dim item As New DVQUsuarioAprovacao()
        For Each usuarios As DVQUsuarioAprovacao In lista
            If usuarios.dvq = "D" Then dAprovado = True
            If usuarios.dvq = "V" Then vAprovado = True
            If usuarios.dvq = "Q" Then qAprovado = True
        Next

        If dAprovado = False Then
            item = New DVQUsuarioAprovacao
            item.dvq = "D"
            item.usuario = ""
            item.data_aprovacao = ""
            lista.Add(item)
        End If

        If vAprovado = False Then
            item = New DVQUsuarioAprovacao
            item.dvq = "V"
            item.usuario = ""
            item.data_aprovacao = ""
            lista.Add(item)
        End If

        If qAprovado = False Then
            item = New DVQUsuarioAprovacao
            item.dvq = "Q"
            item.usuario = ""
            item.data_aprovacao = ""
            lista.Add(item)
        End If
        Return OrdenaListaDVQ(lista)
    End Function

    ''' <summary>
    ''' Método que retorna quais usuários aprovaram um determinado DVQ
    ''' </summary>
    ''' <param name="login_usuario">Login do usuário que terá suas permissões verificadas</param>
    ''' <param name="cod_empresa">Código da empresa da parcela</param>
    ''' <param name="cod_obra">Código da obra</param>
    ''' <param name="numero_processo">Número do processo</param>
    ''' <param name="numero_parcela">Número da parcela</param>
    ''' <returns>Lista com os DVQ e usuários que assinaram o determinado DVQ</returns>
    Public Function RetornarAprovacaoDVQPorUsuario(ByVal login_usuario As String, cod_empresa As Integer, cod_obra As String, numero_processo As String, numero_parcela As String) As List(Of DVQUsuarioAprovacao)
        Dim gpp As New GerProcessoPagamento()
        Dim UsuariosAprovaram = gpp.ConsultarDVQPorParcela(login_usuario, cod_empresa, cod_obra, numero_processo, numero_parcela)
        ' RecordCount only sets the initial capacity. The next line replaces this list with the
        ' mapped one.
        Dim Lista As New List(Of DVQUsuarioAprovacao)(UsuariosAprovaram.RecordCount)
        Lista = PreencherListaDVQUsuarioAprovacao(UsuariosAprovaram)
        ' The order of calls matters: map the rows, then pad the missing letters, then reorder.
        ' The ordering step relies on every letter being present.
        Lista = PreencheListaUsuarioAprovacao(Lista)
        Return Lista
    End Function


#End Region

#End Region


#Region "Novos métodos para app do processo de cobrança"

#Region "ContarProcessos"
    ''' <summary>Consulta todos os processos de forma resumida</summary>
    Public Function ContarProcessos(ByVal login_usuario As String) As List(Of ContarProcessosDTO)

        Dim gp As New GerProcessoPagamento()
        Dim ul As New UsrLot()
        Dim result As New List(Of ContarProcessosDTO)
        ' The login is the only filter. The returned SQL text is mapped to DTOs by UsrLot.ToList.
        Dim resultString = gp.ContaProcEmissaoResumidoSQL(login_usuario)

        result = ul.ToList(Of ContarProcessosDTO)(resultString)

        Return result
    End Function

#End Region

#Region "ConsultarProcessos"
    Public Function ConsultarProcessos(ByVal login_usuario As String, limit As Integer, where_clausule As String,
                                     ByVal empresa As Integer, ByVal obra As String, ByVal inicio As String, ByVal final As String,
                                     banco As Integer,
                                     conta As String,
                                     Optional ByVal listaCodigoBanco As List(Of Integer) = Nothing,
                                     Optional ByVal status As String = "0",
                                     Optional ByVal requestMobile As Boolean = False,
                                     Optional ByVal numero_processo As Integer = Nothing) As List(Of ConsultarProcessosDTO)

        Dim gp As New GerProcessoPagamento()
        Dim ul As New UsrLot()
        Dim result As New List(Of ConsultarProcessosDTO)
        ' Base SQL for the given company, work, status and process. The filters below are appended
        ' as AND clauses, so this string must end where further conditions can follow.
        Dim resultString = gp.ConsultarProcEmissaoResumidoSQL(login_usuario, limit, where_clausule, empresa, obra, status, requestMobile, numero_processo)

        ' Both bounds are added only when inicio is non-empty, so final must also be given
        ' whenever inicio is. Single quotes are doubled before the values are embedded.
        If inicio <> "" Then resultString &= String.Format(" AND DtPagParc_Proc >= '{0}' AND DtPagParc_Proc <= '{1}' ", Replace(inicio, "'", "''"), Replace(final, "'", "''"))

        ' Against an Integer, Nothing means 0, so a bank code of 0 cannot be filtered on directly
        ' and falls through to the list. A non-zero banco overrides the list. For example, banco 0
        ' with list {1, 33} adds IN (1,33).
        If banco <> Nothing Then
            resultString &= " AND banContParc_proc = '" & banco.ToString & "'"
        Else
            If listaCodigoBanco IsNot Nothing AndAlso listaCodigoBanco.Count > 0 Then
                resultString &= " AND banContParc_proc IN (" & String.Join(",", listaCodigoBanco.ToArray) & ")"
            End If
        End If

        ' An empty conta adds no account filter.
        If conta <> "" Then resultString &= " AND Conta_Proc = '" & Replace(conta, "'", "''") & "'"

        ' ORDER BY must be the last thing appended. Any new filter has to be added before this
        ' line.
        resultString &= "  ORDER BY DtPagParc_Proc ASC "

        result = ul.ToList(Of ConsultarProcessosDTO)(resultString)


        Return result
    End Function


#End Region

#Region "Aprovação de Emissao"
    ''' <summary>
    ''' Função que retorna as permissões de aprovação para um determinado processo
    ''' </summary>
    ''' <param name="Empresa">Código da empresa</param>
    ''' <param name="Obra">Código da obra</param>
    ''' <param name="numero_processo">Número do processo</param>
    ''' <returns>Lista com as aprovações, DVQs e usuários de um processo</returns>
    Public Function GetAprovacaoEmissao(ByVal Empresa As Integer, ByVal Obra As String, ByVal numero_processo As Integer, ByVal numero_parcela As Integer) As List(Of GetAprovacaoEmissaoDTO)
        Dim result As New List(Of GetAprovacaoEmissaoDTO)
        Dim gpp = New GerProcessoPagamento()
        Dim aprov As New AprovEmissao()
        ' Converts the process and parcel numbers to strings for the query and passes Nothing as
        ' the last argument. The result is mapped straight to DTOs.
        result = gpp.ConsultaAprovacaoProcessoPagamento(Empresa, Obra, CStr(numero_processo), CStr(numero_parcela), Nothing).ToList(Of GetAprovacaoEmissaoDTO)
        Return result
    End Function
#End Region

#Region "Aprovação de Simulação"

    ''' <summary>
    ''' Função que retorna as permissões de um usuário de aprovar simulação de processos de uma determinada cotação
    ''' </summary>
    ''' <param name="Empresa">Código da empresa da cotaçã</param>
    ''' <param name="NumCotacao">Número da cotação</param>
    ''' <returns>Lista de padrões de aprovação da simulação</returns>
    Public Function GetAprovacaoSimulacao(ByVal Empresa As Integer, ByVal NumCotacao As Integer) As List(Of GetAprovacaoSimulacaoDTO)
        Dim result As New List(Of GetAprovacaoSimulacaoDTO)
        Dim gpp = New GerProcessoPagamento()
        Dim aprov As New AprovacaoSimulacao()
        ' Maps the cotação's approval patterns for the company straight to DTOs.
        result = gpp.ConsultaAprovacaoSimulacaoProcessoPagamento(Empresa, NumCotacao).ToList(Of GetAprovacaoSimulacaoDTO)
        Return result
    End Function

#End Region

#Region "Redefinir banco e conta no aprovar cobrança"
    Public Function ConsultarConfiguracaoPadraoPgto(ByVal empresa As Integer, ByVal obra As String, ByVal banco As String) As List(Of ObraConfigPagamentoDTO)
        Try
            Dim ocp = New ObraConfigPgto()
            Dim result As New List(Of ObraConfigPgtoDTO)
            Dim gpp = New GerProcessoPagamento()

            'As configurações de pagamento são buscadas a partir das configurações de pagamento do banco
            Dim row As List(Of ObraConfigPgtoDTO) = gpp.BuscaConfPadraoPgtoBanco(empresa, obra, banco, "").GetToList(Of ObraConfigPgtoDTO)()

            ' Keeps only the payment form, default emission type and payment type from each bank
            ' configuration row. Every other column is dropped, and no rows give an empty list.
            Return row.Select(Function(x) New ObraConfigPagamentoDTO With {
                    .FormaPagamento = x.FormaPgto_ocpd,
                    .TipoEmissaoPadrao = x.TipoEmissaoPadrao_ocp,
                    .TipoPagamento = x.TipoPgto_ocpd
                 }).ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#End Region

End Class

End Namespace
