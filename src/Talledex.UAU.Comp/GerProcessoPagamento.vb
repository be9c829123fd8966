' Supports payment-process handling by keeping per-instance caches of process item code lists,
' direct-billing advance recordsets, per-process direct-billing excess values and linked medição
' discount entries. RetornarValoresFatDireto first tries an AdContSiMed query filtered by item. If
' that returns no rows, it falls back to VincAdiantMedicao rows that have no AdContSiMed match,
' scaled by the process's share of the medição item totals. Discount entries added through
' AdicionarDescontoVinculadoProcMedicao are later totalled by
' RetornarDiferencaAjusteDistribuicaoDescontoMedicao to find the rounding leftover.
' LimparListaDescVinculadosProcMedicao empties the caches, so values from one run are not reused
' in the next.
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Imports System.Text

<ComClass()>
Partial Public Class GerProcessoPagamento
    Implements IDisposable

    Private listaParcela As List(Of ParcelaDVQ)
    Private _campoIntProcPagamento As New List(Of CampoIntProcPagamento)
    Private _selectedItemsPosition As New List(Of Double)
    Public Event SetPrompt As SetPromptEventHandler

    Private Sub onSetPrompt(ByVal StatusAtual As String)
        RaiseEvent SetPrompt(StatusAtual)
    End Sub

    Private Property valorProvisionado_ As Integer

    Public Property valorProvisionado() As Integer
        Get
            Return valorProvisionado_
        End Get
        Set(ByVal value As Integer)
            valorProvisionado_ = value
        End Set
    End Property


    Private Property mensagemDeValidacao_ As String
    Public Property MensagemDeValidacao() As String
        Get
            Return mensagemDeValidacao_
        End Get
        Set(ByVal value As String)
            mensagemDeValidacao_ = value
        End Set
    End Property

    Private _valorMargem As Double
    Public WriteOnly Property ValorMargem As Double
        Set(value As Double)
            _valorMargem = value
        End Set
    End Property

    Private rateioRetencoes As New Dictionary(Of String, Double)

    ''' <summary>
    ''' Entries are only ever appended, never merged, so one principal process can hold several
    ''' entries of the same discount type.
    ''' </summary>
    Private _listaDescVinculadosProcMedicao As New List(Of DescontoVinculadoProcMedicao)
    ''' <summary>
    ''' Key is "empresa|obra|processo", and the value is the comma-separated item code list, which
    ''' may be an empty string.
    ''' </summary>
    Private _itensProcesso As New Dictionary(Of String, String)
    ''' <summary>
    ''' Key is "empresa|obra|contrato|medicao|itens". Every cache hit returns the same Recordset
    ''' object, so callers share its cursor position.
    ''' </summary>
    Private _valoresFaturamentoDireto As New Dictionary(Of String, Recordset)
    Private _ExcedenteFatDiretoEmParcelas As New Dictionary(Of Integer, Double)
    Private _listaSequenciaAgrupamentoItemProcesso As New List(Of Integer)
    Private disposedValue As Boolean
    Private ReadOnly gerPermissao As Object

    ''' <summary>
    ''' Acts as an upsert: any existing value for the process is removed first, so Add never throws
    ''' on a duplicate key.
    ''' </summary>
    Public Sub AddExcedenteFatDireto(numProcesso As Integer, valorExcedente As Double)
        If _ExcedenteFatDiretoEmParcelas.ContainsKey(numProcesso) Then
            _ExcedenteFatDiretoEmParcelas.Remove(numProcesso)
        End If

        _ExcedenteFatDiretoEmParcelas.Add(numProcesso, valorExcedente)
    End Sub

    ''' <summary>
    ''' A process that was never registered reads as 0.0, the same as a process that was zeroed.
    ''' </summary>
    Public Function GetExcedenteFatDireto(numProcesso As Integer) As Double
        If Not _ExcedenteFatDiretoEmParcelas.ContainsKey(numProcesso) Then
            Return 0.0
        End If

        Return _ExcedenteFatDiretoEmParcelas(numProcesso)
    End Function

    ''' <summary>
    ''' Keeps the key and only sets its value to 0.0. An unknown process is ignored rather than
    ''' being added.
    ''' </summary>
    Public Sub ZerarExcedenteFatDireto(numProcesso As Integer)
        If _ExcedenteFatDiretoEmParcelas.ContainsKey(numProcesso) Then
            _ExcedenteFatDiretoEmParcelas(numProcesso) = 0.0
        End If
    End Sub

    ''' <summary>
    ''' Adiciona objeto a lista de descontos vinculados a processo de medição.
    ''' </summary>
    ''' <param name="numeroProcessoPrincipal"> Número do processo principal. </param>
    ''' <param name="valorDistribuido"> Valor distruido na parcela. </param>
    ''' <param name="valorOriginal"> Valor original do desconto. </param>
    Public Sub AdicionarDescontoVinculadoProcMedicao(ByVal numeroProcessoPrincipal As Int32, tipoDesconto As EnTipoDesconto, ByVal valorDistribuido As Double, ByVal valorOriginal As Double)
        ' Built as a new object on each call, so separate parcels of the same process stay as
        ' separate rows for the later sums.
        Dim descontoVinculadoProcMedicao As New DescontoVinculadoProcMedicao
        Try
            descontoVinculadoProcMedicao.processoPrincipal = numeroProcessoPrincipal
            descontoVinculadoProcMedicao.tipoDesconto = tipoDesconto
            descontoVinculadoProcMedicao.valorDistribuido = valorDistribuido
            descontoVinculadoProcMedicao.valorOriginal = valorOriginal

            _listaDescVinculadosProcMedicao.Add(descontoVinculadoProcMedicao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' whereBase is filled only when the first query is built. On a cache hit it keeps whatever the
    ''' caller passed in, and on the fallback path it still holds the first query's filter.
    ''' </summary>
    Public Function RetornarValoresFatDireto(empresa As Int16, obra As String, contrato As Int32, medicao As Int32, itensProcesso As String, ByRef whereBase As String) As Recordset
        Dim adsr As New AdContSiMed
        Dim consulta As String = ""

        Dim chave As String = $"{empresa}|{obra}|{contrato}|{medicao}|{itensProcesso}"
        Try
            ' A cached recordset is rewound to its first row when it has any rows, because an
            ' earlier caller may have left it at EOF.
            If _valoresFaturamentoDireto.ContainsKey(chave) Then
                If _valoresFaturamentoDireto(chave).RecordCount > 0 Then
                    _valoresFaturamentoDireto(chave).MoveFirst()
                End If

                Return _valoresFaturamentoDireto(chave)
            End If

            consulta = MontarConsultaFatDiretoContratoComVinculoPorItem(empresa, obra, contrato, medicao, itensProcesso, whereBase)

            Dim rs As Recordset = adsr.LoadSqlRecordset(consulta)

            ' No AdContSiMed rows means the advance was not split per item, so the query switches
            ' to the medição-level link and prorates it instead.
            If rs.RecordCount = 0 Then
                consulta = MontarConsultaFatDiretoContratoSemVinculoPorItem(empresa, contrato, medicao, itensProcesso)
                rs = adsr.LoadSqlRecordset(consulta)
            End If

            ' Stored even when the fallback also returns zero rows, so later calls with the same
            ' key return the empty recordset without querying again.
            _valoresFaturamentoDireto.Add(chave, rs)
            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums valor_adsimed per CalcDesc_AdCont. The outer window sum then copies the grand total
    ''' into every row; for example, groups of 100 and 50 each get valor_admed_por_processo = 150.
    ''' </summary>
    Private Function MontarConsultaFatDiretoContratoComVinculoPorItem(empresa As Int16, obra As String, contrato As Int32, medicao As Int32, itensProcesso As String, ByRef whereBase As String)
        Try
            Dim sqlBase As String = " SELECT ISNULL(SUM(acsm.valor_adsimed),0) valor_admed, CalcDesc_AdCont " &
                                    "FROM AdContSiMed acsm " &
                                    " INNER JOIN AdiantamentoContrato    " &
                                    "   ON Empresa_AdCont = Empresa_AdSiMed   " &
                                    "   AND Obra_AdCont = Obra_AdSiMed   " &
                                    "   AND Contrato_AdCont = Contrato_AdSiMed   " &
                                    "   AND Num_AdCont = NumAdiantVinc_AdSiMed "

            whereBase = " WHERE acsm.empresa_adsimed = " & empresa &
                     " AND acsm.obra_adsimed = " & obra &
                     " AND acsm.contrato_adsimed = " & contrato &
                     " AND acsm.codmed_adsimed = " & medicao
            ' An empty item list leaves out the item filter, so every item of the medição is
            ' summed.
            If itensProcesso <> "" Then
                whereBase &= " AND acsm.itemcontrato_adsimed in (" & itensProcesso & ")"
            End If

            sqlBase = $"SELECT *, sum(valor_admed) over() valor_admed_por_processo FROM ({sqlBase & whereBase & " GROUP BY CalcDesc_AdCont "}) AD "

            Return sqlBase
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' LEFT JOIN with "a.Empresa_AdSiMed IS NULL" keeps only links that have no per-item
    ''' AdContSiMed row. This query does not filter by obra.
    ''' </summary>
    Private Function MontarConsultaFatDiretoContratoSemVinculoPorItem(empresa As Int16, contrato As Int32, medicao As Int32, itensProcesso As String)
        Try
            ' percProcesso is the listed items' Total_Item divided by the medição's whole
            ' Total_Item. For example, 250 of 1000 gives 0.25, so a linked 400 becomes 100. With
            ' no item list the ratio is 1.
            Dim sqlBase As String = $"SELECT ISNULL(SUM(v.Valor_AdMed), 0) * im.percProcesso AS valor_admed, ad.CalcDesc_AdCont 
                        FROM VincAdiantMedicao v
                        LEFT JOIN AdContSiMed a ON a.Empresa_AdSiMed = v.Empresa_AdMed
                                                AND a.Contrato_AdSiMed = v.Contrato_AdMed
                                                AND a.CodMed_AdSiMed = v.CodMed_AdMed
                                                AND a.NumAdiantVinc_AdSiMed = v.NumAdiant_AdMed
                        INNER JOIN AdiantamentoContrato ad ON v.Contrato_AdMed = ad.Contrato_AdCont 
                                                           AND v.Empresa_AdMed = ad.Empresa_AdCont 
                                                           AND v.NumAdiant_AdMed = ad.Num_AdCont
                        CROSS APPLY (
                            SELECT
                                SUM({If(itensProcesso = "", " im.Total_Item ", $" CASE WHEN im.ItensCont_Item IN ({itensProcesso}) THEN im.Total_Item ELSE 0 END ")}) / SUM(im.Total_Item) AS percProcesso
                            FROM ItensMedicao im
                            WHERE im.Empresa_Item = v.Empresa_AdMed
                              AND im.Contrato_Item = v.Contrato_AdMed
                              AND im.CodMed_Item = v.CodMed_AdMed
                        ) im
                        WHERE a.Empresa_AdSiMed IS NULL "

            sqlBase &= " AND v.Empresa_AdMed = " & empresa &
                                " AND v.Contrato_AdMed = " & contrato &
                                " AND v.CodMed_AdMed = " & medicao

            ' percProcesso is in the GROUP BY because it is constant per medição and is used
            ' outside the aggregate.
            sqlBase = $"SELECT *, sum(valor_admed) over() valor_admed_por_processo FROM ({sqlBase & " GROUP BY ad.CalcDesc_AdCont, im.percProcesso "}) AD "

            Return sqlBase
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a comma list such as "3,7,12" from ConsultarItensProc rows. The list goes straight
    ''' into SQL IN clauses, and the result is cached per empresa/obra/processo.
    ''' </summary>
    Public Function RetornarCodigosItensProcesso(lngEmpresa As Int16, strObra As String, lngProcesso As Int32) As String

        Dim listaItensProc As Itens_Proc
        Dim itensProcesso As String = ""

        Dim chave As String = $"{lngEmpresa}|{strObra}|{lngProcesso}"
        Try
            If _itensProcesso.ContainsKey(chave) Then
                Return _itensProcesso(chave)
            End If
            listaItensProc = ConsultarItensProc(lngEmpresa, strObra, lngProcesso)

            ' When there are no rows, the empty string is both cached and returned, which callers
            ' treat as "no item filter".
            If listaItensProc.RowCount > 0 Then
                While Not listaItensProc.DefaultView.EOF
                    itensProcesso &= If(itensProcesso <> "", ",", "") & listaItensProc.ItemContProc_Item
                    listaItensProc.DefaultView.MoveNext()
                End While
            End If

            _itensProcesso.Add(chave, itensProcesso)

            Return itensProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Not cached. It joins the process's items of the same type with the zero-valued items that
    ''' have direct billing, and it returns "" as soon as the first list is empty.
    ''' </summary>
    Public Function RetornarCodigosItensProcessoEMedicao(lngEmpresa As Int16, strObra As String, lngProcesso As Int32, sequenciaProcesso As Int32) As String
        Dim listaItensMedicao As ItensContrato

        Dim itensMedicaoFaturar As String = ""

        Try

            listaItensMedicao = RetornarItensMedicaoDoMesmoTipoPorProcesso(lngEmpresa, strObra, lngProcesso)

            If listaItensMedicao.RowCount = 0 Then
                Return ""
            End If

            While Not listaItensMedicao.DefaultView.EOF
                itensMedicaoFaturar &= If(itensMedicaoFaturar <> "", ",", "") & listaItensMedicao.Item_itens
                listaItensMedicao.DefaultView.MoveNext()
            End While

            ' The first loop leaves the cursor at EOF, so it is rewound before Contrato_itens and
            ' CodMed_Item are read for the second query.
            listaItensMedicao.DefaultView.MoveFirst()

            ' Contract and medição are taken from the first row only. The variable is then reused
            ' for the second result set.
            listaItensMedicao = RetornarItensMedicaoZeradasComFaturamentoDireto(lngEmpresa, strObra, lngProcesso, listaItensMedicao.GetColumn("Contrato_itens"), listaItensMedicao.GetColumn("CodMed_Item"), sequenciaProcesso)

            While Not listaItensMedicao.DefaultView.EOF
                itensMedicaoFaturar &= If(itensMedicaoFaturar <> "", ",", "") & listaItensMedicao.GetColumn("ItensCont_Item")
                listaItensMedicao.DefaultView.MoveNext()
            End While


            Return itensMedicaoFaturar
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns original minus distributed for one discount type, formatted with frmtTotal. An empty
    ''' list returns 0.0.
    ''' </summary>
    Public Function RetornarDiferencaAjusteDistribuicaoDescontoMedicao(tipoDesconto As EnTipoDesconto, frmtTotal As String) As Double
        Dim dif As Double

        Try
            If _listaDescVinculadosProcMedicao.Count = 0 Then Return 0.0

            Dim totalValorDistribuido As Double
            Dim totalValorOriginal As Double

            ' The original value is taken only from the first principal-process group. Types other
            ' than the three listed leave it at 0, so the result becomes minus the distributed
            ' total.
            Select Case tipoDesconto
                Case EnTipoDesconto.descPagtoMed, EnTipoDesconto.descReaj
                    ' Medição payment and reajuste discounts sum valorOriginal over every entry of
                    ' that first group.
                    totalValorOriginal = If(_listaDescVinculadosProcMedicao _
                                    .Where(Function(x) x.tipoDesconto = tipoDesconto) _
                                    .GroupBy(Function(x) x.processoPrincipal) _
                                    .FirstOrDefault() _
                                    ?.Sum(Function(w) w.valorOriginal), 0.0)
                Case EnTipoDesconto.descFatDireto
                    ' Direct-billing discounts take valorOriginal from the first entry only,
                    ' because that entry already holds the whole discount. For example, an
                    ' original of 100.00 split as 33.33 three times gives a difference of 0.01.
                    totalValorOriginal = If(_listaDescVinculadosProcMedicao _
                                        .Where(Function(x) x.tipoDesconto = tipoDesconto) _
                                        .GroupBy(Function(x) x.processoPrincipal) _
                                        .FirstOrDefault() _
                                        ?.First().valorOriginal, 0.0)
            End Select

            ' Distributed values are summed across all processes, not just the group used for the
            ' original value.
            totalValorDistribuido = _listaDescVinculadosProcMedicao.Where(Function(x) x.tipoDesconto = tipoDesconto).Select(Function(v) v.valorDistribuido).Sum()

            dif = totalValorOriginal - totalValorDistribuido

            ' Only a difference that is still non-zero after rounding to cents is logged.
            If MetodosGerais.Round(dif, 2, MidpointRounding.AwayFromZero) <> 0 Then
                UAUInfra.UAULogger.LogInformation($"totalValorOriginal: {totalValorOriginal} valorDistribuido: {totalValorDistribuido} Valor diferença: {dif} tipo desconto: {tipoDesconto}")
            End If

            Return MetodosGerais.Dbl(Format(dif, frmtTotal))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prorates one parcel's reajuste against the medição's actual acréscimo. When numMedicao is
    ''' positive but valReajParc is not, the result stays 0.
    ''' </summary>
    Public Function RatearValorReajusteParcelasMedicao(empresa As Int16, obra As String, contrato As Int32, numMedicao As Int32, totalReajuste As Double, _
          valReajParc As Double, numProcSelecionado As Int32) As Double
        ' A separate instance is used for the item lookup, so this object's caches are left
        ' untouched.
        Dim _pagamentos As New GerProcessoPagamento
        Dim valorReajParc As Double
        Dim itensMedicaoAcres As String
        Try
            If valReajParc > 0 And numMedicao > 0 Then
                ' Sequence 0 is passed as sequenciaProcesso to the zero-valued direct-billing item
                ' lookup.
                itensMedicaoAcres = _pagamentos.RetornarCodigosItensProcessoEMedicao(empresa, obra, numProcSelecionado, 0)
                valorReajParc = MetodosGerais.Dbl(MetodosGerais.Round(RetornarValorAcrescimo(empresa, contrato, numMedicao, itensMedicaoAcres), 2, MidpointRounding.AwayFromZero))
                If valorReajParc > 0 Then
                    ' Share of the total reajuste times the medição acréscimo. For example, 30 /
                    ' 120 × 200 = 50, rounded to cents.
                    valorReajParc = MetodosGerais.Round((valReajParc / totalReajuste) * valorReajParc, 2, MidpointRounding.AwayFromZero)
                End If
            ElseIf numMedicao <= 0 Then
                valorReajParc = valReajParc
            End If

            Return valorReajParc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' COALESCE makes a medição with no matching rows yield 0. An empty item list sums every item
    ''' of the medição.
    ''' </summary>
    Private Function RetornarValorAcrescimo(empresa As Int16, contrato As Int32, numMedicao As Int64, Optional itensMedicao As String = "") As Double
        Dim sql As New StringBuilder
        Dim _itensMedicao As ItensMedicao = New ItensMedicao
        Try
            sql.AppendLine($"SELECT COALESCE(SUM(Reaj_item),0) Reaj_item
                                FROM ItensMedicao
                                WHERE Empresa_item = {empresa}
                                AND Contrato_item =  {contrato}
                                AND CodMed_item = {numMedicao} ")
            If itensMedicao <> "" Then
                sql.AppendLine($" AND ItensCont_Item IN ({itensMedicao})")
            End If

            _itensMedicao.loadDefaultView(sql.ToString())

            Return MetodosGerais.Dbl(_itensMedicao.Reaj_item)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Clears the discount entries, the item-list cache, the direct-billing recordset cache and the
    ''' excess map. The other lists on the class are left as they are.
    ''' </summary>
    Public Sub LimparListaDescVinculadosProcMedicao()
        _listaDescVinculadosProcMedicao.Clear()
        _itensProcesso.Clear()
        _valoresFaturamentoDireto.Clear()
        _ExcedenteFatDiretoEmParcelas.Clear()
    End Sub

    ''' <summary>
    ''' Rewrites one parcel's Conf_Proc so the letters D, V and Q appear in canonical order. Any
    ''' three-letter permutation becomes DVQ, and VD, QV and QD become DV, VQ and DQ.
    ''' </summary>
    Private Sub OrdenaCampoDVQ(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer, ByVal numeroParcela As Integer)
        Dim strConsultaSql As New StringBuilder
        Dim objParcelaProc As New Parc_Proc

        Try
            '///Atualiza Campo Conf_Proc para DVQ.
            With strConsultaSql
                .Append("UPDATE Parc_Proc")
                .Append(" Set Conf_Proc = 'DVQ'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                ' Single quotes in the obra code are doubled so the value stays inside its SQL
                ' string literal.
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                ' Each statement matches a disjoint set of source codes, so running the four
                ' updates in any order gives the same result.
                .Append(" AND (Conf_Proc = 'VDQ'")
                .Append(" OR Conf_Proc = 'VQD'")
                .Append(" OR Conf_Proc = 'QVD'")
                .Append(" OR Conf_Proc = 'QDV'")
                .Append(" OR Conf_Proc = 'DQV')")
            End With

            objParcelaProc.ExecuteSql(strConsultaSql.ToString)
            ' Resets the shared builder, because otherwise the next UPDATE would be appended to
            ' the text already executed.
            strConsultaSql.Length = 0

            '///Atualiza Campo Conf_Proc para DV.
            With strConsultaSql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = 'DV'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc = 'VD'")
            End With

            objParcelaProc.ExecuteSql(strConsultaSql.ToString)
            strConsultaSql.Length = 0

            '///Atualiza Campo Conf_Proc para VQ.
            With strConsultaSql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = 'VQ'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc = 'QV'")
            End With

            objParcelaProc.ExecuteSql(strConsultaSql.ToString)
            strConsultaSql.Length = 0

            '///Atualiza Campo Conf_Proc para DQ.
            With strConsultaSql
                .Append("UPDATE Parc_Proc")
                .Append(" SET Conf_Proc = 'DQ'")
                .Append(" WHERE Empresa_proc = " & codigoEmpresa)
                .Append(" AND Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
                .Append(" AND Num_Proc = " & numeroProcesso)
                .Append(" AND NumParc_Proc = " & numeroParcela)
                .Append(" AND Conf_Proc = 'QD'")
            End With

            objParcelaProc.ExecuteSql(strConsultaSql.ToString)
            strConsultaSql.Length = 0
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
