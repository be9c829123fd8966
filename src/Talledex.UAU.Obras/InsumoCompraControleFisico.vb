' Keeps two in-memory lists, purchase-input lines (InsumoCompra) and consumption rows
' (ConsumoInsumoControlado), and offers methods to fill, filter, copy and update them, then check
' and save them against the budget's ABC curve. Lines are added from orders, payment processes or
' budget items through adicionarListaInsumos.
' GerControleFisicoOrcamento.RecalcularConsumoPorListaInsumoCompra recalculates consumption for
' the line list, and ObterValoresCalculadosInsumos stores the resulting rows with each line's
' justification. AtualizarVinculoControleFisico writes those rows back to the control items and
' ABC items, so it needs ObterValoresCalculadosInsumos first. Many methods take another instance
' and compare, copy or merge its lists, so instances work as snapshots of one purchase. Every
' Catch block rethrows the exception unchanged.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class InsumoCompraControleFisico
    ''' <summary>
    ''' Purchase-input lines of this instance. No method here rejects duplicates, so one input code
    ''' can appear several times, for example once per unit. Most lookups act on the first match
    ''' only. Other instances read this private field directly, which Visual Basic allows within the
    ''' same class.
    ''' </summary>
    Private listaInsumosCompra As New List(Of InsumoCompra)
    ''' <summary>
    ''' Consumption rows produced by the recalculation. ObterValoresCalculadosInsumos replaces the
    ''' list as a whole. AdicionarListaConsumoInsumo and CopiarlistaInsumosAtualizados append to it,
    ''' and AtualizarVinculoControleFisico reads it to persist the results.
    ''' </summary>
    Private listaConsumoInsumo As New List(Of ConsumoInsumoControlado)

    ''' <summary>
    ''' Hidden from COM because it exposes a generic list. The getter hands out the live list, so a
    ''' caller that adds or removes items changes this instance directly. The setter stores whatever
    ''' it is given, and most methods here call Count on the list.
    ''' </summary>
    <ComVisible(False)>
    Public Property _listaInsumosCompra() As List(Of InsumoCompra)
        Get
            Return listaInsumosCompra
        End Get
        Set(ByVal value As List(Of InsumoCompra))
            listaInsumosCompra = value
        End Set
    End Property

    ''' <summary>
    ''' Appends to this instance copies of the other instance's lines whose company and work equal
    ''' the arguments. Existing lines are kept. Company and work are compared with plain =, while
    ''' CopiarDadosInsumoAtualizado upper-cases before comparing. Each copy is a new object, so
    ''' later changes to the copies do not touch the source lines. UnidadeInsCompra is passed in two
    ''' argument positions of the constructor. Besides the constructor arguments, only justificativa
    ''' is carried over.
    ''' </summary>
    Public Overloads Sub CopiarlistaInsumoCompraPorEmpObra(empresa As Integer, obra As String, InsumoComp As InsumoCompraControleFisico)
        Dim newListInsumo As New List(Of InsumoCompra)
        Dim newInsumoCompra As New InsumoCompra
        Try
            For Each lista As InsumoCompra In InsumoComp._listaInsumosCompra
                ' And evaluates both operands. Here both operands are simple property reads, so no
                ' short-circuit is needed.
                If lista.EmpresaInsCompra = empresa And lista.ObraInsCompra = obra Then
                    newInsumoCompra = New InsumoCompra(lista.CodInsumoCompra, lista.UnidadeInsCompra, lista.QtdeInsEmPedido, _
                                                       lista.QtdeInsCompraRealizada, lista.CodInsumoABC, lista.NumIabc, lista.UnidadeInsCompra, _
                                                       lista.EmpresaInsCompra, lista.ObraInsCompra, lista.QtdeInsEmContrato, lista.TipoControle, _
                                                       lista.OrigemChamada)
                    newInsumoCompra.justificativa = lista.justificativa
                    listaInsumosCompra.Add(newInsumoCompra)
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Merges the whole of another instance into this one. It appends a copy of every purchase line
    ''' and a field-by-field copy of every consumption row. Nothing is filtered and nothing already
    ''' here is cleared, so calling it twice duplicates the entries.
    ''' ObterDadosItemConFisicoProcIntegrar uses it to fold a temporary instance's result into Me.
    ''' </summary>
    Public Overloads Sub CopiarlistaInsumosAtualizados(InsumoComp As InsumoCompraControleFisico)
        Dim newListInsumo As New List(Of InsumoCompra)
        Dim newInsumoCompra As New InsumoCompra
        Dim newConsumoInsumo As New ConsumoInsumoControlado
        Try
            For Each lista As InsumoCompra In InsumoComp._listaInsumosCompra
                newInsumoCompra = New InsumoCompra(lista.CodInsumoCompra, lista.UnidadeInsCompra, lista.QtdeInsEmPedido, _
                                                   lista.QtdeInsCompraRealizada, lista.CodInsumoABC, lista.NumIabc, lista.UnidadeInsCompra, _
                                                   lista.EmpresaInsCompra, lista.ObraInsCompra, lista.QtdeInsEmContrato, lista.TipoControle, _
                                                   lista.OrigemChamada)
                newInsumoCompra.justificativa = lista.justificativa
                listaInsumosCompra.Add(newInsumoCompra)
            Next

            For Each lista As ConsumoInsumoControlado In InsumoComp._listaConsumoInsumo
                ' A fresh object is built on each pass, so every appended row is a distinct
                ' reference. Only the properties listed below are copied. Others, such as
                ' QtdeSaldoVinculoAbc or QtdeExtrapoladoUnIabc, are not, and a property added to
                ' ConsumoInsumoControlado later has to be added here to survive the merge.
                newConsumoInsumo = New ConsumoInsumoControlado()
                newConsumoInsumo.NumIcf = lista.NumIcf
                newConsumoInsumo.CodInsumoIcf = lista.CodInsumoIcf
                newConsumoInsumo.UnidadeInsIcf = lista.UnidadeInsIcf
                newConsumoInsumo.UnidInsumoCompOrig = lista.UnidInsumoCompOrig
                newConsumoInsumo.QtdeTotInsCompraRealizadaIcf = lista.QtdeTotInsCompraRealizadaIcf
                newConsumoInsumo.QtdeTotInsEmPedidoIcf = lista.QtdeTotInsEmPedidoIcf
                newConsumoInsumo.QtdeTotInsEmContratoIcf = lista.QtdeTotInsEmContratoIcf
                newConsumoInsumo.NumAbc = lista.NumAbc
                newConsumoInsumo.NumIabc = lista.NumIabc
                newConsumoInsumo.CodInsumoIabc = lista.CodInsumoIabc
                newConsumoInsumo.UnidadeInsIabc = lista.UnidadeInsIabc
                newConsumoInsumo.QtdeTotInsCompraRealizadaIcfUnIabc = lista.QtdeTotInsCompraRealizadaIcfUnIabc
                newConsumoInsumo.QtdeTotInsEmPedidoIcfUnIabc = lista.QtdeTotInsEmPedidoIcfUnIabc
                newConsumoInsumo.QtdeTotInsEmContratoIcfUnIabc = lista.QtdeTotInsEmContratoIcfUnIabc
                newConsumoInsumo.QtdeVinculadaIabc = lista.QtdeVinculadaIabc
                newConsumoInsumo.PercConsumoIabc = lista.PercConsumoIabc
                newConsumoInsumo.justificativaControleFisico = lista.justificativaControleFisico
                newConsumoInsumo.TipoControle = lista.TipoControle

                listaConsumoInsumo.Add(newConsumoInsumo)
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Appends one copy of each source line whose company, work and input code match, with work and
    ''' code compared in upper case. In each copy, the pending-order quantity is forced to 0 and the
    ''' realized purchase quantity is replaced by qtdeConsumidaCompra. When zeraQtdeVinculoAlterado
    ''' is set, a line whose ABC link has changed gets 0 instead. The parameter itself is
    ''' overwritten, so the 0 also applies to every later matching line. For example, with two
    ''' matches where the first is relinked, both copies get 0 even if the second still has its
    ''' original link.
    ''' </summary>
    Public Overloads Sub CopiarDadosInsumoAtualizado(InsumoComp As InsumoCompraControleFisico, empresa As Integer, obra As String, insumo As String,
                                            qtdeConsumidaCompra As Double, zeraQtdeVinculoAlterado As Boolean)
        Dim newInsumoCompra As New InsumoCompra
        Dim objItensControleFisicoVinculoCurvaAbcPedidos As New ItensControleFisicoOrcamento
        Dim objControleFisicoOrcamentoInfo As New GerControleFisicoOrcamento
        Try
            For Each lista As InsumoCompra In InsumoComp._listaInsumosCompra.Where(Function(list) list.EmpresaInsCompra = empresa _
                                                              And UCase(list.ObraInsCompra) = UCase(obra) _
                                                              And UCase(list.CodInsumoCompra) = UCase(insumo))
                If zeraQtdeVinculoAlterado Then
                    ' The input code is wrapped in single quotes with inner quotes doubled, the
                    ' same quoted-literal form that every caller of
                    ' obterItensControleFisicoVinculoCurvaAbcPedidos passes. The lookup runs again
                    ' for each matching line with identical arguments.
                    objItensControleFisicoVinculoCurvaAbcPedidos = objControleFisicoOrcamentoInfo.obterItensControleFisicoVinculoCurvaAbcPedidos(empresa, obra, "'" & Replace(insumo, "'", "''") & "'", False)
                    If objItensControleFisicoVinculoCurvaAbcPedidos.RowCount > 0 Then
                        ' Only the current row of the lookup result is compared with the line's
                        ' NumIabc. A result with several rows is not scanned further.
                        If objItensControleFisicoVinculoCurvaAbcPedidos.NumIabc_icfo <> lista.NumIabc Then
                            qtdeConsumidaCompra = 0
                        End If
                    End If
                End If
                newInsumoCompra = New InsumoCompra(lista.CodInsumoCompra, lista.UnidadeInsCompra, 0, qtdeConsumidaCompra, lista.CodInsumoABC, _
                                                   lista.NumIabc, lista.UnidadeInsCompra, lista.EmpresaInsCompra, lista.ObraInsCompra, _
                                                   lista.QtdeInsEmContrato, lista.TipoControle, lista.OrigemChamada)
                newInsumoCompra.justificativa = lista.justificativa
                listaInsumosCompra.Add(newInsumoCompra)
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds one purchase line from the arguments and appends it without any duplicate check. The
    ''' order, payment-process and budget flows all add their lines here. codJustificativa defaults
    ''' to 0 and origemChamada defaults to -1 when the caller leaves them out.
    ''' </summary>
    Public Sub adicionarListaInsumos(codInsumoCompra As String, unidadeInsumoCompra As String, codInsumoCurvaAbc As String, qtdeEmPedido As Double, qtdeRealizada As Double, numIabc As Integer, justificativa As String, _
                                     empresaInsCompra As Integer, obraInsCompra As String, qtdeEmContrato As Double, tipoControle As Byte, _
                                     Optional codJustificativa As Integer = 0, Optional origemChamada As Integer = -1)
        Dim objInsumoControleComp As New InsumoCompra
        Try
            objInsumoControleComp.CodInsumoCompra = codInsumoCompra
            objInsumoControleComp.UnidadeInsCompra = unidadeInsumoCompra
            objInsumoControleComp.CodInsumoABC = codInsumoCurvaAbc
            objInsumoControleComp.QtdeInsEmPedido = qtdeEmPedido
            objInsumoControleComp.QtdeInsCompraRealizada = qtdeRealizada
            objInsumoControleComp.QtdeInsEmContrato = qtdeEmContrato
            objInsumoControleComp.NumIabc = numIabc
            objInsumoControleComp.justificativa = justificativa
            objInsumoControleComp.codJustificativa = codJustificativa
            objInsumoControleComp.EmpresaInsCompra = empresaInsCompra
            objInsumoControleComp.ObraInsCompra = obraInsCompra
            objInsumoControleComp.TipoControle = tipoControle
            objInsumoControleComp.OrigemChamada = origemChamada
            listaInsumosCompra.Add(objInsumoControleComp)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the first line whose code is exactly equal to the argument; other units of the
    ''' same code stay. When nothing matches, Find returns Nothing and List.Remove(Nothing) returns
    ''' False without changing the list. Unlike the update methods below, the comparison is
    ''' case-sensitive.
    ''' </summary>
    Public Sub RemoverInsumoLista(codInsumoCompra As String)
        Try
            If listaInsumosCompra.Count > 0 Then
                listaInsumosCompra.Remove(listaInsumosCompra.Find(Function(ins) ins.CodInsumoCompra = codInsumoCompra))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts the lines whose code and unit both equal the arguments exactly. It returns 0 for an
    ''' empty list or when nothing matches.
    ''' </summary>
    Public Function CountInsumoPorUnidade(codInsumoCompra As String, unidade As String) As Integer
        Try
            If listaInsumosCompra.Count > 0 Then
                Return listaInsumosCompra.FindAll(Function(ins) ins.CodInsumoCompra = codInsumoCompra And ins.UnidadeInsCompra = unidade).ToList.Count()
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds valorCompra to the realized purchase quantity of the first line that matches both code
    ''' and unit, ignoring case. It does not replace the value. For example, 10 plus 2.5 gives 12.5,
    ''' and a negative argument subtracts. ToLower is called on each line's code and unit until a
    ''' match is found, so those lines need non-Nothing values. When nothing matches, the list is
    ''' left unchanged.
    ''' </summary>
    Public Sub AtualizaValorCompraInsumoPorUnidade(codInsumoCompra As String, unidade As String, valorCompra As Double)
        Try
            If listaInsumosCompra.Count > 0 Then
                Dim index As Integer = listaInsumosCompra.FindIndex(Function(x) x.CodInsumoCompra.ToLower() = codInsumoCompra.ToLower() And x.UnidadeInsCompra.ToLower() = unidade.ToLower())
                If index <> -1 Then
                    listaInsumosCompra(index).QtdeInsCompraRealizada = listaInsumosCompra(index).QtdeInsCompraRealizada + valorCompra
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes from this list each line that the other instance shows as changed. The other
    ''' instance must hold a line with the same code and either a different pending-order quantity
    ''' or a different effective unit. A line with no counterpart code in the other list is kept. An
    ''' empty other list removes nothing.
    ''' </summary>
    Public Sub RemoverListaInsumoCompraValoresDiferentesPedidoPorLista(ByVal InsumoComp As InsumoCompraControleFisico)
        Try
            If InsumoComp.listaInsumosCompra.Count > 0 Then
                ' And binds tighter than Or, so inside the parentheses the pending quantity
                ' differs or one of four unit cases holds. Each case compares the effective unit,
                ' which is UnidInsCompraOrig when it is filled and UnidadeInsCompra otherwise. For
                ' example, this line has no original unit and unit KG, while the other has
                ' original unit G. Comparing G with KG counts as a difference, so the line is
                ' removed.
                listaInsumosCompra.RemoveAll(Function(x) InsumoComp.listaInsumosCompra.Any(Function(y) y.CodInsumoCompra = x.CodInsumoCompra And _
                                        (y.QtdeInsEmPedido <> x.QtdeInsEmPedido Or y.UnidInsCompraOrig <> x.UnidInsCompraOrig And _
                                        Not String.IsNullOrEmpty(y.UnidInsCompraOrig) And Not String.IsNullOrEmpty(x.UnidInsCompraOrig) Or y.UnidInsCompraOrig <> x.UnidadeInsCompra And _
                                        Not String.IsNullOrEmpty(y.UnidInsCompraOrig) And String.IsNullOrEmpty(x.UnidInsCompraOrig) Or y.UnidadeInsCompra <> x.UnidInsCompraOrig And String.IsNullOrEmpty(y.UnidInsCompraOrig) And Not String.IsNullOrEmpty(x.UnidInsCompraOrig) Or y.UnidadeInsCompra <> x.UnidadeInsCompra And String.IsNullOrEmpty(y.UnidInsCompraOrig) And String.IsNullOrEmpty(x.UnidInsCompraOrig))))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes each line for which the other instance has a line with the same code but a different
    ''' realized purchase quantity. Any is used, so when the other list holds two lines for the
    ''' code, one differing line is enough. For example, other lines with 5 and 8 against this
    ''' line's 5 still remove it.
    ''' </summary>
    Public Sub RemoverListaInsumoCompraValoresDiferentesProcPorLista(ByVal InsumoComp As InsumoCompraControleFisico)
        Try
            If InsumoComp.listaInsumosCompra.Count > 0 Then
                listaInsumosCompra.RemoveAll(Function(x) InsumoComp.listaInsumosCompra.Any(Function(y) y.CodInsumoCompra = x.CodInsumoCompra And y.QtdeInsCompraRealizada <> x.QtdeInsCompraRealizada))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The opposite selection of the pending-order method above. It removes lines that the other
    ''' instance holds with the same code, the same pending quantity, the same TipoControle and the
    ''' same effective unit. The four unit cases mirror the ones above with = instead of &lt;&gt;.
    ''' TipoControle is required here but not checked by the differing variant, so the two are not
    ''' exact complements.
    ''' </summary>
    Public Sub RemoverListaInsumoCompraValoresIguaisPorListaPedido(ByVal InsumoComp As InsumoCompraControleFisico)
        Try
            If InsumoComp.listaInsumosCompra.Count > 0 Then
                listaInsumosCompra.RemoveAll(Function(x) InsumoComp.listaInsumosCompra.Any(Function(y) y.CodInsumoCompra = x.CodInsumoCompra And y.QtdeInsEmPedido = x.QtdeInsEmPedido _
                                              And y.TipoControle = x.TipoControle _
                                              And (y.UnidInsCompraOrig = x.UnidInsCompraOrig And Not String.IsNullOrEmpty(y.UnidInsCompraOrig) And Not String.IsNullOrEmpty(x.UnidInsCompraOrig) _
                                              Or y.UnidInsCompraOrig = x.UnidadeInsCompra And Not String.IsNullOrEmpty(y.UnidInsCompraOrig) And String.IsNullOrEmpty(x.UnidInsCompraOrig) _
                                              Or y.UnidadeInsCompra = x.UnidInsCompraOrig And String.IsNullOrEmpty(y.UnidInsCompraOrig) And Not String.IsNullOrEmpty(x.UnidInsCompraOrig) _
                                              Or y.UnidadeInsCompra = x.UnidadeInsCompra And String.IsNullOrEmpty(y.UnidInsCompraOrig) And String.IsNullOrEmpty(x.UnidInsCompraOrig))))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes each line that has a same-code line in the other instance with an equal realized
    ''' purchase quantity.
    ''' </summary>
    Public Sub RemoverListaInsumoCompraValoresIguaisProcPorLista(ByVal InsumoComp As InsumoCompraControleFisico)
        Try
            If InsumoComp.listaInsumosCompra.Count > 0 Then
                listaInsumosCompra.RemoveAll(Function(x) InsumoComp.listaInsumosCompra.Any(Function(y) y.CodInsumoCompra = x.CodInsumoCompra And y.QtdeInsCompraRealizada = x.QtdeInsCompraRealizada))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Keeps only the lines whose code, company and work combination also exists in the other
    ''' instance. Unlike the sibling filters, there is no Count guard, so an empty other list
    ''' removes every line.
    ''' </summary>
    Public Sub RemoverListaInsumoCompraInsumosDiferentesPorLista(ByVal InsumoComp As InsumoCompraControleFisico)
        Dim newListInsumo As New List(Of InsumoCompra)
        Try
            listaInsumosCompra.RemoveAll(Function(x) Not InsumoComp.listaInsumosCompra.Exists(Function(y) x.CodInsumoCompra = y.CodInsumoCompra And x.EmpresaInsCompra = y.EmpresaInsCompra And x.ObraInsCompra = y.ObraInsCompra))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the first consumption row whose CodInsumoIcf exactly equals the argument. When none
    ''' matches, Remove receives Nothing and nothing changes.
    ''' </summary>
    Public Sub RemoverInsumoListaConsumo(codInsumoCompra As String)
        Try
            If listaConsumoInsumo.Count > 0 Then
                listaConsumoInsumo.Remove(listaConsumoInsumo.Find(Function(ins) ins.CodInsumoIcf = codInsumoCompra))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the pending-order value of the first line whose code matches, ignoring case and
    ''' unit. For TipoControle 0 it stores the quantity. Otherwise it stores precoInsEmPedido, so on
    ''' financial lines this field holds a money amount rather than a count. With several lines of
    ''' one code, only the first is updated.
    ''' </summary>
    Public Sub AtualizaValorPedidoInsumoCompra(insumoCompra As String, qtdeInsEmPedido As Double, precoInsEmPedido As Double)
        Try
            If listaInsumosCompra.Count > 0 Then
                Dim index As Integer = listaInsumosCompra.FindIndex(Function(x) x.CodInsumoCompra.ToLower() = insumoCompra.ToLower())
                If index <> -1 Then
                    If listaInsumosCompra(index).TipoControle = 0 Then
                        listaInsumosCompra(index).QtdeInsEmPedido = qtdeInsEmPedido
                    Else
                        listaInsumosCompra(index).QtdeInsEmPedido = precoInsEmPedido
                    End If

                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs in the reverse direction: it changes the lines of the argument, not Me. For each
    ''' argument line, it looks in Me for lines with the same code (ignoring case), a non-empty ABC
    ''' code and the same TipoControle, and copies the first one's CodInsumoABC. Visual Basic string
    ''' &lt;&gt; treats Nothing as "", so lines with a Nothing ABC code are skipped as empty.
    ''' </summary>
    Public Sub AtualizaInsumoABCListaAtualInsumoCompra(ByVal InsumoCompAtual As InsumoCompraControleFisico)
        Dim listAtual As New List(Of InsumoCompra)
        Try
            If InsumoCompAtual.listaInsumosCompra.Count > 0 Then

                For Each insumoAtual As InsumoCompra In InsumoCompAtual.listaInsumosCompra

                    listAtual = listaInsumosCompra.Where(Function(list) list.CodInsumoCompra.ToLower() = insumoAtual.CodInsumoCompra.ToLower() _
                    And list.CodInsumoABC <> "" And list.TipoControle = insumoAtual.TipoControle).ToList()
                    If listAtual.Count > 0 Then
                        insumoAtual.CodInsumoABC = listAtual.First().CodInsumoABC
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the pending-order value to 0 on financial lines (TipoControle 1) that have no
    ''' justification. With Visual Basic string =, a Nothing justification also counts as "". ToList
    ''' takes the matching lines before the loop changes them.
    ''' </summary>
    Public Sub ZerarValorPedidoInsumoControleFinanceiro()
        Dim valorPedidoZero As New List(Of InsumoCompra)
        Try
            If listaInsumosCompra.Count > 0 Then
                For Each list As InsumoCompra In listaInsumosCompra.Where(Function(x) x.TipoControle = 1 And x.justificativa = "").ToList
                    list.QtdeInsEmPedido = 0
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as the method above, applied to lines with TipoControle 0.
    ''' </summary>
    Public Sub ZerarValorPedidoInsumoControleFisico()
        Dim valorPedidoZero As New List(Of InsumoCompra)
        Try
            If listaInsumosCompra.Count > 0 Then
                For Each list As InsumoCompra In listaInsumosCompra.Where(Function(x) x.TipoControle = 0 And x.justificativa = "").ToList
                    list.QtdeInsEmPedido = 0
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function CountListaInsumos() As Integer
        Try
            Return listaInsumosCompra.Count()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Clears only the purchase lines. The consumption rows in listaConsumoInsumo stay until
    ''' limparListaConsumoInsumo or a recalculation replaces them.
    ''' </summary>
    Public Sub limparListaInsumosCompra()
        Try
            listaInsumosCompra.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums QtdeInsEmContrato over every line whose code matches ignoring case, across all units.
    ''' For example, lines with 5 and 3 give 8. With no match or an empty list the result is 0.
    ''' </summary>
    Public Function obterQuantidadeContratoInsumo(insumo As String) As Double
        Dim qtdeContrato As Double = 0
        Try
            If listaInsumosCompra.Count > 0 Then
                qtdeContrato = (From list In listaInsumosCompra Where list.CodInsumoCompra.ToUpper = insumo.ToUpper Select list).Sum(Function(x) x.QtdeInsEmContrato)
            End If
            Return qtdeContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest TipoControle among the lines with that code, ignoring case, so a code
    ''' held with types 0 and 1 reports 1. DefaultIfEmpty supplies the type's default value when
    ''' nothing matches, which makes Max return 0 instead of throwing.
    ''' </summary>
    Public Function obterTipoControleInsumo(insumo As String) As Integer
        Dim tipoControle As Integer = 0
        Try
            If listaInsumosCompra.Count > 0 Then
                tipoControle = (From list In listaInsumosCompra Where list.CodInsumoCompra.ToUpper = insumo.ToUpper Select list.TipoControle).DefaultIfEmpty().Max()
            End If
            Return tipoControle
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Hidden from COM. It returns and replaces the live consumption list without copying, so
    ''' changes made through it affect this instance.
    ''' </summary>
    <ComVisible(False)>
    Public Property _listaConsumoInsumo() As List(Of ConsumoInsumoControlado)
        Get
            Return listaConsumoInsumo
        End Get
        Set(ByVal value As List(Of ConsumoInsumoControlado))
            listaConsumoInsumo = value
        End Set
    End Property

    ''' <summary>
    ''' Appends one consumption row built from the arguments. UnidInsumoCompOrig is set to "".
    ''' TipoControle and QtdeTotInsEmContratoIcf are not assigned here.
    ''' </summary>
    Public Sub AdicionarListaConsumoInsumo(numControleFisico As Short, codInsumoControleFisico As String, unidadeControleFisico As String, _
                                           qtdeRealizadaInsumoCompra As Double, qtdeEmPedidoInsumoCompra As Double, numAbc As Short, _
                                           numItemAbc As Short, codInsumoItemAbc As String, unidadeInsumoItemAbc As String, _
                                           qtdeRealizadaInsumoItemAbc As Double, qtdeEmPedidoInsumoItemAbc As Double, _
                                           qtdeVinculadaInsumoItemAbc As Double, percConsumoInsumoItemAbc As Double, justificativa As String)
        Dim objConsumoInsumoControlado As New ConsumoInsumoControlado
        Try
            objConsumoInsumoControlado.NumIcf = numControleFisico
            objConsumoInsumoControlado.CodInsumoIcf = codInsumoControleFisico
            objConsumoInsumoControlado.UnidadeInsIcf = unidadeControleFisico
            objConsumoInsumoControlado.UnidInsumoCompOrig = ""
            objConsumoInsumoControlado.QtdeTotInsCompraRealizadaIcf = qtdeRealizadaInsumoCompra
            objConsumoInsumoControlado.QtdeTotInsEmPedidoIcf = qtdeEmPedidoInsumoCompra
            objConsumoInsumoControlado.NumAbc = numAbc
            objConsumoInsumoControlado.NumIabc = numItemAbc
            objConsumoInsumoControlado.CodInsumoIabc = codInsumoItemAbc
            objConsumoInsumoControlado.UnidadeInsIabc = unidadeInsumoItemAbc
            objConsumoInsumoControlado.QtdeTotInsCompraRealizadaIcfUnIabc = qtdeRealizadaInsumoItemAbc
            objConsumoInsumoControlado.QtdeTotInsEmPedidoIcfUnIabc = qtdeEmPedidoInsumoItemAbc
            objConsumoInsumoControlado.QtdeVinculadaIabc = qtdeVinculadaInsumoItemAbc
            objConsumoInsumoControlado.PercConsumoIabc = percConsumoInsumoItemAbc
            objConsumoInsumoControlado.justificativaControleFisico = justificativa
            listaConsumoInsumo.Add(objConsumoInsumoControlado)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function CountListaConsumoInsumo() As Integer
        Try
            Return listaConsumoInsumo.Count()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Clears only the consumption rows. The purchase lines are kept.
    ''' </summary>
    Public Sub limparListaConsumoInsumo()
        Try
            listaConsumoInsumo.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns success at once when there are no lines. Otherwise it runs two checks in order:
    ''' input codes with no ABC link, then consumption over 100 percent with the user's permission.
    ''' Any message gathered turns the result into one failure with the combined text. When
    ''' retornarNumIcfo is set, it returns the extrapolation result unchanged, with its NumIcf|saldo
    ''' lines, and drops the unlinked-code finding.
    ''' </summary>
    Public Function VerificarInsumosControleFisico(empresa As Short, obra As String _
            , Optional verificarInsContFinanceiro As Boolean = True _
            , Optional verificarInsPedidoPrecoZeradoContFinanceiro As Boolean = True _
            , Optional validarQtdeCompraNegativaOuZerada As Boolean = True _
            , Optional retornarNumIcfo As Boolean = False) As Comp.ResultadoExecucao

        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim mensagem As New Text.StringBuilder
        Try
            resultadoExec.Sucesso = True
            If Me.CountListaInsumos = 0 Then
                Return resultadoExec
            End If

            ' Only this call's Sucesso is used, to add a general sentence. Its per-input messages
            ' are discarded when resultadoExec is replaced just below.
            resultadoExec = VerificarControleFisicoSemVinculo(empresa, obra)
            If Not resultadoExec.Sucesso Then
                mensagem.AppendLine("Existem insumos de controle físico/financeiro sem vínculo com a curva ABC. ")
            End If
            resultadoExec = New Comp.ResultadoExecucao
            resultadoExec.Sucesso = True

            Dim listaInsumosComp As List(Of InsumoCompra)
            ' The flags choose which lines count. With verificarInsContFinanceiro off, only
            ' TipoControle 0 lines are checked. With it on but
            ' verificarInsPedidoPrecoZeradoContFinanceiro off, financial lines are kept only if
            ' their pending value is above 0, so a type 1 line with 0 is left out. With both on,
            ' the whole list is used by reference.
            If Not verificarInsContFinanceiro Then
                listaInsumosComp = _listaInsumosCompra.Where(Function(list) list.TipoControle = 0).ToList
            ElseIf Not verificarInsPedidoPrecoZeradoContFinanceiro Then
                listaInsumosComp = _listaInsumosCompra.Where(Function(list) list.TipoControle = 0 Or (list.TipoControle = 1 And list.QtdeInsEmPedido > 0)).ToList
            Else
                listaInsumosComp = _listaInsumosCompra
            End If

            ' Passed ByRef. The callee first sets TemPermissao to True and replaces this object
            ' with the user's permission result only when an extrapolation needs it and the
            ' permission is missing.
            Dim permissaoExtrapolar As New Comp.Seguranca.ValidadePermissao
            resultadoExec = VerificarInsumoCompraExtrapolado(empresa, obra, listaInsumosComp, validarQtdeCompraNegativaOuZerada,
                                                             permissaoExtrapolar, retornarNumIcfo)
            If retornarNumIcfo Then
                Return resultadoExec
            End If
            ' A missing permission takes precedence. In that case only the permission text is
            ' added, and the per-input extrapolation details are left out.
            If Not permissaoExtrapolar.TemPermissao Then
                mensagem.AppendLine("Existem insumos com quantidade extrapolada em relação a curva ABC do orçamento. Para prosseguir e informar a justificativa é necessário ter permissão. Segue os detalhes da permissão atual:")
                mensagem.AppendLine(permissaoExtrapolar.MensValidacao)
            ElseIf Not resultadoExec.Sucesso Then
                mensagem.AppendLine("Existem insumos com quantidade extrapolada em relação a curva ABC do orçamento. ")
                mensagem.AppendLine("")
                mensagem.AppendLine(resultadoExec.Mensagem)
            End If

            If mensagem.Length > 0 Then
                ' LimparMensagem drops the callee's item messages before the combined text is
                ' assigned. When permission was present, that combined text already includes those
                ' item messages.
                resultadoExec.LimparMensagem()
                resultadoExec.Sucesso = False
                resultadoExec.Mensagem = mensagem.ToString
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds when the work has no control header (Num_cfo not above 0). Otherwise it walks every
    ''' control item of that header. For each item whose input code appears in the purchase list
    ''' (exact compare, first match), it fails when that line's ABC code is empty or Nothing, and
    ''' adds the code and the input description. Items absent from the list are ignored.
    ''' </summary>
    Public Overloads Function VerificarControleFisicoSemVinculo(empresa As Short, obra As String) As Comp.ResultadoExecucao
        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim objControleFisicoOrcamentoInfo As New ControleFisicoOrcamentoInfo
        Dim objItensControleFisicoOrcamento As New ItensControleFisicoOrcamento
        Dim objControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim objGerInsumosGeral As New Comp.GerInsumosGeral

        Try
            resultadoExec.Sucesso = True
            objControleFisicoOrcamentoInfo = objControleFisicoOrcamento.ConsultarControleFisicoPorEmpresaObra(empresa, obra)
            If objControleFisicoOrcamentoInfo.Num_cfo > 0 Then
                objItensControleFisicoOrcamento = objControleFisicoOrcamento.consultarItensControleFisicoPorControleFisico(objControleFisicoOrcamentoInfo.Num_cfo)
                If Not objItensControleFisicoOrcamento.DefaultView.EOF Then
                    Do While Not objItensControleFisicoOrcamento.DefaultView.EOF
                        ' The lambda reads the recordset's current row, so ToList evaluates it
                        ' now, before MoveNext moves the cursor.
                        Dim listInsumos As List(Of InsumoCompra) = Me._listaInsumosCompra.Where(
                            Function(x) x.CodInsumoCompra = objItensControleFisicoOrcamento.CodIns_icfo).ToList
                        If listInsumos.Count > 0 Then
                            If listInsumos(0).CodInsumoABC = "" Then
                                resultadoExec.Sucesso = False
                                resultadoExec.AddMensagem($"Insumo: {objItensControleFisicoOrcamento.CodIns_icfo} - {objGerInsumosGeral.BuscarDescrInsumosGeral(objItensControleFisicoOrcamento.CodIns_icfo)}")
                            End If
                        End If
                        objItensControleFisicoOrcamento.DefaultView.MoveNext()
                    Loop
                End If
            End If

            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Hidden from COM because of its generic and ByRef parameters. It reads the user's write
    ''' permission for OBORCACONTROLEFISICO and recalculates consumption for listInsumos. Then it
    ''' examines each row whose consumption is above 100 percent. An extrapolated input needs a
    ''' justification on its first purchase line and, in the end, the permission. If an extrapolated
    ''' row has no matching purchase line, the method returns failure immediately.
    ''' </summary>
    <ComVisible(False)>
    Public Function VerificarInsumoCompraExtrapolado(empresa As Short, obra As String,
                                                                       listInsumos As List(Of InsumoCompra),
                                                                       validarQtdeCompraNegativaOuZerada As Boolean,
                                                                 ByRef permissaoExtrapolar As Comp.Seguranca.ValidadePermissao,
                                                                 Optional retornarNumIcfo As Boolean = False) _
                                                                  As Comp.ResultadoExecucao

        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim consumoInsumosControlado As New CalculoConsumoInsumo
        Dim lstConsumoInsumoControlado As New List(Of ConsumoInsumoControlado)
        Dim objGerControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim listaInsumoCompra As IEnumerable(Of InsumoCompra)
        Dim objGerInsumosGeral As New Comp.GerInsumosGeral
        Dim descricaoInsumo As String
        Dim objValidadePermissao As New Comp.GerPermissoes
        Try
            Dim validadePermissao As Comp.Seguranca.ValidadePermissao
            Dim permissao As Boolean = False
            ' Starts as permitted, so a caller sees permission granted when no row needed it.
            permissaoExtrapolar.TemPermissao = True
            'obtendo permissão de orçamento de controle físico
            validadePermissao = objValidadePermissao.UsuarioPossuiPermissao(UAUInfra.ContextoSeguranca.UsuarioUAU, empresa, obra, "OBORCACONTROLEFISICO", Comp.EnumPermissaoUAU.WEscrever)

            resultadoExec.Sucesso = True
            lstConsumoInsumoControlado = objGerControleFisicoOrcamento.RecalcularConsumoPorListaInsumoCompra(empresa, obra, listInsumos, True, True).ListaConsumoInsumoCompra
            If lstConsumoInsumoControlado.Count > 0 Then
                ' Strictly above 100. For example, 100.00 passes and 100.01 is examined.
                For Each consumoInsumo As ConsumoInsumoControlado In lstConsumoInsumoControlado.Where(Function(x) x.PercConsumoIabc > 100).ToList
                    listaInsumoCompra = listInsumos.Where(Function(list) list.CodInsumoCompra = consumoInsumo.CodInsumoIcf).Select(
                        Function(list) list)

                    If listaInsumoCompra.Count > 0 Then
                        ' When validarQtdeCompraNegativaOuZerada is off, a row whose first line
                        ' has a realized quantity of 0 or less is skipped entirely. It needs
                        ' neither a justification nor the permission.
                        If validarQtdeCompraNegativaOuZerada OrElse listaInsumoCompra.First().QtdeInsCompraRealizada > 0 Then
                            permissao = True
                            If String.IsNullOrEmpty(listaInsumoCompra.First.justificativa) Then
                                resultadoExec.Sucesso = False
                                If retornarNumIcfo Then
                                    ' This NumIcf|saldo form is what VerificaInsumosExtrapolados
                                    ' reads back. It splits the message by line and by |, and uses
                                    ' the NumIcf part as a dictionary key and as an SQL IN value.
                                    resultadoExec.AddMensagem($"{consumoInsumo.NumIcf}|{consumoInsumo.QtdeSaldoVinculoAbc}")
                                Else
                                    'descrição resumida
                                    descricaoInsumo = objGerInsumosGeral.BuscarDescrInsumosGeral(consumoInsumo.CodInsumoIcf)
                                    ' The description is cut to at most 20 characters and ... is
                                    ' always appended. A 35-character description shows its first
                                    ' 20 characters plus ..., and an 8-character one shows all 8
                                    ' plus .... The balance is formatted with N2.
                                    resultadoExec.AddMensagem($"Insumo: {consumoInsumo.CodInsumoIcf} - {descricaoInsumo.Substring(0, If(descricaoInsumo.Length > 20, 20, descricaoInsumo.Length)) & "..."}  - Saldo: {consumoInsumo.QtdeSaldoVinculoAbc.ToString("N2")}")
                                End If
                            End If
                        End If
                    Else
                        ' On this early return, permission is copied out only if an earlier
                        ' extrapolated row had already needed it.
                        If permissao AndAlso Not validadePermissao.TemPermissao Then
                            permissaoExtrapolar = validadePermissao
                        End If
                        resultadoExec.Sucesso = False
                        Return resultadoExec
                    End If
                Next
            End If
            ' Checked once after the loop, so one missing permission fails the whole list, even
            ' when every extrapolated row was justified.
            If permissao Then
                If Not validadePermissao.TemPermissao Then
                    permissaoExtrapolar = validadePermissao
                    resultadoExec.Sucesso = False
                End If
            End If
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Without the configuration row, it succeeds. With the row, it lists every financial line
    ''' whose pending value is 0, with code and description. When the stored value equals Sim
    ''' ignoring case, the preço meta message is used. For any other value, the message asks for a
    ''' price. In both cases the method fails only when at least one line was listed.
    ''' </summary>
    Public Function ValidarPrecoMetaInsumoTipoFinanceiro() As Comp.ResultadoExecucao
        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim valorPrecoMeta As New List(Of InsumoCompra)
        Dim objGerConfiguracoes As New Comp.GerConfiguracoesUAU
        Dim objConfigGerais As New ConfigGerais
        Dim mensagem As New Text.StringBuilder
        Dim objInsumosGeral As New Comp.GerInsumosGeral
        Try
            objConfigGerais = objGerConfiguracoes.ConsultarConfigGeraisPorChave("ConfGeral", "WPreecherInsumoListaContFisPrecoMeta")
            If objConfigGerais.RowCount > 0 Then
                valorPrecoMeta = Me._listaInsumosCompra.FindAll(Function(x) x.TipoControle = 1 And x.QtdeInsEmPedido = 0)
                For Each val As InsumoCompra In valorPrecoMeta
                    mensagem.AppendLine($"{val.CodInsumoCompra} - {objInsumosGeral.BuscarDescrInsumosGeral(val.CodInsumoCompra)}")
                Next
                If objConfigGerais.GetColumn("Valor_cfg").ToString.ToUpper = "Sim".ToUpper Then
                    If mensagem.ToString.Equals(String.Empty) Then
                        resultadoExec.Sucesso = True
                        Return resultadoExec
                    End If
                    resultadoExec.AddMensagem("Os insumos listados devem ter o preço meta preenchido conforme parametrizado na configuração geral do sistema, pois eles pertencem a lista de controle físico/financeiro do orçamento e estão controlados financeiramente. Cadastre o preço meta para a empresa, obra e unidade no Cadastro de insumos gerais, aba Preço meta.")
                    resultadoExec.AddMensagem(mensagem.ToString)
                    Return resultadoExec
                Else
                    If Not mensagem.ToString.Equals(String.Empty) Then
                        resultadoExec.AddMensagem("Os insumos listados devem ter o preço informado, pois eles pertencem a lista de controle físico/financeiro do orçamento e estão controlados financeiramente.")
                        resultadoExec.AddMensagem(mensagem.ToString)
                        Return resultadoExec
                    End If
                End If
            End If
            resultadoExec.Sucesso = True
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recalculates consumption for the current lines and copies each line's justification onto the
    ''' first row with the same input code. Then it replaces listaConsumoInsumo with a copy of the
    ''' recalculated rows. When several lines share a code, they all write to the same first row, so
    ''' the last line's justification wins. For example, lines KG with A and UN with B leave B.
    ''' </summary>
    Public Sub ObterValoresCalculadosInsumos(empresa As Short, obra As String)
        Dim objControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim consumoInsumosControlado As New CalculoConsumoInsumo
        Try
            consumoInsumosControlado = objControleFisicoOrcamento.RecalcularConsumoPorListaInsumoCompra(empresa, obra, Me.listaInsumosCompra, True, True)
            For Each lstInsumo In listaInsumosCompra
                Dim listAtualJus As IEnumerable(Of ConsumoInsumoControlado)

                listAtualJus = consumoInsumosControlado.ListaConsumoInsumoCompra.Where(Function(list) list.CodInsumoIcf = lstInsumo.CodInsumoCompra)
                If listAtualJus.Count > 0 Then
                    listAtualJus(0).justificativaControleFisico = lstInsumo.justificativa
                End If
            Next
            ' Replacing the list discards any rows placed earlier, including those from
            ' AdicionarListaConsumoInsumo. AtualizarVinculoControleFisico persists only what is
            ' set here.
            Me.listaConsumoInsumo = consumoInsumosControlado.ListaConsumoInsumoCompra.ToList()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Recalculates consumption for the current lines and fills in each row's justification. It
    ''' derives the extrapolated amount in the purchase unit and, depending on the flags, zeroes
    ''' rows that should not count as extrapolated. Every unit-conversion failure is collected into
    ''' the recalculation result instead of stopping the loop. With no lines, no recalculation runs,
    ''' and ConsumosInsumosCompra of a new CalculoConsumoInsumo is returned.
    ''' </summary>
    Public Function getItensControleFisico(empresa As Short, obra As String, Optional calcularInsPedidoPrecoZeradoControleFinanc As Boolean = True, Optional calcularQtdeCompraNegativaOuZerada As Boolean = True) As ConsumoInsumoControlado()
        Dim objControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim consumoInsumosControlado As New CalculoConsumoInsumo
        Dim listaInsumoCompra As IEnumerable(Of ConsumoInsumoControlado)
        Dim qtdeSolicitadaSaldoIabc As Double
        Dim msgErroUnidades As String
        Dim idMsgErroUnidades As String
        Dim objGerConversaoUnid As New Comp.GerConversaoUnid
        Dim objGerInsumosGeral As New Comp.GerInsumosGeral
        Dim gerou As Boolean
        Dim valResult As Byte
        Try
            If Me._listaInsumosCompra.Count > 0 Then
                consumoInsumosControlado = objControleFisicoOrcamento.RecalcularConsumoPorListaInsumoCompra(empresa, obra, Me.listaInsumosCompra, True, True, valResult)
                idMsgErroUnidades = String.Empty
                gerou = True
                For Each list In listaInsumosCompra
                    ' listar os insumos que possuem associação com insumos de itens do orçamento do controle físico
                    'considerando o insumo do ABC.
                    listaInsumoCompra = consumoInsumosControlado.ListaConsumoInsumoCompra.Where(Function(lstJust) lstJust.CodInsumoIcf = list.CodInsumoCompra)
                    If listaInsumoCompra.Count > 0 Then
                        listaInsumoCompra(0).justificativaControleFisico = list.justificativa
                        msgErroUnidades = String.Empty
                        qtdeSolicitadaSaldoIabc = 0

                        'conversão de unidades-> se a conversão não for possível continuar convertendo os outros dados
                        If (listaInsumoCompra(0).QtdeExtrapoladoUnIabc <> 0) And (listaInsumoCompra(0).TipoControle = 0) Then
                            ' Only physical rows (TipoControle 0) with a nonzero extrapolation are
                            ' converted from the ABC unit to the line's purchase unit. The code
                            ' reads qtdeSolicitadaSaldoIabc after the call as the converted value.
                            ' Financial rows carry a money amount, so they take the ABC figure as
                            ' is.
                            gerou = objGerConversaoUnid.Converter(0,
                                                              Comp.MetodosGerais.Dec(listaInsumoCompra(0).QtdeExtrapoladoUnIabc),
                                                              qtdeSolicitadaSaldoIabc,
                                                              listaInsumoCompra(0).UnidadeInsIabc,
                                                              list.UnidadeInsCompra,
                                                              valResult,
                                                              True,
                                                              True,
                                                              msgErroUnidades,
                                                              list.CodInsumoCompra)
                            If gerou = False Then
                                ' When conversion fails, the unconverted ABC-unit figure is used.
                                ' For example, 5 stays 5 in the purchase column, and the error
                                ' text joins idMsgErroUnidades.
                                qtdeSolicitadaSaldoIabc = Comp.MetodosGerais.Dec(listaInsumoCompra(0).QtdeExtrapoladoUnIabc)
                                idMsgErroUnidades &= msgErroUnidades & vbCrLf
                            End If
                            listaInsumoCompra(0).QtdeExtrapoladoUnCompra = qtdeSolicitadaSaldoIabc
                        Else
                            listaInsumoCompra(0).QtdeExtrapoladoUnCompra = listaInsumoCompra(0).QtdeExtrapoladoUnIabc
                        End If

                        'método editado feito no evento click da grid em vb6 (Processos de pagamentos). Apenas zera as variáveis de Qtd
                        '   não retorna erro de digitação, caso extrapolar insumo for igual a zero, negativo ou se for um insumo com controle "financeiro"
                        '    e não foi informado um valor de compra.

                        If ((Not calcularInsPedidoPrecoZeradoControleFinanc) And (listaInsumoCompra(0).TipoControle = 1) And list.QtdeInsEmPedido = 0) _
             Or ((Not calcularQtdeCompraNegativaOuZerada) And (list.QtdeInsCompraRealizada <= 0)) Then

                            ' Reached when financial rows with a zero pending value are excluded
                            ' and this one qualifies, or when zero and negative purchases are
                            ' excluded and the realized quantity is at or below 0. For example,
                            ' with calcularQtdeCompraNegativaOuZerada off and a realized quantity
                            ' of -3, the row is no longer extrapolated.
                            listaInsumoCompra(0).QtdeExtrapoladoUnCompra = 0
                            listaInsumoCompra(0).PercConsumoIabc = 0
                            listaInsumoCompra(0).QtdeSaldoVinculoAbc = 0
                        End If
                    End If
                Next
                ' idMsgErroUnidades gathers the messages of every failed conversion, and they are
                ' added to the recalculation result.
                If idMsgErroUnidades <> String.Empty Then
                    ' The rows are still returned. Only the recalculation status is marked as
                    ' failed.
                    consumoInsumosControlado.ConsumoRecalculado.Sucesso = False
                    consumoInsumosControlado.ConsumoRecalculado.AddMensagem(idMsgErroUnidades)
                End If
            End If
            Return consumoInsumosControlado.ConsumosInsumosCompra
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recalculates through the given instance with default flags, not through Me. Then it takes
    ''' the first row whose code equals insumoCompra and returns how far its consumption exceeds 100
    ''' percent. For example, 112.5 returns 12.5. Rows at or below 100, and codes not found, return
    ''' 0.
    ''' </summary>
    Public Function ObterPercentualExtrapoladoPorInsumoCompra(empresa As Short, obra As String, insumoCompra As String, clsInsumoCompra As InsumoCompraControleFisico) As Double
        Dim objConsumoInsumoControlado() As ConsumoInsumoControlado
        Dim percentualExtrapolado As Double
        Try
            objConsumoInsumoControlado = clsInsumoCompra.getItensControleFisico(empresa, obra)
            If UBound(objConsumoInsumoControlado) > -1 Then
                For i = 0 To UBound(objConsumoInsumoControlado)
                    If objConsumoInsumoControlado(i).CodInsumoIcf = insumoCompra Then
                        If objConsumoInsumoControlado(i).PercConsumoIabc > 100 Then
                            percentualExtrapolado = objConsumoInsumoControlado(i).PercConsumoIabc - 100
                        End If
                        Return percentualExtrapolado
                    End If
                Next
            End If
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the first row with the matching code and multiplies its extrapolated ABC-unit quantity
    ''' by precoOrcado. For example, 4 times 12.5 returns 50. The ABC-unit figure is used, not the
    ''' converted QtdeExtrapoladoUnCompra. Zero, negative or absent rows return 0.
    ''' </summary>
    Public Function ObterValorExtrapoladoPorInsumoCompra(empresa As Short, obra As String, insumoCompra As String, clsInsumoCompra As InsumoCompraControleFisico, precoOrcado As Double) As Double
        Dim objConsumoInsumoControlado() As ConsumoInsumoControlado
        Dim valorExtrapolado As Double
        Try
            objConsumoInsumoControlado = clsInsumoCompra.getItensControleFisico(empresa, obra)
            If UBound(objConsumoInsumoControlado) > -1 Then
                For i = 0 To UBound(objConsumoInsumoControlado)
                    If objConsumoInsumoControlado(i).CodInsumoIcf = insumoCompra Then
                        If objConsumoInsumoControlado(i).QtdeExtrapoladoUnIabc > 0 Then
                            valorExtrapolado = objConsumoInsumoControlado(i).QtdeExtrapoladoUnIabc * precoOrcado
                            Return valorExtrapolado
                        Else
                            Return 0
                        End If
                    End If
                Next
            End If
            Return 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts from zeros and an empty justification, and returns those unless the first matching
    ''' row has a positive extrapolation. In that case, the percentage is the excess over 100.
    ''' </summary>
    Public Function ObterValoresInsumoPedidoExtrapolado(empresa As Short, obra As String, insumoCompra As String, clsInsumoCompra As InsumoCompraControleFisico, precoOrcado As Double) As ItensCot_tempInfo
        Dim objConsumoInsumoControlado() As ConsumoInsumoControlado
        Dim objItensCot_tempInfo As New ItensCot_tempInfo
        Try
            objConsumoInsumoControlado = clsInsumoCompra.getItensControleFisico(empresa, obra)
            objItensCot_tempInfo.PercExtrapolado_temp = 0
            objItensCot_tempInfo.ValorExtrapolado_temp = 0
            objItensCot_tempInfo.JustificativaExt_temp = ""
            If UBound(objConsumoInsumoControlado) > -1 Then
                For i = 0 To UBound(objConsumoInsumoControlado)
                    If objConsumoInsumoControlado(i).CodInsumoIcf = insumoCompra Then
                        If objConsumoInsumoControlado(i).QtdeExtrapoladoUnIabc > 0 Then
                            objItensCot_tempInfo.PercExtrapolado_temp = objConsumoInsumoControlado(i).PercConsumoIabc - 100
                            If objConsumoInsumoControlado(i).TipoControle = 1 Then
                                ' For financial rows the extrapolated figure is already a money
                                ' amount, so it is taken as is. Physical rows multiply the
                                ' quantity by the budgeted price, for example 3 times 20 gives 60.
                                objItensCot_tempInfo.ValorExtrapolado_temp = Comp.MetodosGerais.Dbl(objConsumoInsumoControlado(i).QtdeExtrapoladoUnIabc)
                            Else
                                objItensCot_tempInfo.ValorExtrapolado_temp = Comp.MetodosGerais.Dbl(objConsumoInsumoControlado(i).QtdeExtrapoladoUnIabc * precoOrcado)
                            End If

                            If Not String.IsNullOrEmpty(objConsumoInsumoControlado(i).justificativaControleFisico) Then
                                ' Justifications can be stored as text|number, as built in
                                ' ObterDadosItemConFisicoProcIntegrar. Only the part before the
                                ' first | is returned.
                                objItensCot_tempInfo.JustificativaExt_temp = Split(objConsumoInsumoControlado(i).justificativaControleFisico, "|")(0)
                            End If
                        End If
                        Return objItensCot_tempInfo
                    End If
                Next
            End If
            Return objItensCot_tempInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes every consumption row with a NumIcf to the database, so ObterValoresCalculadosInsumos
    ''' must run first. Each control item gets the pending, realized and contract totals plus
    ''' TipoControle. Its ABC link is set only when the item has none yet. A linked ABC item also
    ''' gets its vinculated quantity. Failed saves are collected, and the loop goes on with the next
    ''' row.
    ''' </summary>
    Public Function AtualizarVinculoControleFisico(usuario As String) As Comp.ResultadoExecucao
        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim objItensControleFisicoOrcamento As ItensControleFisicoOrcamentoInfo
        Dim objItensCurvaABC As ItensCurvaABCInfo
        Dim objControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim objGerCurvaABC As New GerCurvaABC
        Dim objGerAprovacao As New Comp.GerAprovacao
        Dim numJustif As Integer
        Dim strJustificativa As String
        Dim resultadoItem As Comp.ResultadoExecucao


        Try
            strJustificativa = ""
            ' Atualizar no BD
            resultadoExec.Sucesso = True
            For Each itemVinc As ConsumoInsumoControlado In listaConsumoInsumo.Where(Function(insumo) insumo.NumIcf <> 0).ToList
                objItensControleFisicoOrcamento = objControleFisicoOrcamento.consultarItensControleFisicoPorChave(itemVinc.NumIcf).GetInfoData
                If itemVinc.NumIabc > 0 And objItensControleFisicoOrcamento.IsColumnNull(objItensControleFisicoOrcamento.ColumnNames.NumIabc_icfo) Then
                    objItensControleFisicoOrcamento.NumIabc_icfo = itemVinc.NumIabc
                    objItensControleFisicoOrcamento.QuemAlterou_icfo = usuario
                    ' Now.Date drops the time, so only the day of the linking is stored.
                    objItensControleFisicoOrcamento.DataAlteracaoVinculo_icfo = Now.Date
                    objItensControleFisicoOrcamento.TipoControle_icfo = itemVinc.TipoControle
                End If

                objItensControleFisicoOrcamento.QuantidadeEmPedido_icfo = itemVinc.QtdeTotInsEmPedidoIcf
                objItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo = itemVinc.QtdeTotInsCompraRealizadaIcf
                objItensControleFisicoOrcamento.QuantidadeEmContrato_icfo = itemVinc.QtdeTotInsEmContratoIcf
                objItensControleFisicoOrcamento.TipoControle_icfo = CByte(itemVinc.TipoControle)

                ' Visual Basic compares strings with Nothing as "", so rows with an empty or
                ' Nothing justification skip this block.
                If itemVinc.justificativaControleFisico <> Nothing Then
                    ' A new approval justification is inserted only when the text differs from the
                    ' previous row's text. numJustif lives across iterations. For example, rows
                    ' with texts x, x and y insert twice, and the second row reuses the first
                    ' number. The same text that reappears after another text is inserted again.
                    If Not itemVinc.justificativaControleFisico = strJustificativa Then
                        numJustif = objGerAprovacao.InserirJustificativaAprovacao(itemVinc.justificativaControleFisico, 7, usuario)
                    End If
                    strJustificativa = itemVinc.justificativaControleFisico
                    ' If an insertion returns 0, the item keeps its current NumJusPadrao_icfo.
                    If numJustif > 0 Then
                        objItensControleFisicoOrcamento.NumJusPadrao_icfo = numJustif
                    End If
                End If

                ' Each save is checked, and any failure is kept in the value returned after the
                ' loop.
                resultadoItem = objControleFisicoOrcamento.alterarItemControelFisico(objItensControleFisicoOrcamento)
                If Not resultadoItem.Sucesso Then
                    resultadoExec.Sucesso = False
                    resultadoExec.AddMensagem(resultadoItem.Mensagem)
                End If

                ' Each linked ABC item is loaded and saved separately from the control item, so
                ' one of the two saves can fail while the other succeeds.
                If itemVinc.NumIabc > 0 Then
                    objItensCurvaABC = objGerCurvaABC.ConsultarItensCurvaAbcPorChave(itemVinc.NumIabc).GetInfoData
                    objItensCurvaABC.QuantidadeVinculada_iabc = itemVinc.QtdeVinculadaIabc
                    resultadoItem = objGerCurvaABC.AlterarItensCurvaAbc(objItensCurvaABC)
                    If Not resultadoItem.Sucesso Then
                        resultadoExec.Sucesso = False
                        resultadoExec.AddMensagem(resultadoItem.Mensagem)
                    End If
                End If
            Next
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds purchase lines from the items of one order and saves the recalculated consumption
    ''' through a fresh instance, so Me's lists stay untouched. A direct order (Tipo_ped 1) in a
    ''' budget that does not consume the direct-billing balance returns success with no change. The
    ''' result of AtualizarVinculoControleFisico is not inspected, so this method reports success
    ''' whenever no exception occurs.
    ''' </summary>
    Public Function AtualizarQtdeContFisicoItensPedido(codEmpresa As Integer, codObra As String, numPed As Integer, usuario As String, Optional subtrairQtdePedDaQtdeComp As Boolean = False) As Comp.ResultadoExecucao
        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim objGerenciaIten As New Comp.GerItensPedidos
        Dim listProdInsumo As ItensCot_temp
        Dim objItensControleFisicoOrcamento As ItensControleFisicoOrcamento
        Dim objGerControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim objInsumoControleComp As New InsumoCompraControleFisico
        Dim qtdeEmPedido As Double = 0
        Dim objPedidosInfo As New Pedidos
        Dim objObsOrcamentoInfo As New ObraOrcamento

        Try
            listProdInsumo = objGerenciaIten.ConsultarTodosItensDePedidoPorPedido(codEmpresa, codObra, numPed)
            objPedidosInfo.LoadByPrimaryKey(numPed, codEmpresa, codObra)

            'Se for pedido do tipo direto, verificar possui o param no orçamento
            If objPedidosInfo.Tipo_ped = 1 Then

                objObsOrcamentoInfo.LoadByPrimaryKey(codEmpresa, codObra)
                ' When the budget row is missing, the order is processed like any other.
                If objObsOrcamentoInfo.RowCount > 0 AndAlso
                    Not objObsOrcamentoInfo.ConsumirSaldoListaFatDireto_obrOrc Then

                    resultadoExec.Sucesso = True
                    Return resultadoExec
                End If
            End If

            Do While Not listProdInsumo.DefaultView.EOF
                ' Deleted order items are skipped, as are items with no control link.
                If listProdInsumo.Excluido_temp = False Then
                    objItensControleFisicoOrcamento = objGerControleFisicoOrcamento.obterItensControleFisicoVinculoCurvaAbcPedidos(listProdInsumo.Empresa_temp, listProdInsumo.Obra_temp, "'" & Replace(listProdInsumo.Insumo_temp, "'", "''") & "'", False)
                    If objItensControleFisicoOrcamento.RowCount > 0 Then
                        If objItensControleFisicoOrcamento.TipoControle_icfo = 1 Then '1 - Financeiro

                            ' Financial control counts money, so quantity times budget price is
                            ' used. For example, 10 times 3.5 gives 35. Physical control counts
                            ' the quantity alone.
                            qtdeEmPedido = listProdInsumo.QtdeCot_temp * listProdInsumo.PrecoOrc_temp
                        Else
                            qtdeEmPedido = listProdInsumo.QtdeCot_temp
                        End If
                        ' The realized quantity is the negative pending value when
                        ' subtrairQtdePedDaQtdeComp is set, and 0 otherwise. A database-null
                        ' NumIabc_icfo becomes "" after & "", which then maps to 0. Contract
                        ' quantity and justification are passed empty.
                        objInsumoControleComp.adicionarListaInsumos(listProdInsumo.Insumo_temp, listProdInsumo.Unid_temp, objItensControleFisicoOrcamento.DefaultView.Fields("CodigoInsumo_iabc").Value & "",
                                                            qtdeEmPedido, CDbl(IIf(subtrairQtdePedDaQtdeComp, qtdeEmPedido * -1, 0)), CInt(IIf(objItensControleFisicoOrcamento.DefaultView.Fields("NumIabc_icfo").Value & "" = "", "0", objItensControleFisicoOrcamento.DefaultView.Fields("NumIabc_icfo").Value)), "",
                                                            listProdInsumo.Empresa_temp, listProdInsumo.Obra_temp, 0, objItensControleFisicoOrcamento.TipoControle_icfo)
                    End If
                End If
                listProdInsumo.DefaultView.MoveNext()
            Loop
            If objInsumoControleComp.CountListaInsumos > 0 Then
                objInsumoControleComp.ObterValoresCalculadosInsumos(codEmpresa, codObra)
                objInsumoControleComp.AtualizarVinculoControleFisico(usuario)
            End If
            resultadoExec.Sucesso = True
            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds purchase lines from the items of one payment process and saves the recalculated
    ''' consumption through a fresh instance. It stops with success when the work has no budget
    ''' under physical control, or when the document-type and origin checks below exclude the
    ''' process. Each line's realized quantity is the item amount, made negative when
    ''' subtrairQtdeItemProc is set.
    ''' </summary>
    Public Function AtualizarQtdeContFisicoItensProcesso(codEmpresa As Integer, codObra As String, processo As Integer,
                                                         usuario As String, subtrairQtdeItemProc As Boolean) As Comp.ResultadoExecucao
        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim objItensProc As New Itens_Proc
        Dim objItensControleFisicoOrc As New ItensControleFisicoOrcamento
        Dim objGerProcessoPagtos As New Comp.GerProcessoPagamento
        Dim objGerControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim objInsumoControleComp As New InsumoCompraControleFisico
        Dim objOrcamentoInfo As New OrcamentoInfo
        Dim objGerOrcamento As New GerOrcamento
        Dim objDadosProcInfo As New Dados_Proc
        Dim objContasPagasInfo As New ContasPagas
        Dim qtdeEmPedido As Double = 0

        Try

            resultadoExec.Sucesso = True

            objOrcamentoInfo = objGerOrcamento.ConsultarOrcamentoComControleFisicoPorObra(codEmpresa, codObra)

            If objOrcamentoInfo Is Nothing Then
                Return resultadoExec
            End If

            'Verificar se a quantidade tem que ser atualizada no vínculo
            objDadosProcInfo = objGerProcessoPagtos.ConsultarDadosProcPorChave(codEmpresa, codObra, processo)
            'Se existir o processo, não atualizar, caso o tipo de origem não for um parcelamento ou uma med de serviço
            If objDadosProcInfo.RowCount > 0 Then
                ' Both quotes around the type make the Contains test match whole tokens only. For
                ' example, type 1 becomes '1', which is absent even though 14 contains a 1. An
                ' existing process is updated only when it is one of the listed types or has a
                ' measurement or contract.
                If Not ("'14', '17', '21','5'".Contains("'" & objDadosProcInfo.TipoDoc_Proc & "'") Or objDadosProcInfo.CodMed_Proc > 0 Or objDadosProcInfo.Contrato_Proc > 0) Then
                    Return resultadoExec
                End If
            Else
                'Se o pagto já foi pago, verificar se ele foi parcelamento ou med de serviço para não atualizar
                objContasPagasInfo = objGerProcessoPagtos.ConsultarContasPagas(codEmpresa, codObra, processo, Comp.GerProcessoPagamento.StatusContasPagas.Tipo_geral_original, 0)
                ' The paid-process branch is the reverse: a listed type, measurement or contract
                ' stops the update here.
                If objContasPagasInfo.RowCount > 0 AndAlso ("'14', '17', '21', '5'".Contains("'" & objContasPagasInfo.TipoProc_Pag & "'") Or objContasPagasInfo.CodMed_Pag > 0 Or objContasPagasInfo.Contrato_Pag > 0) Then
                    Return resultadoExec
                End If
            End If

            objItensProc = objGerProcessoPagtos.ConsultarItensProc(codEmpresa, codObra, processo)
            Do While Not objItensProc.DefaultView.EOF
                objItensControleFisicoOrc = objGerControleFisicoOrcamento.obterItensControleFisicoVinculoCurvaAbcPedidos(codEmpresa, codObra, "'" & Replace(objItensProc.CodInsProc_Item, "'", "''") & "'", False)
                If objItensControleFisicoOrc.RowCount > 0 Then

                    If objItensControleFisicoOrc.TipoControle_icfo = 1 Then ' 1 - Financeiro
                        ' Financial items count quantity times unit value, for example 4 times 2.5
                        ' gives 10, while physical items count the quantity.
                        qtdeEmPedido = objItensProc.QtdeProc_Item * objItensProc.ValUnitProc_Item
                    Else
                        qtdeEmPedido = objItensProc.QtdeProc_Item
                    End If
                    ' The pending value is 0 here. Only the realized quantity carries the process
                    ' amount, made negative when subtrairQtdeItemProc is set.
                    objInsumoControleComp.adicionarListaInsumos(objItensProc.CodInsProc_Item, objItensProc.UnidProc_Item, objItensControleFisicoOrc.DefaultView.Fields("CodigoInsumo_iabc").Value & "",
                                                         0, qtdeEmPedido * If(subtrairQtdeItemProc, -1, 1),
                                                         CInt(If(objItensControleFisicoOrc.DefaultView.Fields("NumIabc_icfo").Value & "" = "", "0", objItensControleFisicoOrc.DefaultView.Fields("NumIabc_icfo").Value)), "",
                                                         codEmpresa, codObra, 0, objItensControleFisicoOrc.TipoControle_icfo)
                End If
                objItensProc.DefaultView.MoveNext()
            Loop
            If objInsumoControleComp.CountListaInsumos > 0 Then
                objInsumoControleComp.ObterValoresCalculadosInsumos(codEmpresa, codObra)
                objInsumoControleComp.AtualizarVinculoControleFisico(usuario)
            End If

            resultadoExec.Sucesso = True
            Return resultadoExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prepares one process item for integration through a temporary instance. It checks the item's
    ''' ABC link and consumption, adds an automatic justification when the item extrapolates, and
    ''' merges the temporary lists into Me. An input with no control link returns success and
    ''' changes nothing. When reduzirValorEmPedido is set, the link and extrapolation checks are
    ''' bypassed.
    ''' </summary>
    Public Function ObterDadosItemConFisicoProcIntegrar(empresa As Integer, obra As String, insumo As String, unidade As String _
                                                   , qtdeSolItem As Double, precoSolItem As Double, Optional reduzirValorEmPedido As Boolean = False) As Comp.ResultadoExecucao
        Dim resultadoExec As New Comp.ResultadoExecucao
        Dim objItensControleFisicoOrc As New ItensControleFisicoOrcamento
        Dim objGerControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim objInsumoControleComp As New InsumoCompraControleFisico
        Dim arrConsumoInsumoControlado() As ConsumoInsumoControlado
        Dim codInsumoCurvaAbc As String
        Dim empControleFisico As Byte
        Dim objGerPedidos As New Comp.GerPedidos
        Dim objJustificativasPadrao As JustificativasPadrao
        Dim valorTotal As Double = 0

        Try
            resultadoExec.Sucesso = True
            objItensControleFisicoOrc = objGerControleFisicoOrcamento.obterItensControleFisicoVinculoCurvaAbcPedidos(empresa, obra, "'" & Replace(insumo, "'", "''") & "'", False)
            If objItensControleFisicoOrc.RowCount > 0 Then
                If objItensControleFisicoOrc.TipoControle_icfo = 1 Then '1 - Financeiro
                    ' Format rounds to six decimals and inserts group separators, and
                    ' Decimal.Parse reads the text back with the current culture. For example, 2.5
                    ' times 3.333333333 = 8.3333333325 becomes 8.333333.
                    valorTotal = CDbl(Decimal.Parse(Format(qtdeSolItem * precoSolItem, "###,###,###,###,##0.000000")))
                Else
                    valorTotal = CDbl(Decimal.Parse(Format(qtdeSolItem, "###,###,###,###,##0.000000")))
                End If

                ' The item's amount goes to the realized quantity. The pending value gets the same
                ' amount negated only when reduzirValorEmPedido is set. The input code is trimmed
                ' before use.
                objInsumoControleComp.adicionarListaInsumos(Trim(insumo), unidade, objItensControleFisicoOrc.DefaultView.Fields("CodigoInsumo_iabc").Value & "",
                                                            If(reduzirValorEmPedido, valorTotal * (-1), 0), valorTotal,
                                                            CInt(If(objItensControleFisicoOrc.DefaultView.Fields("NumIabc_icfo").Value & "" = "", "0", objItensControleFisicoOrc.DefaultView.Fields("NumIabc_icfo").Value)), "",
                                                            empresa, obra, 0, objItensControleFisicoOrc.TipoControle_icfo)
                ' The returned result is not used here. The checks below rely on
                ' getItensControleFisico.
                objInsumoControleComp.VerificarInsumosControleFisico(empresa, obra, True, True, True, False)
                arrConsumoInsumoControlado = objInsumoControleComp.getItensControleFisico(empresa, obra)
                If UBound(arrConsumoInsumoControlado) > -1 Then
                    ' The temporary instance holds a single line, so only the first returned row
                    ' is examined.
                    empControleFisico = 0
                    If If(arrConsumoInsumoControlado(empControleFisico).CodInsumoIabc, "") = "" And Not reduzirValorEmPedido Then
                        resultadoExec.Mensagem = "O insumo [" & insumo & "] possui controle físico/financeiro e está sem vínculo com a curva ABC para o orçamento da empresa [" & empresa & "] e obra [" & obra & "]."
                        resultadoExec.Sucesso = False
                        Return resultadoExec
                    End If
                    codInsumoCurvaAbc = ""
                    ' codInsumoCurvaAbc is reused here to hold the justification text, formed as a
                    ' fixed sentence, then |, then the standard justification number. Without an
                    ' active standard justification of that type, the integration fails.
                    If arrConsumoInsumoControlado(empControleFisico).PercConsumoIabc > 100 And Not reduzirValorEmPedido Then
                        objJustificativasPadrao = objGerPedidos.BuscarJustificativaPadraoAtivaPorTipo(3)
                        If objJustificativasPadrao.RowCount > 0 Then
                            codInsumoCurvaAbc = "Justificativa automática gerada pela integração de processo de pagamento.|" & objJustificativasPadrao.Num_jp
                        Else
                            resultadoExec.Mensagem = "A quantidade ou valor [" & valorTotal & "] do insumo [" & insumo & "] extrapolou em relação a curva ABC " &
                         "do orçamento. A empresa [" & empresa & "] não possui tipo de justificativa [3 - Aprovação de controle físico/financeiro] cadastrada " &
                         "para que seja gravado automaticamente a justifica de compra de insumos com quantidade ou valor extrapolado."
                            resultadoExec.Sucesso = False
                            Return resultadoExec
                        End If
                    End If
                    If codInsumoCurvaAbc <> "" Then
                        ' The justification goes to the last line of the temporary list, which is
                        ' the one added above.
                        objInsumoControleComp.listaInsumosCompra(objInsumoControleComp.listaInsumosCompra.Count - 1).justificativa = codInsumoCurvaAbc
                    End If
                    objInsumoControleComp.ObterValoresCalculadosInsumos(empresa, obra)
                    ' Appends rather than replaces, so repeated calls accumulate lines and rows in
                    ' Me.
                    Me.CopiarlistaInsumosAtualizados(objInsumoControleComp)
                End If
            End If
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks only financial lines. The origin picks the field that must be nonzero: 1 checks the
    ''' pending value, 2 the realized quantity and 3 the contract quantity. Any other origin never
    ''' fails. One sentence is added per offending line, and the result fails when at least one was
    ''' found.
    ''' </summary>
    Public Function ValidarInsumosFinanceirosSemValor(ByVal origemValidarFinanc As Byte) As Comp.ResultadoExecucao
        Try
            Dim resultadoExec As New Comp.ResultadoExecucao
            Dim mensagem As String = ""
            Dim mensagemAux As String = ""
            resultadoExec.Sucesso = True
            For Each insumoComp As InsumoCompra In Me.listaInsumosCompra
                If insumoComp.TipoControle = 1 Then
                    mensagem = insumoComp.CodInsumoCompra & ", tem controle financeiro, e não possui valor informado." & vbCrLf
                    If origemValidarFinanc = 1 AndAlso insumoComp.QtdeInsEmPedido = 0 Then
                        mensagemAux = mensagemAux & "O insumo " & mensagem
                    End If
                    If origemValidarFinanc = 2 AndAlso insumoComp.QtdeInsCompraRealizada = 0 Then
                        mensagemAux = mensagemAux & "O insumo " & mensagem
                    End If
                    If origemValidarFinanc = 3 AndAlso insumoComp.QtdeInsEmContrato = 0 Then
                        mensagemAux = mensagemAux & "O insumo " & mensagem
                    End If
                End If
            Next
            If Not String.IsNullOrEmpty(mensagemAux) Then
                resultadoExec.Sucesso = False
                resultadoExec.AddMensagem(mensagemAux)
            End If
            Return resultadoExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the lines with budget inputs whose planned total falls below their ABC value. With
    ''' incluirInsumosJaEstavamNegativos set, inputs with a negative saldo are added as well. The
    ''' pending value is the shortfall. For example, a total of 80 against 100 gives -20, stored as
    ''' 20. An input with a total of 120 but a negative saldo is stored as -20.
    ''' </summary>
    Public Sub AdicionarInsumosOrcamentoValidarExtrapolamento(ByVal empresa As Short, obra As String, ByVal orcamento As Integer, incluirInsumosJaEstavamNegativos As Boolean)
        Dim objGerControleFisicoOrcamento As New GerControleFisicoOrcamento
        Dim objItensControleFisicoOrcamento As ItensControleFisicoOrcamento
        Dim objGerOrcamento As New GerOrcamento
        Dim objInsumoOrca As New InsumoOrca
        Dim diferenca As Double
        Dim inserir As Boolean

        Try
            limparListaInsumosCompra()
            objItensControleFisicoOrcamento = objGerControleFisicoOrcamento.ConsultarItensControleFisicoDetalhePorEmpresaObra(empresa, obra, orcamento)
            ' With no control items, the method exits after clearing, leaving an empty list.
            If objItensControleFisicoOrcamento.RowCount = 0 Then Exit Sub
            objInsumoOrca.LoadFromSqlRepository(objGerOrcamento.ConsultarInsumosPorItensOrcamento(empresa, obra, orcamento, True, True))
            Do While Not objInsumoOrca.DefaultView.EOF
                'Se o tipo não é é controle físico não valida o extrapolamento
                objItensControleFisicoOrcamento.DefaultView.Filter = $"CodigoInsumo_iabc = '{objInsumoOrca.GetColumn("Ins_cio")}'"
                If objItensControleFisicoOrcamento.DefaultView.RecordCount > 0 Then
                    diferenca = Comp.MetodosGerais.Dbl(objInsumoOrca.GetColumn("totalInsumo")) - Comp.MetodosGerais.Dbl(objItensControleFisicoOrcamento.GetColumn("QuantValor_iabc"))
                    inserir = (diferenca < 0) OrElse
                        (incluirInsumosJaEstavamNegativos AndAlso Comp.MetodosGerais.Dbl(objItensControleFisicoOrcamento.GetColumn("saldo")) < 0)
                    If inserir Then
                        diferenca *= (-1)
                        ' The type is forced to 0 when the item has no ABC link. codJustificativa
                        ' and origemChamada are passed as 0.
                        Call adicionarListaInsumos(objItensControleFisicoOrcamento.GetColumn("CodIns_icfo"),
                            objItensControleFisicoOrcamento.GetColumn("Unid_ins"), objItensControleFisicoOrcamento.GetColumn("CodigoInsumo_iabc"),
                            diferenca, 0, IIf(objItensControleFisicoOrcamento.DefaultView.Fields("NumIabc_icfo").Value & "" = "",
                                              "0", objItensControleFisicoOrcamento.DefaultView.Fields("NumIabc_icfo").Value), "", empresa, obra,
                            0, IIf(objItensControleFisicoOrcamento.DefaultView.Fields("NumIabc_icfo").Value & "" = "", 0,
                                              objItensControleFisicoOrcamento.DefaultView.Fields("TipoControle_icfo").Value), 0, 0)
                    End If
                End If
                objInsumoOrca.DefaultView.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the budget, including inputs already negative, and runs the check in
    ''' NumIcf|saldo mode. It then turns the failing rows into a text table with list input, budget
    ''' input and balance. An empty list or a passing check returns at once.
    ''' </summary>
    Public Function VerificaInsumosExtrapolados(ByVal empresa As Short, ByVal obra As String, ByVal orcamento As Integer) As Comp.ResultadoExecucao
        Dim resulExec As New Comp.ResultadoExecucao
        Dim objSqlClientEntity As New DAL.SqlClientEntity
        Dim rs As UAUADODB.Recordset
        Dim dictItens As New Dictionary(Of String, String)
        Dim tamanho As Integer = 0
        Try
            resulExec.Sucesso = True

            Call AdicionarInsumosOrcamentoValidarExtrapolamento(empresa, obra, orcamento, True) 'true para perguntar os insumos que já estavam extrapolados

            If Me.CountListaInsumos = 0 Then Return resulExec

            resulExec = VerificarInsumosControleFisico(empresa, obra, True, True, True, True)

            If resulExec.Sucesso Then Return resulExec

            ' Each message line must be NumIcf|saldo. ToDictionary needs every line to contain |
            ' and each NumIcf to appear once.
            Dim mensagens = resulExec.Mensagem.Split({Environment.NewLine}, StringSplitOptions.None)
            dictItens = (From s In mensagens
                         Select arr = s.Split("|"c)).ToDictionary(Function(arr) arr(0), Function(arr) arr(1))
            resulExec.LimparMensagem()
            ' Both descriptions are cut to 50 characters, and ... is added only when the full text
            ' is longer.
            rs = objSqlClientEntity.LoadSqlRecordset(
                $"SELECT SUBSTRING(i.CodIns_icfo + ' - ' + INS1.Descr_ins, 1, 50) + CASE WHEN LEN(i.CodIns_icfo + ' - ' + INS1.Descr_ins) >50 THEN '...' ELSE '' END Descr_ins,
                                              SUBSTRING(abc.CodigoInsumo_iabc + ' - ' + INS2.Descr_ins, 1, 50) + CASE WHEN LEN(abc.CodigoInsumo_iabc + ' - ' + INS2.Descr_ins) >50 THEN '...' ELSE '' END Descr_ins2,
                                              i.Num_icfo
                                       FROM ItensControleFisicoOrcamento i
                                       INNER JOIN ItensCurvaABC abc ON abc.Num_iabc = i.NumIabc_icfo
                                       INNER JOIN CurvaABC c ON c.Num_abc = abc.NumAbc_iabc
                                       LEFT JOIN InsumosGeral ins1 ON ins1.Cod_ins = i.CodIns_icfo
                                       LEFT JOIN InsumosGeral ins2 ON ins2.Cod_ins = abc.CodigoInsumo_iabc
                                       WHERE i.Num_icfo IN ({String.Join(",", dictItens.Keys)})")
            Dim lenDescrIns = 55
            tamanho += lenDescrIns
            ' With tamanho at 55, cs becomes {0,-55} {1,-55}. The interpolated tail {{2,{10}}}
            ' yields {2,10}, which right-aligns the balance in 10 characters.
            Dim cs = "{0,-" & tamanho & "} " & "{1,-" & tamanho & "} "
            resulExec.AddMensagem(String.Format(cs & $"{{2,{10}}}", "Insumo da Lista", "Insumo do Orçamento", "Saldo"))
            For Each item In dictItens
                ' The filter narrows the recordset to this control item, and the descriptions are
                ' read from its current row.
                rs.Filter = $"Num_icfo = {item.Key}"

                resulExec.AddMensagem(String.Format(cs & "{2,10}",
                String.Format("{0}", rs.Fields("Descr_ins").Value),
                String.Format("{0}", rs.Fields("Descr_ins2").Value),
                Format(Comp.MetodosGerais.Dbl(item.Value), "###,###,###,###,##0.00")))
            Next
            Return resulExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the Num_icfo of a control item linked to the given ABC item, or 0 when none is
    ''' linked. The numeric argument is placed into the SQL text directly.
    ''' </summary>
    Public Function RetornarNumIcfoPeloNumIabc(ByVal numIabc As Integer) As Integer
        Dim objItensControleFisicoOrcamento As New ItensControleFisicoOrcamento

        Try
            objItensControleFisicoOrcamento.LoadFromSqlRepository(String.Format("SELECT icf.*
                                          FROM ItensControleFisicoOrcamento icf
                                          INNER JOIN ItensCurvaABC ON ItensCurvaABC.Num_iabc = icf.NumIabc_icfo
                                          WHERE ItensCurvaABC.Num_iabc = {0}", numIabc))
            If objItensControleFisicoOrcamento.RowCount = 0 Then Return 0
            Return objItensControleFisicoOrcamento.Num_icfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends one history row of an extrapolation justification with its quantities, saldo,
    ''' percentage, type and origin. Nothing is written when numIcfo is 0.
    ''' </summary>
    Public Sub GravarHistJustExtrapolamentoLFF(numIcfo As Integer, numJusAp As Integer, qtdeValorOrcado As Double,
                                               qtdeValorVinculado As Double, qtdeValorExtrapolado As Double,
                                               saldo As Double, porcConsumida As Double,
                                               tipoControle As Byte, origem As Byte)
        Dim objHistJustExtrapolamentoLFF As New HistJustExtrapolamentoLFF
        Try
            If numIcfo = 0 Then Exit Sub
            objHistJustExtrapolamentoLFF.AddNew(New HistJustExtrapolamentoLFFInfo With {
                .NumIcfo_histEx = numIcfo,
                .NumJusAp_histEx = numJusAp,
                .QtdeValorOrcado_histEx = qtdeValorOrcado,
                .QtdeValorVinculado_histEx = qtdeValorVinculado,
                .QtdeValorExtrapolado_histEx = qtdeValorExtrapolado,
                .Saldo_histEx = saldo,
                .PorcConsumida_histEx = porcConsumida,
                .TipoControle_histEx = tipoControle,
                .Origem_histEx = origem})
            objHistJustExtrapolamentoLFF.Save(False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns up to 20 justification history rows for one budget, input and unit, newest first.
    ''' The text arguments have their quotes doubled, and the numeric ones are placed in the SQL
    ''' text as they are.
    ''' </summary>
    Public Function RetornarDetalhesJustExtrapolamento(empresa As Short, obra As String, orcamento As Integer, insumo As String,
                                                       unidade As String) As UAUADODB.Recordset
        Dim objSqlClientEntity As New DAL.SqlClientEntity
        Try
            Return objSqlClientEntity.LoadSqlRecordset(String.Format("SELECT TOP 20 HistJustExtrapolamentoLFF.*, JustificativaAprovacao.Justificativa_JusAP, JustificativaAprovacao.DataCad_JustAp, JustificativaAprovacao.UsuarioCad_JusAp
                                       FROM HistJustExtrapolamentoLFF
                                       INNER JOIN JustificativaAprovacao ON Num_JusAp = NumJusAp_histEx
                                       INNER JOIN ItensControleFisicoOrcamento icfo ON icfo.Num_icfo = NumIcfo_histEx
                                       INNER JOIN ItensCurvaABC iabc ON iabc.Num_iabc = icfo.NumIabc_icfo
                                       INNER JOIN CurvaABC abc ON abc.Num_abc = iabc.NumAbc_iabc
                                       WHERE abc.EmpresaOrc_abc = {0}
                                         AND abc.ObraOrc_abc = '{1}'
                                         AND abc.CodOrc_abc = {2}
                                         AND iabc.CodigoInsumo_iabc = '{3}'
                                         AND iabc.CodUn_iabc = '{4}'
                                       ORDER BY DataCad_JustAp DESC", empresa, Replace(obra, "'", "''"), orcamento, Replace(insumo, "'", "''"), Replace(unidade, "'", "''")))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a correlated scalar subquery, in parentheses, that yields the latest justification
    ''' text or NULL when none exists. It must be embedded in an outer query that provides the
    ''' columns Empresa_cio, Obra_cio, NumOrca_cio, ins_cio and CodUnidade.
    ''' </summary>
    Public Function MontarSQLJustExtrapolamento() As String
        Try
            Return $"( SELECT top 1 JustificativaAprovacao.Justificativa_JusAP
                  FROM HistJustExtrapolamentoLFF
                  INNER JOIN JustificativaAprovacao ON Num_JusAp = NumJusAp_histEx
                  INNER JOIN ItensControleFisicoOrcamento icfo ON icfo.Num_icfo = NumIcfo_histEx
                  INNER JOIN ItensCurvaABC iabc ON iabc.Num_iabc = icfo.NumIabc_icfo
                  INNER JOIN CurvaABC abc ON abc.Num_abc = iabc.NumAbc_iabc
                  WHERE abc.EmpresaOrc_abc = Empresa_cio
                      AND abc.ObraOrc_abc = Obra_cio
                      AND abc.CodOrc_abc = NumOrca_cio
                      AND iabc.CodigoInsumo_iabc = ins_cio
                      AND iabc.CodUn_iabc = CodUnidade
	                  ORDER BY DataCad_JustAp DESC )"
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
