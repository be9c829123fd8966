' Methods of the partial class GerCotacao that read and write quotation items and build a
' payment-condition sentence. RetornarNumContratoVincCotacao and ObterItensCotacao query the
' database through loadDefaultView on repository objects, and ObterItensCotacao also keeps each
' result recordset in cacheCotacoes under a company|quotation|type key. InserirItensComponente and
' InserirItensServComponente mirror each other for material and service items: they look an item
' up by its key, then either insert a new record or add the given quantities to the stored one,
' treating -1, -999999 and empty strings as "not supplied". MontaCondicaoPgtoSobreEntrega uses
' none of the data methods and assembles a Portuguese text from delivery, installment and
' grace-period settings. Every method rethrows any exception unchanged.
Imports Talledex.UAU.Repositorio

Partial Public Class GerCotacao

    ''' <summary>
    ''' Returns the contract number linked to a quotation, searching both the material and the
    ''' service temporary item tables; gives 0 when neither has a row for the company and quotation.
    ''' </summary>
    Public Function RetornarNumContratoVincCotacao(ByVal empresa As Short,
    ByVal cotacao As Integer) As Integer

        Dim itens As New ItensCot_temp
        Dim numContrato As Integer
        Dim sql As New System.Text.StringBuilder
        Try

            ' The UNION merges both temporary tables under one column set and drops duplicate
            ' rows, so a contract 42 stored in both tables for company 1, quotation 10 comes back
            ' as a single row. Both numbers are formatted straight into the text, so the query
            ' matches only the exact values passed.
            sql.Append(String.Format("SELECT NumContrato
                         FROM ( 
   	                           SELECT NumContServico_temp AS NumContrato, Empresa_temp AS Empresa, Cotacao_temp AS Cotacao 
                               FROM ItensCot_temp 
	                           UNION
	                           SELECT Contrato_ServTemp AS NumContrato, Empresa_ServTemp AS Empresa, Cotacao_ServTemp AS Cotacao 
                               FROM ItensCotServ_temp
                              ) ItensCot_Temp
                         WHERE Empresa = {0}
                         AND Cotacao = {1}", empresa, cotacao))

            itens.loadDefaultView(sql.ToString)
            ' Only one row's NumContrato is read even if several contracts match; with no rows
            ' numContrato keeps its default of 0.
            If itens.RowCount > 0 Then
                numContrato = CInt(Dbl(itens.GetColumn("NumContrato")))
            End If

            RetornarNumContratoVincCotacao = numContrato
        Catch ex As Exception
            ' The catch block only rethrows, so callers get the original exception and stack
            ' trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insert-or-update of a material quotation item keyed by company, quotation, supplier, payment
    ''' condition and item code. The -1 defaults (and -999999 for the supplier) mean "not supplied",
    ''' so a real value of exactly -1 can never be written through this method.
    ''' </summary>
    Public Function InserirItensComponente(ByVal empresa As Short,
    ByVal cotacao As Integer,
    ByVal servico As String,
    Optional ByVal codForn As Integer = -999999,
    Optional ByVal status As Integer = -1,
    Optional ByVal qtdeSolic As Double = -1,
    Optional ByVal preco As Double = -1,
    Optional ByVal qtdeCot As Double = -1,
    Optional ByVal unid As String = "",
    Optional ByVal NForn As Integer = -1,
    Optional ByVal condPag As Integer = -1,
    Optional ByVal marca As String = "",
    Optional ByVal indexOrdenacao As Integer = -1) As Boolean

        Dim item As New ItensCotacaoInfo
        Dim gerItens As New GerItensCotacao
        Dim itemVerif As New ItensCotacao
        Dim inserir As Boolean
        Try
            ' Returns True only after the insert or update call completes; any failure surfaces as
            ' an exception rather than False.
            InserirItensComponente = False

            ' The key lookup decides the branch: an empty result means the item is new, otherwise
            ' the stored row is updated.
            itemVerif = gerItens.ConsultarItemCotPorChave(empresa, cotacao, codForn, CByte(condPag), servico)

            If itemVerif.RowCount = 0 Then
                inserir = True

                ' New item: the key fields come from the arguments, and optional values are copied
                ' only when they differ from their sentinel; the ordering index is applied only
                ' here, never on update.
                item.Empresa_item = empresa
                item.NumCot_item = cotacao
                item.CodIns_item = servico
                item.CodForn_item = codForn
                If condPag <> -1 Then item.CondPag_item = CByte(condPag)
                If qtdeCot <> -1 Then item.QtdeCot_item = CDbl(qtdeCot)
                If qtdeSolic <> -1 Then item.QtdeSolicit_item = CDbl(qtdeSolic)
                If indexOrdenacao <> -1 Then item.ItemCot_Item = CShort(indexOrdenacao)
            Else
                inserir = False
                ' Existing item: the key is copied from the stored row so the update targets that
                ' same record.
                item.Empresa_item = CType(itemVerif, _ItensCotacao).Empresa_item
                item.NumCot_item = CType(itemVerif, _ItensCotacao).NumCot_item
                item.CodIns_item = CType(itemVerif, _ItensCotacao).CodIns_item
                item.CodForn_item = CType(itemVerif, _ItensCotacao).CodForn_item
                item.CondPag_item = CType(itemVerif, _ItensCotacao).CondPag_item
                ' Quantities add to what is stored rather than replace it, e.g. a stored QtdeCot
                ' of 10 plus qtdeCot 5 gives 15; an omitted quantity is not touched.
                If qtdeCot <> -1 Then
                    item.QtdeCot_item = CDbl(CType(itemVerif, _ItensCotacao).QtdeCot_item + qtdeCot)
                End If
                If qtdeSolic <> -1 Then
                    item.QtdeSolicit_item = CDbl(CType(itemVerif, _ItensCotacao).QtdeSolicit_item + qtdeSolic)
                End If
            End If
            ' These attributes replace the current value in both branches whenever a non-sentinel
            ' value is given.
            If status <> -1 Then item.Status_item = CType(status, Byte)
            If preco <> -1 Then item.Preco_item = CDbl(preco)
            If unid <> "" Then item.Unid_item = unid
            If NForn <> -1 Then item.NForn_item = CType(NForn, Byte)
            If marca <> "" Then item.Marca_item = marca

            ' The flag set during the lookup chooses between creating the record and altering the
            ' existing one.
            If inserir Then
                gerItens.InserirItensCotacao(item)
            Else
                gerItens.AlterarItensCotacao(item)
            End If

            InserirItensComponente = True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart of InserirItensComponente, with the same key, sentinel and
    ''' quantity-accumulation rules, acting on the service item tables through GerItensCotacaoServ;
    ''' it has no brand parameter.
    ''' </summary>
    Public Function InserirItensServComponente(ByVal empresa As Short,
    ByVal cotacao As Integer,
    ByVal codIns As String,
    Optional ByVal codForn As Integer = -999999,
    Optional ByVal status As Integer = -1,
    Optional ByVal qtdeSolic As Double = -1,
    Optional ByVal preco As Double = -1,
    Optional ByVal qtdeCot As Double = -1,
    Optional ByVal unid As String = "",
    Optional ByVal NForn As Integer = -1,
    Optional ByVal condPag As Integer = -1,
    Optional ByVal indexOrdenacao As Integer = -1) As Boolean

        Dim item As New ItensCotacaoServInfo
        Dim gerItens As New GerItensCotacaoServ
        Dim itemVerif As New ItensCotacaoServ
        Dim inserir As Boolean
        Try
            InserirItensServComponente = False

            ' Same key as the material version, with the service code in place of the item code.
            itemVerif = gerItens.ConsultarItemCotServPorChave(empresa, cotacao, codForn, CByte(condPag), codIns)

            If itemVerif.RowCount = 0 Then
                inserir = True

                item.Empresa_ItemServ = empresa
                item.NumCot_ItemServ = cotacao
                item.Serv_ItemServ = codIns
                item.CodForn_ItemServ = codForn
                If condPag <> -1 Then item.CondPag_ItemServ = CByte(condPag)
                If qtdeCot <> -1 Then item.QtdeCot_ItemServ = CDbl(qtdeCot)
                If qtdeSolic <> -1 Then item.QtdeSolicit_ItemServ = CDbl(qtdeSolic)
                If indexOrdenacao <> -1 Then item.ItemCot_ItemServ = CShort(indexOrdenacao)
            Else
                inserir = False
                item.Empresa_ItemServ = CType(itemVerif, _ItensCotacaoServ).Empresa_ItemServ
                item.NumCot_ItemServ = CType(itemVerif, _ItensCotacaoServ).NumCot_ItemServ
                item.Serv_ItemServ = CType(itemVerif, _ItensCotacaoServ).Serv_ItemServ
                item.CodForn_ItemServ = CType(itemVerif, _ItensCotacaoServ).CodForn_ItemServ
                item.CondPag_ItemServ = CType(itemVerif, _ItensCotacaoServ).CondPag_ItemServ
                ' As for materials, a stored QtdeCot_ItemServ of 8 with qtdeCot 2 is saved as 10.
                If qtdeCot <> -1 Then
                    item.QtdeCot_ItemServ = CDbl(CType(itemVerif, _ItensCotacaoServ).QtdeCot_ItemServ + qtdeCot)
                End If
                If qtdeSolic <> -1 Then
                    item.QtdeSolicit_ItemServ = CDbl(CType(itemVerif, _ItensCotacaoServ).QtdeSolicit_ItemServ + qtdeSolic)
                End If
            End If
            ' Status, price, unit and supplier number overwrite the record in both the insert and
            ' the update path.
            If status <> -1 Then item.Status_ItemServ = CType(status, Byte)
            If preco <> -1 Then item.Preco_ItemServ = CDbl(preco)
            If unid <> "" Then item.Unid_ItemServ = unid
            If NForn <> -1 Then item.NForn_ItemServ = CType(NForn, Byte)

            If inserir Then
                gerItens.InserirCotacaoServ(item)
            Else
                gerItens.AlterarCotacaoServ(item)
            End If

            InserirItensServComponente = True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the items of a quotation as a recordset, using material or service tables according
    ''' to CotacaoServico(tipoCotacao), and serves repeat requests for the same key from
    ''' cacheCotacoes.
    ''' </summary>
    Public Function ObterItensCotacao(ByVal empresa As Integer, ByVal cotacao As Integer, tipoCotacao As Byte) As UAUADODB.Recordset
        Try
            ' For example, company 5, quotation 120 and type 1 give the key "5|120|1".
            Dim cacheKey As String = $"{empresa}|{cotacao}|{tipoCotacao}"

            ' A cached recordset is returned without querying again; nothing in this file removes
            ' entries, so items saved later by the Inserir methods are not re-read here for a key
            ' already cached.
            If cacheCotacoes.ContainsKey(cacheKey) Then
                ObterItensCotacao = cacheCotacoes(cacheKey)
                Exit Function
            End If

            Dim itensCotacao As New ItensCotacao
            Dim sql As String

            If Not CotacaoServico(tipoCotacao) Then
                ' Material items: price falls back to 0 and brand to an empty string when null.
                ' DifICMS multiplies the quoted quantity by the sum of ICMS difference rows
                ' sharing the item's full key, e.g. quantity 4 with differences summing 2.5 gives
                ' 10; with no such rows it is 0.
                sql = "
                SELECT 
                    COALESCE(Marca_Item, '') AS Marca,
                    QtdeSolicit_item AS QtdeSolict,
                    QtdeCot_Item AS QtdeCot,
                    Ipi_Item AS IPI,
                    COALESCE(Preco_item, 0) AS Preco,
                    QtdeCot_Item * COALESCE(
                        (
                            SELECT SUM(ValorDifICMS_dic)
                            FROM DiferencaICMSCotacao
                            WHERE Empresa_dic = Empresa_item
                              AND NumCot_dic = NumCot_item
                              AND CodIns_dic = CodIns_item
                              AND CodForn_dic = CodForn_item
                              AND CondPag_dic = CondPag_item
                        ), 0) AS DifICMS,
                    CondPag_item,
                    CodIns_item,
                    CodForn_item
                FROM ItensCotacao
                WHERE Empresa_item = " & CStr(empresa) & "
                  AND NumCot_item = " & CStr(cotacao)
            Else
                ' Service items expose the same column names as the material query, filling IPI,
                ' DifICMS and brand with constants, so callers can read either result the same
                ' way.
                sql = "
                SELECT 
                    QtdeCot_ItemServ AS QtdeCot,
                    QtdeSolicit_ItemServ AS QtdeSolict,
                    COALESCE(Preco_ItemServ, 0) AS Preco,
                    0 AS IPI,
                    0 AS DifICMS,
                    '' AS Marca,
                    CondPag_itemServ AS CondPag_item,
                    Serv_itemServ AS CodIns_item,
                    CodForn_itemServ AS CodForn_item
                FROM ItensCotacaoServ
                WHERE Empresa_itemServ = " & CStr(empresa) & "
                  AND NumCot_itemServ = " & CStr(cotacao)
            End If

            itensCotacao.loadDefaultView(sql)
            ' The recordset is stored before being returned, so the next call with this key
            ' reaches the early exit above.
            cacheCotacoes(cacheKey) = CType(itensCotacao.DefaultView, UAUADODB.Recordset)

            ObterItensCotacao = itensCotacao.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a readable payment condition from the number of deliveries or invoices, the
    ''' installments, their interval and a grace period before or after each delivery or invoice,
    ''' ending with the first date when one is given.
    ''' </summary>
    Public Function MontaCondicaoPgtoSobreEntrega(ByVal empresa As Integer,
                                      pagSobre As EnumEfetuarPagamentoSobreMapaCot,
                                      qtdParcelas As Integer, intervaloParcelas As Integer,
                                      qtdEntregas As Integer,
                                      diasCarenciaEntrega As Integer, tipoCarencia As EnumTipoCarenciaMapaCot,
                                      ByVal dtPrimeiraEntrega As String) As String
        Dim condPagEntregas As String
        Dim gerTipoVencimento As New GerTipoVencimento
        Try

            ' The opening noun depends on the payment basis; zero deliveries leave the text empty
            ' at this point.
            If pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega Then
                condPagEntregas = If(qtdEntregas = 0, String.Empty, CStr(qtdEntregas) & " entrega(s)")
            Else
                condPagEntregas = If(qtdEntregas = 0, String.Empty, CStr(qtdEntregas) & " nota(s) fiscal(is)")
            End If

            If qtdParcelas > 0 Then
                If qtdParcelas > 1 Then
                    ' The single-delivery phrase ends with a space so the interval clause below
                    ' can follow it directly.
                    condPagEntregas &= If(qtdEntregas = 1, ", com " & CStr(qtdParcelas) & " parcela(s) ", ", cada uma com " & CStr(qtdParcelas) & " parcela(s) ")
                ElseIf qtdParcelas = 1 Then
                    condPagEntregas &= If(qtdEntregas = 1, ", com parcela única ", ", cada uma com parcela única")
                End If
            End If

            ' With 2 deliveries, 3 installments and 30 days the text becomes "2 entrega(s), cada
            ' uma com 3 parcela(s) e 30 dia(s) de intervalo entre elas".
            If qtdParcelas > 1 And intervaloParcelas > 0 Then
                condPagEntregas &= "e " & CStr(intervaloParcelas) & " dia(s) de intervalo entre elas"
            End If

            ' The grace sentence is chosen by delivery count (plural "cada" wording versus
            ' singular), installment count ("Primeira parcela" versus "Vencimento da parcela") and
            ' the pairing of basis with grace type; a grace type that does not fit the basis, such
            ' as Entrega with Depois_Emissao, adds no sentence.
            If qtdEntregas > 1 Then
                If qtdParcelas > 1 Then
                    ' A grace of 0 days states the installment falls on the delivery day itself;
                    ' otherwise the day count and its direction are written out.
                    If pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia de cada entrega", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) após a data de cada entrega")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia de cada entrega", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) antes da data de cada entrega")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia de cada NF", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) após a data de cada NF")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia de cada NF", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) antes da data de cada NF")
                    End If
                ElseIf qtdParcelas = 1 Then
                    If pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia de cada entrega", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) após a data de cada entrega")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia de cada entrega", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) antes da data de cada entrega")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia de cada NF", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) após a data de cada NF")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia de cada NF", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) antes da data de cada NF")
                    End If
                End If
            ElseIf qtdEntregas = 1 Then
                ' Single-delivery wording: refers to "a entrega" or "emissão da NF" instead of
                ' "cada entrega" or "cada NF".
                If qtdParcelas > 1 Then
                    If pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia da entrega", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) após a data da entrega")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia da entrega", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) antes da data da entrega")

                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia de emissão da NF", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) após a data de emissão da NF")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Primeira parcela será no dia de emissão da NF", ". Primeira parcela: " & CStr(diasCarenciaEntrega) & " dia(s) antes da data de emissão da NF")
                    End If
                ElseIf qtdParcelas = 1 Then
                    If pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia da entrega", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) após a data da entrega")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Entrega Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia da entrega", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) antes da data da entrega")

                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Depois_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia de emissão da NF", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) após a data de emissão da NF")
                    ElseIf pagSobre = EnumEfetuarPagamentoSobreMapaCot.EmissaoNF And tipoCarencia = EnumTipoCarenciaMapaCot.Antes_Emissao Then
                        condPagEntregas &= If(diasCarenciaEntrega = 0, ". Vencimento da parcela será no dia de emissão da NF", ". Vencimento da parcela será " & CStr(diasCarenciaEntrega) & " dia(s) antes da data de emissão da NF")
                    End If
                End If
            End If

            ' The date part is added only when a first date is supplied; CDate parses it using the
            ' current culture and throws on text that is not a date.
            If Not String.IsNullOrEmpty(dtPrimeiraEntrega) Then
                If qtdEntregas > 0 Then
                    If pagSobre = EnumEfetuarPagamentoSobreMapaCot.Entrega Then
                        If qtdEntregas = 1 Then
                            ' The date passes through RetornaDataUtil for the company before being
                            ' shown as dd/MM/yyyy; one delivery reads "em: <data>", several read
                            ' "Primeira entrega: <data>".
                            condPagEntregas &= " em: " & Format(gerTipoVencimento.RetornaDataUtil(CDate(dtPrimeiraEntrega), 1, empresa, "", 0), "dd/MM/yyyy") & "."
                        Else
                            condPagEntregas &= ". Primeira entrega: " & Format(gerTipoVencimento.RetornaDataUtil(CDate(dtPrimeiraEntrega), 1, empresa, "", 0), "dd/MM/yyyy") & "."
                        End If
                    Else
                        If qtdEntregas = 1 Then
                            condPagEntregas &= " em: " & Format(gerTipoVencimento.RetornaDataUtil(CDate(dtPrimeiraEntrega), 1, empresa, "", 0), "dd/MM/yyyy") & "."
                        Else
                            condPagEntregas &= ". Primeira nota fiscal: " & Format(gerTipoVencimento.RetornaDataUtil(CDate(dtPrimeiraEntrega), 1, empresa, "", 0), "dd/MM/yyyy") & "."
                        End If
                    End If
                End If

                ' A single delivery on today's date with one installment and no grace discards
                ' everything built so far and reports "Pagamento a vista!", whichever payment
                ' basis was chosen.
                If CDate(dtPrimeiraEntrega) = Now.Date AndAlso (qtdParcelas = 1 And diasCarenciaEntrega = 0 And qtdEntregas = 1) Then
                    condPagEntregas = "Pagamento a vista!"
                End If
            End If
            MontaCondicaoPgtoSobreEntrega = condPagEntregas
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
