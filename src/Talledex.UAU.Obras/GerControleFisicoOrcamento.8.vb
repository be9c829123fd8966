' Derives, for each budget ABC curve item, its budgeted value or quantity and the quantity already
' committed, then copies those figures back onto the controlled-input consumption records.
' RecalcularQtdeVinculadaPorItemABC sums committed quantities (orders, completed purchases,
' contracts) per input code and matches each sum to the ABC repository row filtered by that code.
' The list it returns has the ConsumoItemCurvaABC shape that RecalcularConsumoInsumoPorItemABC
' takes to update each record in place. Both report progress roughly every tenth item through
' EventosStatusProcessamentoControleFisicoValue.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.StringHelper
Imports Talledex.UAU.Obras.ContratosMod.Classes
Imports Talledex.UAU.Obras.ContratosMod.Enum
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Obras.ControleFisicoMod.Constants
Imports Talledex.UAU.Obras.ControleFisicoMod.Enum
Imports Talledex.UAU.Obras.CurvaABCmod.Classes
Imports Talledex.UAU.Obras.CurvaABCmod.Enum
Imports Talledex.UAU.Obras.ItensMod.Classes
Imports Talledex.UAU.Obras.ItensMod.Constants
Imports Talledex.UAU.Obras.ItensMod.Enum
Imports Talledex.UAU.Obras.ContratosSeniorMod.Classes

Partial Public Class GerControleFisicoOrcamento

