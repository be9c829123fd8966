' Accumulates the installments generated for a proposal, and can report them summed by group and
' type. It also works out a commission after removing the item's prorated share of the installment
' types that the commission is set to ignore. Installments must be added before either
' calculation, and RemoverTodasParcelas resets the list between runs. The ignored types are read
' from the database on each deduction call.
Imports System.Collections.Specialized

''' <summary>
''' Commission of a proposal item, less the share of the generated installments whose types the
''' commission ignores (ComissaoParcelasDesconsiderar). CalculoDeducaoComissaoDetalhado builds on it.
''' </summary>
Public Class CalculoDeducaoComissao

    ''' <summary>
    ''' Shared by every method, and protected so derived classes can read it. Entries keep
    ''' accumulating, duplicates included, until RemoverTodasParcelas is called.
    ''' </summary>
    Protected _ParcelasGeradas As New List(Of ParcelaGeradasDTO)

    Public Sub AdicionaParcelaGerada(ByVal NumeroParcela As Integer,
                                     ByVal Valor As Double,
                                     ByVal TipoParcela As String,
                                     ByVal QuantidadeParcela As Integer,
                                     ByVal GrupoParcela As Integer,
                                     ByVal TipoValor As Integer)
        _ParcelasGeradas.Add(New ParcelaGeradasDTO(NumeroParcela, Valor, TipoParcela, QuantidadeParcela, GrupoParcela, TipoValor))
    End Sub

    Public Sub RemoverTodasParcelas()
        _ParcelasGeradas.Clear()
    End Sub

    ''' <summary>
    ''' The generated installments summed by group and type; Porcentagem is the sum's share of
    ''' valorTotalProduto, in percent.
    ''' </summary>
    Public Function RetornaParcelasAgrupadas(ByVal valorTotalProduto As Double) As List(Of ParcelaGeradasDTO)
        ' The anonymous key uses Key fields, so groups compare by value. TipoValor is taken from
        ' the first member of each group. For example, group 1 type "M" with values 500 and 300
        ' and a total of 4000 gives Valor 800 and Porcentagem 20.
        Return _ParcelasGeradas.GroupBy(Function(p) New With {Key p.GrupoParcela, Key p.TipoParcela}) _
                               .Select(Function(g) New ParcelaGeradasDTO With {
                                           .GrupoParcela = g.Key.GrupoParcela,
                                           .TipoParcela = g.Key.TipoParcela,
                                           .TipoValor = g.First.TipoValor,
                                           .QuantidadeParcela = g.Sum(Function(p) p.QuantidadeParcela),
                                           .Valor = g.Sum(Function(p) p.Valor),
                                           .Porcentagem = If(valorTotalProduto = 0, 0D, CDec(g.Sum(Function(p) p.Valor) / valorTotalProduto * 100))}).ToList
    End Function

    ''' <summary>
    ''' The item's commission (porcentagem percent) on its value less valorDesconto and less its
    ''' share (valorItem ÷ valorTotalProduto) of the installments the commission ignores.
    ''' </summary>
    Public Function RetornaValorComissaoDeduzido(ByVal numComissao As Integer, ByVal porcentagem As Double, ByVal valorItem As Double, ByVal valorTotalProduto As Double, ByVal valorDesconto As Double) As Double
        Dim tipos As List(Of String) = TiposParcelaDesconsiderados(numComissao)
        ' Sums every stored installment whose type is in the ignored list. An empty list gives 0,
        ' and then nothing is deducted.
        Dim totalDesconsiderado As Double = _ParcelasGeradas.Where(Function(p) tipos.Contains(p.TipoParcela)).Sum(Function(p) p.Valor)
        Dim baseItem As Double = valorItem - valorDesconto
        ' The proration is skipped when the total is zero, which avoids dividing by zero. Example:
        ' item 1000, discount 100, ignored 800, total 4000 gives 900 − 800 × 1000 / 4000 = 700,
        ' and at 5 percent the commission is 35.
        If totalDesconsiderado > 0 AndAlso valorTotalProduto <> 0 Then
            baseItem -= totalDesconsiderado * valorItem / valorTotalProduto
        End If
        Return baseItem * porcentagem / 100
    End Function

    Private Function TiposParcelaDesconsiderados(ByVal numComissao As Integer) As List(Of String)
        Dim comissaoPardesc As New ComissaoParcelasDesconsiderar
        Dim params As New ListDictionary
        Dim tipos As New List(Of String)
        params.Add("@Num_com", numComissao)
        ' Goes from the commission to its calculation form and then to that form's ignored
        ' installment types, passing the commission number as a parameter.
        comissaoPardesc.LoadFromSql("SELECT p.Tipo_par AS Tipo " &
                                    "FROM ComissaoParcelasDesconsiderar AS cpd " &
                                    "INNER JOIN Parcelas AS p ON p.Tipo_par = cpd.TipoPar_cpd " &
                                    "INNER JOIN ComissaoFormasCalculo AS cfc ON cfc.Num_cfc = cpd.NumCfc_cpd " &
                                    "INNER JOIN Comissao AS c ON c.NumCfc_com = cfc.Num_cfc " &
                                    "WHERE c.Num_com = @Num_com", params)
        ' Each row read adds one type. Duplicate rows only repeat a type, and Contains treats
        ' repeats the same as a single entry.
        Do While Not comissaoPardesc.DefaultView.EOF
            tipos.Add(CStr(comissaoPardesc.GetColumn("Tipo")))
            comissaoPardesc.MoveNext()
        Loop
        Return tipos
    End Function

End Class
