' Validates a RenegociarVendaRequest with FluentValidation, and the constructor registers every
' rule. The rules cover numeric ranges for company, contract and billing pattern, the work code
' length, the discount and surcharge amounts, and the 0/1 readjustment flag. They also check key
' uniqueness in the generated and selected installment lists and the calculation date. Rules on
' single properties use built-in validators, while rules on the whole request call private Boolean
' helpers through Must, some of which read Object values by late binding.
Imports DRADEVIO.ContratosVendas.AppServices.Venda.Request
Imports FluentValidation
Namespace UAUApi.Models.Venda.RenegociarVenda
Public Class RenegociarVendaRequestValidation
    Inherits AbstractValidator(Of RenegociarVendaRequest)
    Public Sub New()

        ' Only one validator follows Cascade(Stop) here, so the cascade has no effect yet; the
        ' range is 1 to 32767, and the limit is concatenated into the message.
        RuleFor(Function(c) c.Empresa).Cascade(CascadeMode.Stop).InclusiveBetween(1S, Short.MaxValue).WithMessage("O código da empresa [empresa] deve ser numérico e dentro da faixa de 1 até " & Short.MaxValue)
        ' Deve ser um numero menor que o maior inteiro
        RuleFor(Function(c) c.Venda).Cascade(CascadeMode.Stop).InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número do contrato [venda] deve ser numérico e dentro da faixa de 1 até {Format(Integer.MaxValue, "Standard")}.")
        ' An empty string fails the one-character minimum, and six or more characters fail the
        ' maximum.
        RuleFor(Function(c) c.Obra).Cascade(CascadeMode.Stop).Length(1, 5).WithMessage("O código da obra [obra] deve ser ter no máximo 5 caracteres.")
        RuleFor(Function(c) c.NumeroPadraoCobranca).InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número do padrão de cobrança das novas parcelas [NumeroPadraoCobranca] deve ser numérico e dentro da faixa de 1 até {Format(Integer.MaxValue, "Standard")}")
        ' The whole request is the rule target, so the helper receives the raw value; zero also
        ' passes, as the helper's name says.
        RuleFor(Function(c) c).Cascade(CascadeMode.Stop).Must(Function(x) ValidarDecimalAceitaZero(x.ValDesc_reneg)).WithMessage($"Valor do desconto [ValDesc_reneg] deve ser estar dentro da faixa de 0.01 até {Decimal.MaxValue}")
        RuleFor(Function(c) c).Cascade(CascadeMode.Stop).Must(Function(x) ValidarDecimalAceitaZero(x.ValAcresc_reneg)).WithMessage($"Valor do acréscimo [ValAcresc_reneg] deve ser estar dentro da faixa de 0.01 até {Decimal.MaxValue}")
        RuleFor(Function(c) c.Valor_Reajustado).InclusiveBetween(CByte(0), CByte(1)).WithMessage("A definição se o valor será reajustado são [0]-Não ou [1]-Sim.")
        ' Each list is passed as IEnumerable(Of Object), so the helper reads NumParc_pg,
        ' NumParcGer_pg and Tipo_pg by late binding.
        RuleFor(Function(c) c).Cascade(CascadeMode.Stop).Must(Function(x) ChaveDaParcelaEhUnica(x.Parc_Geradas)).WithMessage("A chave das parcelas a serem geradas após a renegociação não devem repetir os campos [NumParc_pg], [NumParcGer_pg] e [Tipo_pg].")
        RuleFor(Function(c) c).Cascade(CascadeMode.Stop).Must(Function(x) ChaveDaParcelaEhUnica(x.ParcSel_Reneg)).WithMessage("A chave das parcelas originais selecionadas para renegociar não devem repetir os campos [NumParc_pg], [NumParcGer_pg] e [Tipo_pg].")
        RuleFor(Function(c) c).Cascade(CascadeMode.Stop).Must(Function(x) TestarDataCalculo(x.DataCalculo)).WithMessage("A data de cálculo [DataCalculo] da renegociação deve conter uma data válida.")
    End Sub

    ''' <summary>
    ''' Only Nothing skips the check; an empty or unparseable string makes CDate throw, and the
    ''' catch turns that into False. DateDiff counts day boundaries, so the bounds hold by whole
    ''' day: 2100-12-31 23:00 gives 0 against the maximum and passes, while 1899-12-31 gives -1
    ''' against the minimum and fails.
    ''' </summary>
    Private Function TestarDataCalculo(dataCalculo As String) As Boolean
        Try
            ' Se campo vazio ignora adiante validação com IsDate só deve aceitar data
            If dataCalculo Is Nothing Then
                Return True
            End If


            Dim dataMinima As Date = New Date(1900, 1, 1)
            Dim dataMaxima As Date = New Date(2100, 12, 31)
            Dim data As Date = CDate(dataCalculo)

            If DateDiff(DateInterval.Day, dataMinima, data) >= 0 AndAlso DateDiff(DateInterval.Day, data, dataMaxima) >= 0 Then
                Return True
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Zero is accepted on its own, and any other value must lie between 0.01 and Decimal.MaxValue,
    ''' so 0.005 and -3 both fail the second test. Comparisons are late-bound on Object, and any
    ''' exception they raise is rethrown to the validator rather than turned into False.
    ''' </summary>
    Private Function ValidarDecimalAceitaZero(valor As Object) As Boolean
        Try

            If Not IsNumeric(valor) Then
                Return False
            End If

            If valor = 0 Then
                Return True
            End If

            If valor < 0.01 Then
                Return False
            End If

            If valor > Decimal.MaxValue Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ParcelaGeradaUsaPlanosInformados(planosRequest As List(Of PlanoIndexadorRenegociacaoRequest), parcelasGeradas As List(Of ParcelaRenegociacaoRequest)) As Boolean

        Try
            If planosRequest Is Nothing OrElse planosRequest.Count <= 0 Then
                Return True
            End If

            For Each item In parcelasGeradas.Select(Function(p) p.GrupoIdx_pg).Distinct
                Dim mapeamentoEncontrado = (From p In planosRequest Where p.NumPlano_pip = item).ToList.Count
                If mapeamentoEncontrado = 0 Then
                    Return False
                End If
            Next

            For Each item In planosRequest.Select(Function(p) p.NumPlano_pip).Distinct
                Dim parcelaMapeamento = parcelasGeradas.Where(Function(p) p.GrupoIdx_pg = item).ToList.Count
                If parcelaMapeamento = 0 Then
                    Return False
                End If

            Next

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Groups the installments by an anonymous type whose three Key fields compare by value, and
    ''' fails as soon as a group has more than one member. Two entries with NumParc_pg 1,
    ''' NumParcGer_pg 0 and the same Tipo_pg form one group of 2, which returns False.
    ''' </summary>
    Private Function ChaveDaParcelaEhUnica(parcelas As IEnumerable(Of Object)) As Boolean

        Try

            ' A missing list, or zero or one installment, cannot hold a duplicate.
            If parcelas Is Nothing OrElse parcelas.Count <= 1 Then
                Return True
            End If

            ' Data previsão não é usado pois o sistema lança a data de hoje + dias para pagamento via Param de Crédito Caso não exista lança hoje
            Dim porParcelaGerada = parcelas.GroupBy(Function(parcela) New With {Key parcela.NumParc_pg, Key parcela.NumParcGer_pg, Key parcela.Tipo_pg},
                                                    Function(a, b) New With {Key a.NumParc_pg,
                                                Key a.NumParcGer_pg,
                                                Key a.Tipo_pg,
                                                Key .Count = b.Count}).ToList

            For Each item In porParcelaGerada
                If item.count > 1 Then
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
