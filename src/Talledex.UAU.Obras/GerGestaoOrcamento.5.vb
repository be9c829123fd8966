' Loads budget-management rows for a company, construction and budget, and turns them into the
' per-curve rows kept in _listGestaoOrcamento. Query rows are grouped by item and service, and
' each group gets one entry per curve from RetornarCurvas before Montarvalores fills its period
' values. When _financeiro is set, a TOTAL row per curve is built from the service rows, and
' ACUMULADO rows receive a running sum. For some curves they receive a percentage comparing the
' accumulated rows of two other curves.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.SIG.CAD.RegraNegocio

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas.Helpers
Imports Talledex.UAU.CalculoParcelas.Services
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.Reports.Services

Partial Public Class GerGestaoOrcamento

    ''' <summary>
    ''' Busca a Gestão do orçamento
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="orcamento"></param>
    ''' <param name="gestao"></param>
    Public Sub BuscarGestaoOrcamento(empresa As Short, obra As String, orcamento As Integer, Optional gestao As Integer = 0)
        Try
            Dim dadosBase As DadosBaseGestaoOrcamento
            Dim planilhaGestao As Planilha = New Planilha()
            Dim conversor As DataSetConverter = New DataSetConverter()
            Dim listBaseGestaoRealizado As List(Of DadosBaseGestaoOrcamento)
            Dim listBaseGestaoOrcamento As List(Of DadosBaseGestaoOrcamento)
            Dim listCurvas As List(Of Curva) = New List(Of Curva)

            ' Read once and reused both for the detail rows and for the TOTAL and ACUMULADO rows
            ' below.
            listCurvas = RetornarCurvas()

            ' The query result is loaded into the sheet, and only the first table of its DataSet
            ' is turned into typed rows.
            planilhaGestao.loadDefaultView(RetornarConsultaGestaoOrcamento(empresa, obra, orcamento, gestao))

            listBaseGestaoRealizado = conversor.DataTableToList(Of DadosBaseGestaoOrcamento)(planilhaGestao.GetDataSet().Tables(0))

            ' With no query rows the detail loop is skipped, but the total block below still runs
            ' if _listGestaoOrcamento already holds rows.
            If (listBaseGestaoRealizado.Count <> 0) Then
                Dim listBase = (
                    From p In listBaseGestaoRealizado
                    Group p By item = p.Item, servico = p.Servico, descricaoServico = p.DescricaoServico, unidade = p.Unidade Into Group
                    Select Group).ToList

                For index As Integer = 0 To listBase.count - 1
                    ' The first row of each item/service group stands for the group when its curve
                    ' entries are added.
                    dadosBase = listBase.item(index)(0)

                    ' A service of "-1" marks an item-level row. Its values come from every row
                    ' sharing the item, reduced to the first row found for each period. For
                    ' example, rows for periods 1, 1 and 2 give two rows.
                    If (dadosBase.Servico = "-1") Then
                        listBaseGestaoOrcamento = (
                            From i In listBaseGestaoRealizado
                            Where i.Item = dadosBase.Item
                            Group By periodo = i.Periodo Into clGroup = Group
                            Select clGroup.FirstOrDefault).ToList

                        If (listBaseGestaoOrcamento.Count <> 0) Then
                            dadosBase = listBaseGestaoOrcamento.FirstOrDefault
                        End If

                    Else
                        ' A service row passes all of its own group's rows, one per period as
                        ' returned by the query.
                        listBaseGestaoOrcamento = listBase.item(index).ToList
                    End If

                    ' Each row gets one entry per curve before Montarvalores adds values for the
                    ' same item, service and description.
                    For Each curvaItem As Curva In listCurvas
                        AddListDadosBaseGestaoOrcamento(dadosBase, curvaItem.nome, curvaItem.indice)
                    Next

                    Montarvalores(dadosBase.Item, dadosBase.Servico, dadosBase.DescricaoServico, listBaseGestaoOrcamento)
                Next
            End If

            If _listGestaoOrcamento.Count <> 0 And (_financeiro) Then
                Dim linha As Integer = 0

                ' The total row sums the service rows of a period; item-level rows are
                ' left out so each amount is counted once.
                listBaseGestaoOrcamento = (
                From p In listBaseGestaoRealizado
                Where p.Servico <> "-1"
                Group By periodo = p.Periodo Into g = Group
                Select New DadosBaseGestaoOrcamento With {
                  .Item = "",
                  .Servico = "",
                  .DescricaoServico = TOTAL,
                  .Periodo = periodo,
                  .Unidade = "",
                  .CustoAtual = g.Sum(Function(x) x.CustoAtual),
                  .CustoGestao = g.Sum(Function(x) x.CustoGestao),
                  .CustoRealizado = g.Sum(Function(x) x.CustoRealizado),
                  .QtdeAtual = g.Sum(Function(x) x.QtdeAtual),
                  .QtdeGestao = g.Sum(Function(x) x.QtdeGestao),
                  .QtdeRealizado = g.Sum(Function(x) x.QtdeRealizado),
                  .CustoAnteriorAtual = g.Sum(Function(x) x.CustoAnteriorAtual),
                  .CustoAnteriorGestao = g.Sum(Function(x) x.CustoAnteriorGestao),
                  .CustoAnteriorRealizado = g.Sum(Function(x) x.CustoAnteriorRealizado),
                  .QtdeAnteriorAtual = g.Sum(Function(x) x.QtdeAnteriorAtual),
                  .QtdeAnteriorGestao = g.Sum(Function(x) x.QtdeAnteriorGestao),
                  .QtdeAnteriorRealizado = g.Sum(Function(x) x.QtdeAnteriorRealizado)
                  }).ToList

                For Each curvaItem As Curva In listCurvas

                    ' The first total row that has a period serves as the descriptor for the TOTAL
                    ' entry of each curve.
                    AddListDadosBaseGestaoOrcamento(listBaseGestaoOrcamento.Find(Function(x) (x.Periodo <> Nothing)), curvaItem.nome, curvaItem.indice)

                    ' Curves 4, 7 and 10 get no ACUMULADO row here. Their TOTAL rows therefore
                    ' find no match below and are skipped, unless such a row already exists.
                    If Not {4, 7, 10}.Contains(curvaItem.indice) Then

                        AddListDadosBaseGestaoOrcamento(New DadosBaseGestaoOrcamento With {
                            .Item = "",
                            .Servico = "",
                            .Unidade = "",
                            .DescricaoServico = ACUMULADO},
                                    curvaItem.nome, curvaItem.indice)

                    End If

                Next

                Montarvalores("", "", TOTAL, listBaseGestaoOrcamento)

                ' FindIndex matches the ACUMULADO row of the same curve, so linha points at
                ' the accumulated row of each TOTAL row's curve.
                For Each item As GestaoOrcamento In _listGestaoOrcamento.FindAll(Function(x) x.Descricao = TOTAL)
                    ' FindIndex returns the first match, or -1 when the curve has no accumulated
                    ' row.
                    linha = _listGestaoOrcamento.FindIndex(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = item.IndiceCurva)

                    If linha <> -1 Then
                        ' The total's previous value is added to the accumulated row, and the
                        ' Anterior key is then set to the total's own previous value.
                        _listGestaoOrcamento.Item(linha).ValorAnterior += item.ValorAnterior

                        _listGestaoOrcamento.Item(linha).SetValor("Anterior", item.ValorAnterior)

                        ' Only quantity ("Q") and cost ("C") values are carried into the
                        ' accumulated row.
                        For Each valorItem As GestaoOrcamento.Valor In item.Valores.Where(Function(x) {"Q"c, "C"c}.Contains(x.Tipo))

                            ' For most curves the accumulated row keeps a running sum, while
                            ' curves 5, 8 and 11 get a percentage instead.
                            If Not {5, 8, 11}.Contains(item.IndiceCurva) Then
                                ' This period's value is added to the accumulated row's
                                ' UltimoValor of the same type. For example, 30 plus 20 gives 50
                                ' for this key.
                                _listGestaoOrcamento.Item(linha).SetValor(valorItem.Chave, _listGestaoOrcamento.Item(linha).UltimoValor(valorItem.Tipo) + valorItem.Valor)
                            Else
                                ' valorMes is not declared in this method. It is reset so that
                                ' each key starts from zero.
                                valorMes = 0

                                ' Each case divides one accumulated curve by another at the same
                                ' key, subtracts 1 and multiplies by 100. For example, curve 1 at
                                ' 110 against curve 0 at 100 gives 10. The accumulated rows of
                                ' curves 0, 1 and 2 must already hold a value for that key when
                                ' this is reached.
                                Select Case item.IndiceCurva
                                    Case 5
                                        valorMes = ((_listGestaoOrcamento.Find(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = 1).Valores.Find(Function(f) f.Chave = valorItem.Chave).Valor / _listGestaoOrcamento.Find(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = 0).Valores.Find(Function(f) f.Chave = valorItem.Chave).Valor) - 1) * 100
                                    Case 8
                                        valorMes = ((_listGestaoOrcamento.Find(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = 2).Valores.Find(Function(f) f.Chave = valorItem.Chave).Valor / _listGestaoOrcamento.Find(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = 0).Valores.Find(Function(f) f.Chave = valorItem.Chave).Valor) - 1) * 100

                                    Case 11
                                        valorMes = ((_listGestaoOrcamento.Find(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = 2).Valores.Find(Function(f) f.Chave = valorItem.Chave).Valor / _listGestaoOrcamento.Find(Function(x) x.Descricao = ACUMULADO And x.IndiceCurva = 1).Valores.Find(Function(f) f.Chave = valorItem.Chave).Valor) - 1) * 100

                                End Select

                                _listGestaoOrcamento.Item(linha).SetValor(valorItem.Chave, valorMes)
                            End If

                        Next valorItem
                    End If

                Next item

            End If

        Catch ex As Exception
            ' The exception is rethrown unchanged with its original stack trace.
            Throw
        End Try
    End Sub

End Class