#Region "Recalcular Curva ABC"

    ''' <summary>
    ''' Returns one ConsumoItemCurvaABC per grouped input code that has a matching ABC row; codes
    ''' with no row are left out, and an empty repository yields an empty list. The repository
    ''' filter is changed while the method runs and left cleared at the end.
    ''' </summary>
    <ComVisible(False)> Public Function RecalcularQtdeVinculadaPorItemABC(ByVal repCurvaABC As Repositorio.CurvaABC, ByVal listaConsumoInsumoControlado As List(Of ConsumoInsumoControlado), Optional ByVal recalcularQtdeVinculada As Boolean = True, Optional ByVal listaConsumoInsumoControladoAlteracao As List(Of ConsumoInsumoControlado) = Nothing) As List(Of ConsumoItemCurvaABC)
        Try
            Dim listaConsumoItemABC As New List(Of ConsumoItemCurvaABC)
            Dim consumoItemABC As ConsumoItemCurvaABC

            If repCurvaABC.RowCount > 0 Then

                Dim groupByInsumoEMovimentoIcf As IEnumerable(Of Object)

                ' When a change list is passed, only those records are summed; otherwise the whole
                ' consumption list is used. In VB only Key members take part in anonymous-type
                ' equality, so groups form on CodInsumoIabc alone, and OrigemChamada comes from
                ' the group's first record.
                If Not IsNothing(listaConsumoInsumoControladoAlteracao) Then
                    groupByInsumoEMovimentoIcf = From item In listaConsumoInsumoControladoAlteracao
                                                 Group item By keys = New With {Key .CodInsumoIabc = item.CodInsumoIabc, .TipoControle = item.TipoControle} Into Group
                                                 Select keys.CodInsumoIabc, keys.TipoControle, QtdeVinculadaABC = Group.Sum(Function(x) x.QtdeTotInsEmPedidoIcfUnIabc + x.QtdeTotInsCompraRealizadaIcfUnIabc + x.QtdeTotInsEmContratoIcfUnIabc), OrigemChamada = Group.First.OrigemChamada
                Else
                    groupByInsumoEMovimentoIcf = From item In listaConsumoInsumoControlado
                                                 Group item By keys = New With {Key .CodInsumoIabc = item.CodInsumoIabc, .TipoControle = item.TipoControle} Into Group
                                                 Select keys.CodInsumoIabc, keys.TipoControle, QtdeVinculadaABC = Group.Sum(Function(x) x.QtdeTotInsEmPedidoIcfUnIabc + x.QtdeTotInsCompraRealizadaIcfUnIabc + x.QtdeTotInsEmContratoIcfUnIabc), OrigemChamada = Group.First.OrigemChamada
                End If

                Dim cont As Integer = 0
                Dim contProgressBar As Integer = 1
                Dim qtdeTotal As Integer = groupByInsumoEMovimentoIcf.Count
                ' CInt rounds half to even, so 35 groups give valor 4 and events at 4, 8, …, 32;
                ' fewer than 5 groups give valor 0, and since cont starts at 1 no event is raised.
                Dim valor As Integer = CInt(qtdeTotal / 10)

                For Each item In groupByInsumoEMovimentoIcf

                    If Not IsNothing(item) Then

                        repCurvaABC.Filter = ""
                        ' Single quotes are doubled so a code containing an apostrophe still forms
                        ' a valid filter literal.
                        repCurvaABC.Filter = "CodigoInsumo_iabc = '" & Replace(item.CodInsumoIabc, "'", "''") & "'"

                        ' Only the first row of the filtered view is read; the DBNull checks below
                        ' default missing columns to 0 or an empty string.
                        If Not repCurvaABC.DefaultView.EOF Then

                            consumoItemABC = New ConsumoItemCurvaABC

                            If Not IsDBNull(repCurvaABC.GetColumn("NumAbc_iabc")) Then
                                consumoItemABC.NumABC = repCurvaABC.GetColumn("NumAbc_iabc")
                            Else
                                consumoItemABC.NumABC = 0
                            End If

                            If Not IsDBNull(repCurvaABC.GetColumn("Num_iabc")) Then
                                consumoItemABC.NumItemABC = repCurvaABC.GetColumn("Num_iabc")
                            Else
                                consumoItemABC.NumItemABC = 0
                            End If

                            consumoItemABC.InsumoABC = item.CodInsumoIabc

                            If Not IsDBNull(repCurvaABC.GetColumn("CodUn_iabc")) Then
                                consumoItemABC.UnidadeInsABC = repCurvaABC.GetColumn("CodUn_iabc")
                            Else
                                consumoItemABC.UnidadeInsABC = ""
                            End If

                            If Not IsDBNull(repCurvaABC.GetColumn("Quantidade_iabc")) Then
                                consumoItemABC.QtdeInsABC = repCurvaABC.GetColumn("Quantidade_iabc")
                            Else
                                consumoItemABC.QtdeInsABC = 0
                            End If

                            ' When the group's control type differs from the row's, the source
                            ' column follows the group's type: 1 reads Total_iabc, any other value
                            ' reads Quantidade_iabc. When they agree, QuantValor_iabc is used.
                            If item.TipoControle <> repCurvaABC.GetColumn("TipoControle_iabc") Then
                                If item.TipoControle = 1 Then
                                    If Not IsDBNull(repCurvaABC.GetColumn("Total_iabc")) Then
                                        ' The summed commitment is subtracted from the budget only
                                        ' when OrigemChamada is 0; for any other origin it is
                                        ' added to the linked quantity instead (see below).
                                        consumoItemABC.QtdeValorABC = repCurvaABC.GetColumn("Total_iabc") - If(item.OrigemChamada = 0, item.QtdeVinculadaABC, 0)
                                    Else
                                        consumoItemABC.QtdeValorABC = 0
                                    End If

                                Else
                                    If Not IsDBNull(repCurvaABC.GetColumn("Quantidade_iabc")) Then
                                        consumoItemABC.QtdeValorABC = repCurvaABC.GetColumn("Quantidade_iabc") - If(item.OrigemChamada = 0, item.QtdeVinculadaABC, 0)
                                    Else
                                        consumoItemABC.QtdeValorABC = 0
                                    End If
                                End If
                            Else
                                If Not IsDBNull(repCurvaABC.GetColumn("QuantValor_iabc")) Then
                                    consumoItemABC.QtdeValorABC = repCurvaABC.GetColumn("QuantValor_iabc") - If(item.OrigemChamada = 0, item.QtdeVinculadaABC, 0)
                                Else
                                    consumoItemABC.QtdeValorABC = 0
                                End If
                            End If

                            ' Example with QuantValor 100, stored linked 30 and group sum 20:
                            ' origin 0 gives value 80 and linked 30; origin 1 gives value 100 and
                            ' linked 50. With recalcularQtdeVinculada False the stored 30 is
                            ' ignored, giving 0 or 20.
                            If (recalcularQtdeVinculada) Then
                                If Not IsDBNull(repCurvaABC.GetColumn("QuantidadeVinculada_iabc")) Then
                                    consumoItemABC.QtdeVinculadaABC = repCurvaABC.GetColumn("QuantidadeVinculada_iabc") + If(item.OrigemChamada = 0, 0, item.QtdeVinculadaABC)
                                Else
                                    consumoItemABC.QtdeVinculadaABC = If(item.OrigemChamada = 0, 0, item.QtdeVinculadaABC)
                                End If
                            Else
                                consumoItemABC.QtdeVinculadaABC = If(item.OrigemChamada = 0, 0, item.QtdeVinculadaABC)
                            End If

                            listaConsumoItemABC.Add(consumoItemABC)

                        End If
                        ' Clearing the filter and returning to the first row resets the repository
                        ' before the next code is filtered and before the caller uses it again.
                        repCurvaABC.Filter = ""
                        If Not repCurvaABC.DefaultView.EOF Then
                            repCurvaABC.DefaultView.MoveFirst()
                        End If
                    End If

                    cont += 1
                    If cont = (contProgressBar * valor) Then
                        EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Calculado a quantidade total vinculada ao item Abc " + item.CodInsumoIabc, cont, qtdeTotal)
                        contProgressBar += 1
                    End If

                Next

            End If

            Return listaConsumoItemABC
        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mutates the passed ConsumoInsumoControlado objects and returns the same list. Records whose
    ''' input code has no entry in listaConsumoItemABC keep their previous values.
    ''' </summary>
    <ComVisible(False)> Public Function RecalcularConsumoInsumoPorItemABC(ByVal listaConsumoInsumoControlado As List(Of ConsumoInsumoControlado), ByVal listaConsumoItemABC As List(Of ConsumoItemCurvaABC)) As List(Of ConsumoInsumoControlado)
        Try
            Dim consumoitemABC As IEnumerable(Of ConsumoItemCurvaABC)

            Dim cont As Integer = 0
            Dim contProgressBar As Integer = 1
            Dim qtdeTotal As Integer = listaConsumoInsumoControlado.Count
            Dim valor As Integer = CInt(qtdeTotal / 10)

            For Each itemICF In listaConsumoInsumoControlado

                ' The query is deferred, so Count and each First below enumerate
                ' listaConsumoItemABC again; if several entries share the code, only the first is
                ' used.
                consumoitemABC = From item In listaConsumoItemABC Where item.InsumoABC = itemICF.CodInsumoIabc

                If Not IsNothing(consumoitemABC) AndAlso Not consumoitemABC.Count = 0 Then

                    ' Only a negative balance counts as exceeded, stored as a positive amount: a
                    ' balance of -15 gives 15, and a balance of 5 gives 0.
                    itemICF.QtdeExtrapoladoUnIabc = If((consumoitemABC.First.QtdeSaldoVinculoAbc) < 0, (consumoitemABC.First.QtdeSaldoVinculoAbc) * -1, 0)
                    ' The budgeted figure and the linked quantity are taken as computed by
                    ' RecalcularQtdeVinculadaPorItemABC; the percentage and balance are read from
                    ' the ConsumoItemCurvaABC entry as it stands.
                    itemICF.QtdeOrcadaIabc = consumoitemABC.First.QtdeValorABC
                    itemICF.QtdeVinculadaIabc = consumoitemABC.First.QtdeVinculadaABC
                    itemICF.PercConsumoIabc = consumoitemABC.First.PercQtdeVinculadaABC
                    itemICF.QtdeSaldoVinculoAbc = consumoitemABC.First.QtdeSaldoVinculoAbc

                End If

                cont += 1
                ' Uses the same tenth-of-total step as the grouping method, here counted over
                ' consumption records rather than groups.
                If cont = (contProgressBar * valor) Then
                    EventosStatusProcessamentoControleFisicoValue.onExecutarAcao("Atualizando o item com controle físico/financeiro " + itemICF.CodInsumoIcf + " com a quantidade total vinculada ao item Abc", cont, qtdeTotal)
                    contProgressBar += 1
                End If

            Next

            ' The returned reference is the input list itself, not a copy.
            Return listaConsumoInsumoControlado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
