' Tracks the pieces of one commission calculation: generated installments, template installments,
' commission types, unit prices and per-item percentages. From these it decides whether a
' commission must be deducted. Most decisions start from RetornaTipoParelas, which queries the
' installment types that a commission's calculation form says to disregard, and then compares
' those types with the generated installments held by the base class. Templates must be added
' through AdicionaParcelaModelo before AdicionaParcelaGerada is called if they are to override the
' value type passed in. Unit prices from AdicionaUnidade feed PercentualUtilizadoNoItem, which
' shrinks each unit's value by its share of the disregarded installments.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class CalculoDeducaoComissaoDetalhado
    Inherits CalculoDeducaoComissao
    ''' <summary>
    ''' Commission types added by AdicionaTipoComissiao. A 0 in this list is what
    ''' SeExisteComissaoDireta reports, and it changes how both SeDeduzir methods decide.
    ''' </summary>
    Private _TipoDeComissoes As List(Of Byte) = New List(Of Byte)
    ''' <summary>
    ''' Maps a unit code to its price. The sum of all values is the proposal total used as the
    ''' denominator in PercentualUtilizadoNoItem.
    ''' </summary>
    Private _UnidadesdaProposta As New Dictionary(Of Integer, Double)
    ''' <summary>
    ''' Template installments. AdicionaParcelaGerada copies TipoValor from the first template with
    ''' the same type and group.
    ''' </summary>
    Private _ParcelaGrupoModelo As New List(Of ParcelaGeradasDTO)
    Private _ParcelasHierarquia As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Per-index percentage and deducted value. An entry created by one setter leaves the other
    ''' member at the item's default.
    ''' </summary>
    Private _PercentualComissao As New Dictionary(Of Integer, InfoComissaoItem)
    Private _PercentualInicialComissao As New Dictionary(Of Integer, InfoComissaoItem)
    Private _PercentualComissaoDesconto As New Dictionary(Of Integer, Double)

    Public Overloads Function RetornaValorComissaoDeduzido(ByVal numComissao As Integer, ByVal porcentagem As Double, ByVal valorItem As Double, ByVal valorTotalProduto As Double) As Double
        ' Passes 0.0 as the fifth argument to the five-parameter overload.
        Return RetornaValorComissaoDeduzido(numComissao, porcentagem, valorItem, valorTotalProduto, 0.0)
    End Function

    Public Overloads Sub RemoverTodasParcelas()
        MyBase.RemoverTodasParcelas()
    End Sub

    Public Overloads Sub removeParcela(ByVal GrupoParcela As Integer, ByVal TipoParcela As String)
        ' Find returns only the first match, so one installment is removed per call even if
        ' several share the group and type. Nothing happens when none match.
        Dim index As Object = _ParcelasGeradas.Find(Function(i) i.GrupoParcela = GrupoParcela AndAlso i.TipoParcela = TipoParcela)
        If index IsNot Nothing Then
            _ParcelasGeradas.Remove(CType(index, ParcelaGeradasDTO))
        End If
    End Sub

    Public Function SeDeduzirComissao(ByVal numComissao As Integer) As Boolean
        Dim ParcelasHierarquia As Dictionary(Of Integer, String) = RetornaTipoParelas(numComissao)
        ' Without a direct commission (type 0), deduction always applies. With one, it applies
        ' only when some generated installment has a disregarded type and none of those
        ' installments has TipoValor 0.
        If SeExisteComissaoDireta() Then
            If Not (SeExisteParcelaPercentualADescontar(numComissao)) AndAlso SeExsiteParcelaDescontar(_ParcelasGeradas, ParcelasHierarquia) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Public Function SeDeduzirComissaoProposta(ByVal numComissao As Integer) As Boolean
        Dim ParcelasHierarquia As Dictionary(Of Integer, String) = RetornaTipoParelas(numComissao)
        If SeExisteComissaoDireta() Then
            ' Applies the same two tests as SeDeduzirComissao, but reuses the dictionary already
            ' fetched for the TipoValor 0 test instead of querying again.
            If SeExsiteParcelaDescontar(_ParcelasGeradas, ParcelasHierarquia) AndAlso Not SeExisteParcelaPercentualProposta(ParcelasHierarquia) Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    Public Function SeExisteParcelasAConsiderar(ByVal numComissao As Integer) As Boolean
        Dim ParcelasHierarquia As Dictionary(Of Integer, String) = RetornaTipoParelas(numComissao)
        Dim result As Boolean = False
        ' An empty disregard list yields False even when generated installments exist. Otherwise
        ' the result is True as soon as one installment's type is not in the list.
        If ParcelasHierarquia.Count > 0 Then
            result = _ParcelasGeradas.Any(Function(p) Not (ParcelasHierarquia.ContainsValue(p.TipoParcela)))
        End If
        Return result
    End Function
    Public Function SeExisteParcelaVinculada(ByVal numComissao As Integer) As Boolean
        Dim ParcelasHierarquia As Dictionary(Of Integer, String) = RetornaTipoParelas(numComissao)
        Dim existe As Boolean = False
        ' True exactly when the commission's calculation form lists any disregarded installment
        ' type. Generated installments are not examined.
        If ParcelasHierarquia.Count > 0 Then
            existe = True
            Return existe
        End If

        Return existe
    End Function

    Private Function SeExisteParcelaPercentualProposta(ByVal parcelasHierarquia As Dictionary(Of Integer, String)) As Boolean
        ' TipoValor 0 is the value type this class treats as a percentage installment, as in
        ' SeExisteParcelaPercentualADescontar.
        Return _ParcelasGeradas.Exists(Function(p) p.TipoValor = 0 AndAlso parcelasHierarquia.ContainsValue(p.TipoParcela))
    End Function

    Private Function SeExsiteParcelaDescontar(ByVal parcelas As List(Of ParcelaGeradasDTO), ByVal parcelasHierarquia As Dictionary(Of Integer, String)) As Boolean
        Dim existe As Boolean = False

        ' Scans every installment without stopping early. The result equals an Any over types
        ' contained in the dictionary, and it is False for an empty list.
        parcelas.ForEach(Sub(p)
                             If parcelasHierarquia.ContainsValue(p.TipoParcela) Then
                                 existe = True
                             End If
                         End Sub)
        Return existe
    End Function

    'Retorna um bool se existe parcela de percentual para esta hierarquia
    Public Function SeExisteParcelaPercentualADescontar(ByVal numComissao As Integer) As Boolean
        ' RetornaTipoParelas sits inside the predicate, so the query runs again for each
        ' installment tested until one matches.
        Dim Parcelavinculada As Boolean = _ParcelasGeradas.Exists(Function(p) p.TipoValor = 0 AndAlso RetornaTipoParelas(numComissao).ContainsValue(p.TipoParcela))
        Return Parcelavinculada
    End Function

    Public Function SeExisteComissaoDireta() As Boolean
        Return _TipoDeComissoes.Contains(0)
    End Function

    Public Overloads Sub AdicionaParcelaGerada(ByVal NumeroParcela As Integer,
                                            ByVal Valor As Double,
                                            ByVal TipoParcela As String,
                                            ByVal QuantidadeParcela As Integer,
                                            ByVal GrupoParcela As Integer,
                                            ByVal TipoValor As Integer)

        ' Because And is used, both comparisons run for every template, and the first match wins
        ' when templates repeat. Without a matching template, the caller's TipoValor is kept.
        Dim parcela As ParcelaGeradasDTO = _ParcelaGrupoModelo.Find(Function(p) p.TipoParcela = TipoParcela And p.GrupoParcela = GrupoParcela)
        If parcela IsNot Nothing Then
            TipoValor = parcela.TipoValor
        End If

        MyBase.AdicionaParcelaGerada(NumeroParcela, _
                              Valor, _
                              TipoParcela, _
                              QuantidadeParcela, _
                              GrupoParcela, _
                              TipoValor)
    End Sub

    Public Sub AdicionaTipoComissiao(ByVal tipo As Byte)
        ' Duplicates are kept; only the presence of 0 matters to SeExisteComissaoDireta.
        _TipoDeComissoes.Add(tipo)
    End Sub
    Public Sub LimpaListagemTipoComissao()
        _TipoDeComissoes.Clear()
    End Sub

    Public Sub AdicionaParcelaModelo(ByVal grupoParcela As Integer, _
                                    ByVal valorTotalGrupo As Double, _
                                    ByVal tipoParcela As String, _
                                    ByVal tipoValor As Integer)
        ' The group total is stored in Valor. No check is made for an existing template with the
        ' same type and group.
        Dim p As New ParcelaGeradasDTO
        p.Valor = valorTotalGrupo
        p.TipoParcela = tipoParcela
        p.GrupoParcela = grupoParcela
        p.TipoValor = tipoValor
        _ParcelaGrupoModelo.Add(p)
    End Sub

    Public Sub LimpaListagemParcelaModelo()
        _ParcelaGrupoModelo.Clear()
    End Sub

    Private Function RetornaTipoParelas(ByVal numComissao As Integer) As Dictionary(Of Integer, String)

        Try
            Dim comissaoPardesc As New ComissaoParcelasDesconsiderar

            ' Follows Comissao to its calculation form and from there to the installment types
            ' marked to disregard. The key is Num_cpd and the value is the installment type, so
            ' the same type can appear under several keys.
            Dim strSQL As String = String.Format("SELECT Num_cpd AS Codigo, p.Tipo_par AS Tipo
                    FROM   ComissaoParcelasDesconsiderar     AS cpd
		                    INNER JOIN Parcelas AS p
		                    ON  p.Tipo_par = cpd.TipoPar_cpd
                           INNER JOIN ComissaoFormasCalculo  AS cfc
                                ON  cfc.Num_cfc = cpd.NumCfc_cpd
                           INNER JOIN Comissao               AS c
                                ON  c.NumCfc_com = cfc.Num_cfc
                    WHERE  c.Num_com = {0}", numComissao)
            Return comissaoPardesc.ToDictionary(Of Integer, String)("Codigo", "Tipo", strSQL)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Overloads Function RetornaParcelasAgrupadas(ByVal valorTotalProduto As Double) As List(Of ParcelaGeradasDTO)
        ' ToList builds a new List from the base result, so callers get the concrete List type.
        Return MyBase.RetornaParcelasAgrupadas(valorTotalProduto).ToList
    End Function

    Public Function RetornaTipoParelasProposta(ByVal numComissao As Integer) As String
        Dim tipoParcelas As Dictionary(Of Integer, String) = RetornaTipoParelas(numComissao)
        If tipoParcelas.Count > 0 Then
            ' Joins the types with semicolons in dictionary order; for example, types A and B give
            ' "A;B". No disregarded types gives an empty string.
            Return String.Join(";", tipoParcelas.Select(Function(x) x.Value).ToArray)
        Else
            Return ""
        End If
    End Function

    Public Sub AdcionarPercentualInformado(ByVal indice As Integer, ByVal percentual As Double)
        ' Creates the entry on first use. Otherwise it overwrites only PercentualItem and keeps
        ' any deducted value stored under the same index.
        If Not _PercentualComissao.ContainsKey(indice) Then
            _PercentualComissao.Add(indice, New InfoComissaoItem With {.PercentualItem = percentual})
        Else
            _PercentualComissao(indice).PercentualItem = percentual
        End If
    End Sub

    Public Function RetornaPercentualInformado(ByVal indice As Integer) As Double
        If Not _PercentualComissao.ContainsKey(indice) Then
            ' -1 signals that no entry exists for the index.
            Return -1
        Else
            Return _PercentualComissao(indice).PercentualItem
        End If
    End Function

    Public Sub AdcionaValorDeduzido(ByVal indice As Integer, ByVal valorDeduzido As Double)
        If Not _PercentualComissao.ContainsKey(indice) Then
            ' An entry created here has no percentage set, so RetornaPercentualInformado no longer
            ' returns -1 for this index.
            _PercentualComissao.Add(indice, New InfoComissaoItem With {.ValorComissaoItemDeduzido = valorDeduzido})
        Else
            _PercentualComissao(indice).ValorComissaoItemDeduzido = valorDeduzido
        End If
    End Sub

    Public Function RetornaValorDeduzido(ByVal indice As Integer) As Double
        If Not _PercentualComissao.ContainsKey(indice) Then
            ' A missing index reads as zero deducted.
            Return 0
        Else
            Return _PercentualComissao(indice).ValorComissaoItemDeduzido
        End If
    End Function

    Public Sub RemovePercentualInformado(ByVal indice As Integer)
        ' The initial percentage is removed only when the index also exists in the current
        ' percentages. An index present only in the initial map stays.
        If _PercentualComissao.ContainsKey(indice) Then
            _PercentualComissao.Remove(indice)
            If _PercentualInicialComissao.ContainsKey(indice) Then
                _PercentualInicialComissao.Remove(indice)
            End If
        End If
    End Sub

    'Metodos usados para guardar a comissao inicial distribuida.
    Public Sub AdcionarPercentualInicialInformado(ByVal indice As Integer, ByVal percentual As Double)
        ' Kept separately from _PercentualComissao, so later changes to the current percentage
        ' leave this value untouched.
        If Not _PercentualInicialComissao.ContainsKey(indice) Then
            _PercentualInicialComissao.Add(indice, New InfoComissaoItem With {.PercentualItem = percentual})
        Else
            _PercentualInicialComissao(indice).PercentualItem = percentual
        End If
    End Sub

    Public Function RetornaPercentualInicialInformado(ByVal indice As Integer) As Double
        If Not _PercentualInicialComissao.ContainsKey(indice) Then
            Return -1
        Else
            Return _PercentualInicialComissao(indice).PercentualItem
        End If
    End Function

    Public Sub RemovePercentualInicialInformado(ByVal indice As Integer)
        If _PercentualInicialComissao.ContainsKey(indice) Then
            _PercentualInicialComissao.Remove(indice)
        End If
    End Sub

    Public Sub AdcionarPercentualDesconto(ByVal indice As Integer, ByVal percentual As Double)
        ' Plain Double map using the same add-or-overwrite rule as the other percentage setters.
        If Not _PercentualComissaoDesconto.ContainsKey(indice) Then
            _PercentualComissaoDesconto.Add(indice, percentual)
        Else
            _PercentualComissaoDesconto(indice) = percentual
        End If
    End Sub

    Public Function RetornaPercentualDesconto(ByVal indice As Integer) As Double
        If Not _PercentualComissaoDesconto.ContainsKey(indice) Then
            ' Same -1 sentinel for a missing index as the other percentage getters.
            Return -1
        Else
            Return _PercentualComissaoDesconto(indice)
        End If
    End Function

    Public Sub RemovePercentualDesconto(ByVal indice As Integer)
        If _PercentualComissaoDesconto.ContainsKey(indice) Then
            _PercentualComissaoDesconto.Remove(indice)
        End If
    End Sub

    Private Function ValordasParcelasDesconsideradas(ByVal codHierarquia As Integer) As Double
        Dim ParcelasADescontar As Dictionary(Of Integer, String)
        ' The parameter is passed as a commission number; the disregarded types come from that
        ' commission's calculation form.
        ParcelasADescontar = Me.RetornaTipoParelas(codHierarquia)

        'Hierarquia que está recebendo o valor de uma hierarquia mais alta
        Dim parcelasGeradas As List(Of ParcelaGeradasDTO)
        ' Keeps installments whose type appears among the disregarded types. Values.ToList is
        ' rebuilt for each installment tested.
        parcelasGeradas = _ParcelasGeradas.Where(Function(p) ParcelasADescontar.Values.ToList.Any(Function(x) p.TipoParcela = x)).ToList

        ' An empty selection sums to 0, which sends PercentualUtilizadoNoItem to its full-price
        ' branch.
        Return parcelasGeradas.Sum(Function(x) x.Valor)
    End Function

    Public Function PercentualUtilizadoNoItem(ByVal codPersonalizacao As Integer, ByVal codHierarquia As Integer) As Double

        Dim total = ValordasParcelasDesconsideradas(codHierarquia) 'total de parcelas a serem descontadas 

        If total > 0 Then 'ha parcelas para serem descontadas
            ' A codPersonalizacao not in the dictionary makes the indexer throw
            ' KeyNotFoundException in either branch.
            Dim valorTotal = _UnidadesdaProposta.Values.Sum
            ' Returns the unit price reduced by its proportional share of the disregarded total.
            ' Example: with unit 1 at 100, unit 2 at 300 and 80 disregarded, unit 1 gives 100 -
            ' (80/400)*100 = 80.
            Return (((total / valorTotal) * _UnidadesdaProposta(codPersonalizacao)) - _UnidadesdaProposta(codPersonalizacao)) * -1
        Else
            ' With no disregarded value, the full unit price is returned.
            Return _UnidadesdaProposta(codPersonalizacao)
        End If
    End Function

    Public Sub AdicionaUnidade(ByVal codUnidade As Integer, ByVal precoUnidade As Double)
        ' Adding an existing code overwrites its price.
        If Not _UnidadesdaProposta.ContainsKey(codUnidade) Then
            _UnidadesdaProposta.Add(codUnidade, precoUnidade)
        Else
            _UnidadesdaProposta(codUnidade) = precoUnidade
        End If
    End Sub

    Public Sub RemoveUnidade(ByVal codUnidade As Integer)
        ' Removing an absent code does nothing.
        _UnidadesdaProposta.Remove(codUnidade)
    End Sub

    Public Function RetornaUnidade(ByVal codUnidade As Integer) As Object
        If Not _UnidadesdaProposta.ContainsKey(codUnidade) Then
            ' Returns a boxed Integer -1 when the code is missing and a boxed Double price
            ' otherwise, so callers comparing the Object must allow for both types.
            Return -1
        Else
            Return _UnidadesdaProposta(codUnidade)
        End If
    End Function

End Class
