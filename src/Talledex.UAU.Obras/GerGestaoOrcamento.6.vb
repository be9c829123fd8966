' Builds the rows of a budget management grid, one row per item or service and curve index, and
' fills in their month columns. AddListDadosBaseGestaoOrcamento creates each row with its
' previous-period value and appends it to _listGestaoOrcamento. AdicionarMesGestaoOrcamento
' records the months, and Montarvalores then writes a cost and a quantity value for each month
' into the matching rows, so rows and months must exist before Montarvalores runs.
' GetGestaoOrcamento reads the shared list through the item or service filters and the display
' flags, and GetQtdeColunasGestao sizes the grid from the month count and the _fisico and
' _financeiro flags. Each Catch here only rethrows, so errors reach the caller unchanged.
Imports System.Runtime.InteropServices
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CompilerServices
Imports Core = Talledex.UAU.Obras

Partial Public Class GerGestaoOrcamento

#Region "Membros privados"


#End Region
    ''' <summary>
    ''' Fills every row that matches the item, service and description. For each month, in the order
    ''' months were added, it writes a cost under the key "C" plus the date and a quantity under "Q"
    ''' plus the date. The grouped data is matched by item, service and period only, not by
    ''' description, so rows that differ only in description receive the same values.
    ''' </summary>
    Private Sub Montarvalores(itemOrca As String, servicoOrca As String, descricao As String, listDadosBaseGestaoOrcamentoGrouped As List(Of DadosBaseGestaoOrcamento))
        Try
            Dim index As Integer = 0
            Dim ValorAtual As Double = 0
            For Each go In _listGestaoOrcamento.FindAll(Function(x) x.Item = itemOrca And x.Servico = servicoOrca And x.Descricao = descricao)
                For Each mes In _mesesGestaoOrcamento
                    ' FindIndex returns -1 when the month has no grouped entry, which selects the
                    ' fallback branch below.
                    index = listDadosBaseGestaoOrcamentoGrouped.FindIndex(Function(x) x.Item = itemOrca AndAlso x.Servico = servicoOrca AndAlso x.Periodo = mes)
                    Dim vlr As String = "Q" & mes.ToString("dd/MM/yyyy")
                    Dim campo As String = "C" & mes.ToString("dd/MM/yyyy")

                    If index <> -1 Then
                        Dim info = listDadosBaseGestaoOrcamentoGrouped(index)
                        ' IndiceCurva picks the measure. Indices 0 to 2 copy the current,
                        ' management or realized values; 3, 6 and 9 take differences; 5, 8 and 11
                        ' give percent variation; and 4, 7 and 10 accumulate cost only. Example
                        ' for 5: a CustoGestao of 110 over a CustoAtual of 100 gives (1.1 - 1) *
                        ' 100 = 10.
                        Select Case go.IndiceCurva
                            Case 0
                                ValorAtual = info.CustoAtual
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = info.QtdeAtual
                                go.SetValor(vlr, ValorAtual)
                            Case 1
                                ValorAtual = info.CustoGestao
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = info.QtdeGestao
                                go.SetValor(vlr, ValorAtual)
                            Case 2
                                ValorAtual = info.CustoRealizado
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = info.QtdeRealizado
                                go.SetValor(vlr, ValorAtual)
                            Case 3
                                ValorAtual = info.CustoGestao - info.CustoAtual
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = info.QtdeGestao - info.QtdeAtual
                                go.SetValor(vlr, ValorAtual)
                            Case 4
                                ' Running total: if UltimoValor("C") returns 100, with CustoGestao
                                ' 50 and CustoAtual 30, the month gets 100 + 50 - 30 = 120. No
                                ' quantity key is written for cases 4, 7 and 10.
                                ValorAtual = go.UltimoValor("C") + info.CustoGestao - info.CustoAtual
                                go.SetValor(campo, ValorAtual)
                            Case 5
                                ValorAtual = ((info.CustoGestao / info.CustoAtual) - 1) * 100
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = ((info.QtdeGestao / info.QtdeAtual) - 1) * 100
                                go.SetValor(vlr, ValorAtual)
                            Case 6
                                ValorAtual = info.CustoRealizado - info.CustoAtual
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = info.QtdeRealizado - info.QtdeAtual
                                go.SetValor(vlr, ValorAtual)
                            Case 7
                                ValorAtual = go.UltimoValor("C") + info.CustoRealizado - info.CustoAtual
                                go.SetValor(campo, ValorAtual)
                            Case 8
                                ValorAtual = ((info.CustoRealizado / info.CustoAtual) - 1) * 100
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = ((info.QtdeRealizado / info.QtdeAtual) - 1) * 100
                                go.SetValor(vlr, ValorAtual)
                            Case 9
                                ValorAtual = info.CustoRealizado - info.CustoGestao
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = info.QtdeRealizado - info.QtdeGestao
                                go.SetValor(vlr, ValorAtual)
                            Case 10
                                ValorAtual = go.UltimoValor("C") + info.CustoRealizado - info.CustoGestao
                                go.SetValor(campo, ValorAtual)
                            Case 11
                                ValorAtual = ((info.CustoRealizado / info.CustoGestao) - 1) * 100
                                go.SetValor(campo, ValorAtual)
                                ValorAtual = ((info.QtdeRealizado / info.QtdeGestao) - 1) * 100
                                go.SetValor(vlr, ValorAtual)
                        End Select
                    Else
                        ' For a month with no data, cases 4, 7 and 10 take what UltimoValor("C")
                        ' returns, so the running total carries forward. Other curves get a cost
                        ' of 0, and their quantity key is left unset.
                        If {4, 7, 10}.Contains(go.IndiceCurva) Then
                            go.SetValor(campo, go.UltimoValor("C"))
                        Else
                            go.SetValor(campo, 0)
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub AdicionarMesGestaoOrcamento(mes As String)
        Try
            ' Strings that IsDate rejects are skipped without error. Duplicate months are not
            ' checked, and Date.Parse reads the text with the current culture.
            If IsDate(mes) Then
                _mesesGestaoOrcamento.Add(Date.Parse(mes))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Function GetGestaoOrcamento() As GestaoOrcamento()
        Dim saida As New List(Of GestaoOrcamento)
        Try
            ' The item filter takes precedence, and the service filter applies only when no item
            ' is filtered. Join emits a row once per matching filter entry, so a repeated filter
            ' value repeats rows.
            If _filtroItem.Count <> 0 Then
                saida = _listGestaoOrcamento.Join(_filtroItem, Function(i) i.Item, Function(f) f, Function(i, f) i).ToList
            ElseIf _filtroServico.Count <> 0 Then
                saida = _listGestaoOrcamento.Join(_filtroServico, Function(i) i.Servico, Function(f) f, Function(i, f) i).ToList
            Else
                ' Without filters the two flags decide. Servico "-1" marks item-level rows, and
                ' every other value is treated as a service row here. If neither flag is set,
                ' saida stays the empty list.
                If _mostrarItens And _mostrarServicos Then
                    saida = _listGestaoOrcamento
                ElseIf _mostrarItens Then
                    saida = _listGestaoOrcamento.FindAll(Function(x) x.Servico = "-1")
                ElseIf _mostrarServicos Then
                    saida = _listGestaoOrcamento.FindAll(Function(x) x.Servico <> "-1")
                End If
            End If
            ' Rows with an empty Servico are dropped from the filtered result and sorted by Item,
            ' then by IndiceCurva, so each item's curves appear in index order.
            Dim listaLimitada As List(Of GestaoOrcamento) = saida.Where(Function(item) item.Servico <> "").OrderBy(Function(item) item.Item).ThenBy(Function(item) item.IndiceCurva).ToList
            ' Empty-Servico rows are taken from the whole list, regardless of filters or flags, so
            ' they appear in every result.
            Dim listaNaoLimitada As List(Of GestaoOrcamento) = _listGestaoOrcamento.Where(Function(item) item.Servico = "").ToList

            ' They are appended after the filtered rows, sorted by Descricao in descending order.
            ' Union keeps the first list's order and drops repeats by GestaoOrcamento's equality.
            Dim listaTotal As GestaoOrcamento() = listaLimitada.Union(listaNaoLimitada.OrderByDescending(Function(item) item.Descricao).ToList).ToArray

            Return listaTotal
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Creates one row for a curve index, holding its value before the first month, and appends it
    ''' to _listGestaoOrcamento for Montarvalores to fill.
    ''' </summary>
    Private Sub AddListDadosBaseGestaoOrcamento(info As DadosBaseGestaoOrcamento, curva As String, indice As Byte)
        Dim go As New GestaoOrcamento
        Try
            ' Quantities are used only when the physical view is on and the financial view is off.
            ' In that case indices 4, 7 and 10 match no case, and ValorAnterior is not assigned
            ' here.
            If _fisico And Not _financeiro Then
                Select Case indice
                    Case 0
                        go.ValorAnterior = info.QtdeAnteriorAtual
                    Case 1
                        go.ValorAnterior = info.QtdeAnteriorGestao
                    Case 2
                        go.ValorAnterior = info.QtdeAnteriorRealizado
                    Case 3
                        go.ValorAnterior = info.QtdeAnteriorGestao - info.QtdeAnteriorAtual
                    Case 5
                        go.ValorAnterior = ((info.QtdeAnteriorGestao / info.QtdeAnteriorAtual) - 1) * 100
                    Case 6
                        go.ValorAnterior = info.QtdeAnteriorRealizado - info.QtdeAnteriorAtual
                    Case 8
                        go.ValorAnterior = ((info.QtdeAnteriorRealizado / info.QtdeAnteriorAtual) - 1) * 100
                    Case 9
                        go.ValorAnterior = info.QtdeAnteriorRealizado - info.QtdeAnteriorGestao
                    Case 11
                        go.ValorAnterior = ((info.QtdeAnteriorRealizado / info.QtdeAnteriorGestao) - 1) * 100
                End Select
            Else
                Select Case indice
                    Case 0
                        go.ValorAnterior = info.CustoAnteriorAtual
                    Case 1
                        go.ValorAnterior = info.CustoAnteriorGestao
                    Case 2
                        go.ValorAnterior = info.CustoAnteriorRealizado
                    Case 3
                        go.ValorAnterior = info.CustoAnteriorGestao - info.CustoAnteriorAtual
                    ' Each cumulative curve starts from the same previous difference as its plain
                    ' counterpart: 4 as 3, 7 as 6 and 10 as 9.
                    Case 4
                        go.ValorAnterior = info.CustoAnteriorGestao - info.CustoAnteriorAtual
                    Case 5
                        go.ValorAnterior = ((info.CustoAnteriorGestao / info.CustoAnteriorAtual) - 1) * 100
                    Case 6
                        go.ValorAnterior = info.CustoAnteriorRealizado - info.CustoAnteriorAtual
                    Case 7
                        go.ValorAnterior = info.CustoAnteriorRealizado - info.CustoAnteriorAtual
                    Case 8
                        go.ValorAnterior = ((info.CustoAnteriorRealizado / info.CustoAnteriorAtual) - 1) * 100
                    Case 9
                        go.ValorAnterior = info.CustoAnteriorRealizado - info.CustoAnteriorGestao
                    Case 10
                        go.ValorAnterior = info.CustoAnteriorRealizado - info.CustoAnteriorGestao
                    Case 11
                        go.ValorAnterior = ((info.CustoAnteriorRealizado / info.CustoAnteriorGestao) - 1) * 100
                End Select
            End If
            ' The "Anterior" column is written only when the value is nonzero.
            If go.ValorAnterior <> 0 Then go.SetValor("Anterior", go.ValorAnterior)
            go.Item = info.Item
            go.Servico = info.Servico
            go.Descricao = info.DescricaoServico
            go.Unidade = info.Unidade
            go.Curva = curva
            go.IndiceCurva = indice
            _listGestaoOrcamento.Add(go)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Function GetQtdeColunasGestao() As Integer
        Try
            ' There are five fixed columns plus one per month, or two per month when both the
            ' physical and the financial views are on. For example, 3 months with both views give
            ' 5 + 3 * 2 = 11 columns, and with one view 8.
            Return (5 + _mesesGestaoOrcamento.Count * If(_fisico And _financeiro, 2, 1))
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub AddListFiltroItem(item As String)
        Try
            ' Entries are appended without a duplicate check, and GetGestaoOrcamento joins rows
            ' against this list.
            _filtroItem.Add(item)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub AddListFiltroServico(servico As String)
        Try
            ' GetGestaoOrcamento uses this list only when the item filter is empty.
            _filtroServico.Add(servico)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
