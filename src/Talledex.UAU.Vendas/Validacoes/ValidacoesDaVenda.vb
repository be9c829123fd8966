Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports UAUADODB

Namespace Validacoes
    ''' <summary>
    ''' Declares no fields, so nothing is kept on the object between calls; each method creates its
    ''' own repositories, managers or helper validators, and Dispose has nothing to release.
    ''' </summary>
    Public Class ValidacoesDaVenda
        Implements IDisposable
#Region " Dados "

#End Region


#Region " Métodos Públicos "

        ''' <summary>
        ''' Existence check by primary key: the repository loads the matching row, and one or more
        ''' rows means the activity code is registered. Many other lookups in this class follow the
        ''' same pattern.
        ''' </summary>
        Public Function AtividadeDeShoppingEstaValida(ByVal codigoAtividade As String) As Boolean
            Dim repAtividadeShopping As New AtividadeShopping
            repAtividadeShopping.LoadByPrimaryKey(codigoAtividade)

            Return repAtividadeShopping.RowCount > 0
        End Function

        Public Function TipoContratoAluguelShoppingEstaValido(ByVal TipoDeContrato As Enumeradores.EnumeradoresVenda.TipoDeContratoDeAluguelShopping) As Boolean
            ' Only the three listed contract types pass; any other integer cast to the enum,
            ' including zero when it is not one of them, yields False.
            Return TipoDeContrato = Enumeradores.EnumeradoresVenda.TipoDeContratoDeAluguelShopping.Normal OrElse TipoDeContrato = Enumeradores. _
                EnumeradoresVenda.TipoDeContratoDeAluguelShopping.Excecao OrElse TipoDeContrato = Enumeradores.EnumeradoresVenda.TipoDeContratoDeAluguelShopping.CTO
        End Function

        Public Function BaseAluguelPercentualAluguelShoppingEstaValida(ByVal BaseAluguelPercentual As Enumeradores.EnumeradoresVenda.BaseAluguelPercentual) _
         As Boolean
            ' Accepts only Normal and AluguelApurado; other enum values, or integers cast to the
            ' enum, fail.
            Return BaseAluguelPercentual = Enumeradores.EnumeradoresVenda.BaseAluguelPercentual.Normal OrElse BaseAluguelPercentual = Enumeradores. _
               EnumeradoresVenda.BaseAluguelPercentual.AluguelApurado
        End Function

        ''' <summary>
        ''' The repository key is the pair company and location code, so a location registered under
        ''' another company is not found.
        ''' </summary>
        Public Function LocalizacaoShoppingEstaValida(ByVal Empresa As Short, ByVal CodigoLocalizacao As Integer) As Boolean
            Dim repFatorLocalizacao As New FatorLocalizacaoCrd
            repFatorLocalizacao.LoadByPrimaryKey(Empresa, CodigoLocalizacao)

            Return repFatorLocalizacao.RowCount > 0
        End Function

        ''' <summary>
        ''' A shop frontage of zero or less counts as not informed; any positive decimal, however
        ''' small, passes.
        ''' </summary>
        Public Function FrenteLojaShoppingFoiInformada(ByVal frente As Decimal) As Boolean
            Return frente > 0
        End Function

        ''' <summary>
        ''' Same rule as the frontage check: only a strictly positive depth counts as informed.
        ''' </summary>
        Public Function ProfundidadeLojaShoppingFoiInformada(ByVal Profundidade As Decimal) As Boolean
            Return Profundidade > 0
        End Function

        ''' <summary>
        ''' Only gross or net revenue is accepted as the basis of shopping-mall rent.
        ''' </summary>
        Public Function TipoDeReceitaAluguelShoppingEstaValido(ByVal TipoDeReceita As Enumeradores.EnumeradoresVenda.TipoDeReceitaAluguelShopping) As Boolean
            Return TipoDeReceita = Enumeradores.EnumeradoresVenda.TipoDeReceitaAluguelShopping.ReceitaBruta OrElse TipoDeReceita = Enumeradores. _
                EnumeradoresVenda.TipoDeReceitaAluguelShopping.ReceitaLiquida
        End Function

        ''' <summary>
        ''' The commission role must exist as a Cargos row loaded by its code.
        ''' </summary>
        Public Function CargoDaComissaoValido(ByVal codigoCargo As String) As Boolean
            Dim repCargos As New Cargos
            repCargos.LoadByPrimaryKey(codigoCargo)

            Return repCargos.RowCount > 0
        End Function

        ''' <summary>
        ''' The status arrives as an Integer and is compared with the four enum members, so any
        ''' number outside those values, such as one read unchecked from input, fails.
        ''' </summary>
        Public Function StatusDaComissaoValido(ByVal statusComissao As Integer) As Boolean
            Return statusComissao = Enumeradores.EnumeradoresVenda.StatusComissao.Pago OrElse statusComissao = Enumeradores.EnumeradoresVenda. _
                StatusComissao.Liberado OrElse statusComissao = Enumeradores.EnumeradoresVenda.StatusComissao.NaoLiberado OrElse statusComissao = Enumeradores. _
                EnumeradoresVenda.StatusComissao.Cancelado
        End Function

        ''' <summary>
        ''' Decision table: a Direto payment is valid only when no payment process is generated
        ''' (Nao); an Indireto payment accepts Nao or Sim. Any other payment type matches neither
        ''' branch, reaches End Function and returns the Boolean default, False.
        ''' </summary>
        Public Function GeraProcessoPagamentoValido(ByVal gerarProcessoDePagamento As Enumeradores.EnumeradoresVenda.SimNao, ByVal TipoDePagamento As Enumeradores. _
          EnumeradoresVenda.TipoDePagamentoDaComissao) As Boolean

            If TipoDePagamento = Enumeradores.EnumeradoresVenda.TipoDePagamentoDaComissao.Direto Then
                If gerarProcessoDePagamento = Enumeradores.EnumeradoresVenda.SimNao.Nao Then
                    Return True
                Else
                    Return False
                End If
            ElseIf TipoDePagamento = Enumeradores.EnumeradoresVenda.TipoDePagamentoDaComissao.Indireto Then
                If gerarProcessoDePagamento = Enumeradores.EnumeradoresVenda.SimNao.Nao OrElse gerarProcessoDePagamento = Enumeradores.EnumeradoresVenda. _
                    SimNao.Sim Then

                    Return True
                Else
                    Return False
                End If
            End If

        End Function

        ''' <summary>
        ''' Only the two payment kinds that GeraProcessoPagamentoValido distinguishes are accepted.
        ''' </summary>
        Public Function TipoProcessoPagamentoValido(ByVal TipoDePagamento As Enumeradores.EnumeradoresVenda.TipoDePagamentoDaComissao) As Boolean
            Return TipoDePagamento = Enumeradores.EnumeradoresVenda.TipoDePagamentoDaComissao.Direto OrElse TipoDePagamento = Enumeradores.EnumeradoresVenda. _
                TipoDePagamentoDaComissao.Indireto
        End Function

        ''' <summary>
        ''' The entry type is an Integer compared with the two enum members, commission and bonus.
        ''' </summary>
        Public Function LancamentoDoControleDeComissaoValido(ByVal tipoLancamento As Integer) As Boolean
            Return tipoLancamento = Enumeradores.EnumeradoresVenda.TipoLancamentoDoControleDeComissao.Comissao OrElse tipoLancamento = Enumeradores.EnumeradoresVenda. _
                TipoLancamentoDoControleDeComissao.Bonificacao
        End Function

        ''' <summary>
        ''' The commission may equal the sale value but not exceed it; for example 500 against a
        ''' sale of 500 passes and 500.01 fails.
        ''' </summary>
        Public Function ValorComissaoValido(ByVal valorControleComissao As Decimal, ByVal valorDaVenda As Decimal) As Boolean
            Return valorControleComissao <= valorDaVenda
        End Function

        ''' <summary>
        ''' Computes the net adjustment of an increase minus a discount and accepts it as an
        ''' increase only when it is positive and below the commission value.
        ''' </summary>
        Public Function ValorAcrescimoValido(ByVal valorAcrescimo As Decimal, ByVal valorDesconto As Decimal, ByVal valorControleComissao As Decimal) As Boolean
            Dim valorAjuste As Decimal

            ' Both branches subtract the discount's magnitude, so its sign does not matter:
            ' increase 100 with discount 30 or with -30 gives an adjustment of 70 either way.
            If valorDesconto < 0 Then
                valorAjuste = valorAcrescimo + valorDesconto
            Else
                valorAjuste = valorAcrescimo - valorDesconto
            End If

            ' Both bounds are strict. With a commission of 50, an adjustment of 70 fails and 20
            ' passes; an adjustment of exactly 0 fails.
            If valorAjuste < valorControleComissao AndAlso valorAjuste > 0 Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Mirrors ValorAcrescimoValido with the same adjustment, but here the adjustment counts as
        ''' a discount only when it is negative.
        ''' </summary>
        Public Function ValorDescontoValido(ByVal valorAcrescimo As Decimal, ByVal valorDesconto As Decimal, ByVal valorControleComissao As Decimal) As Boolean
            Dim valorAjuste As Decimal

            If valorDesconto < 0 Then
                valorAjuste = valorAcrescimo + valorDesconto
            Else
                valorAjuste = valorAcrescimo - valorDesconto
            End If

            ' For example, increase 10 and discount 40 give an adjustment of -30, which passes
            ' whenever the commission value is above -30, as it is for any non-negative
            ' commission.
            If valorAjuste < valorControleComissao AndAlso valorAjuste < 0 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True only for the Pago status code; every other code, valid or not, returns False.
        ''' </summary>
        Public Function StatusPagamentoInformado(ByVal status As Integer) As Boolean
            Return status = Enumeradores.EnumeradoresVenda.StatusComissao.Pago
        End Function

        ''' <summary>
        ''' True only for the Cancelado status code.
        ''' </summary>
        Public Function StatusCancelamentoInformado(ByVal status As Integer) As Boolean
            Return status = Enumeradores.EnumeradoresVenda.StatusComissao.Cancelado
        End Function

        ''' <summary>
        ''' Indireto payments accept a release percentage from 0 to 100 inclusive; every other
        ''' payment type must carry exactly 0. For example, 50 with Direto fails.
        ''' </summary>
        Public Function PercentualDaVendaParaLiberacaoDaComissaoEstaValido(ByVal percentual As Decimal, ByVal tipoDePagamento As Enumeradores. _
          EnumeradoresVenda.TipoDePagamentoDaComissao) As Boolean

            If tipoDePagamento = Enumeradores.EnumeradoresVenda.TipoDePagamentoDaComissao.Indireto Then
                ' Both ends are inclusive, so 0 and 100 pass and 100.01 fails.
                Return percentual >= 0 AndAlso percentual <= 100
            Else
                Return percentual = 0
            End If

        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Valida se Marcou Tipo Índexador
        ''' </summary>
        ''' <param name="indice">Valor do Indice</param>
        ''' <returns>Indica se as informações são válidas</returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function ValidaIndicePlanoIndexador(indice As String) As Boolean
            ' Returns True when the index is Nothing or empty, so a True result signals that no
            ' index was given.
            Return String.IsNullOrEmpty(indice)
        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Valida se existe PlanoIndexador repetido
        ''' </summary>
        ''' <param name="listaPlanosIndexadores">Lista De PlanoIndexador</param>
        ''' <returns>Indica se as informações são válidas</returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function ExistePlanoIndexadorRepetido(ByVal listaPlanosIndexadores As List(Of ObjetosDeNegocio.Venda.PlanoIndexadorDaVenda)) As Boolean

            ' A list with one entry or none cannot hold a repeat, so the grouping is skipped.
            If listaPlanosIndexadores.Count <= 1 Then Return False

            ' The grouping key is the pair Data and Grupo; two plans with the same date but
            ' different groups are distinct, while the same date in the same group counts as a
            ' repeat.
            Dim planosIndexadoresAgrupadosPorDataEIndice = (From planoIndexador In listaPlanosIndexadores
                                                            Group By planoIndexador.Data,
                                                                planoIndexador.Grupo Into Count()).ToList

            ' Any group with more than one member is a duplicate; the scan stops at the first one
            ' found.
            For Each plano In planosIndexadoresAgrupadosPorDataEIndice
                If plano.Count > 1 Then
                    Return True
                End If
            Next

            Return False

        End Function

        Public Function DataPlanoIndexadorEValida(ByVal data As DateTime) As Boolean
            ' An unset DateTime holds Date.MinValue, so any later date counts as filled in.
            Return data > Date.MinValue
        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Valida Tipo De Seguro
        ''' </summary>
        ''' <param name="tipoDeSeguro">Tipo De Seguro</param>
        ''' <returns>Indica se as informações são válida</returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function TipoDeSeguroEstaValido(ByVal tipoDeSeguro As Enumeradores.EnumeradoresVenda.TipoDeSeguro) As Boolean
            ' Only the DFI and MIP insurance types are accepted.
            Return tipoDeSeguro = EnumeradoresVenda.TipoDeSeguro.DFI OrElse tipoDeSeguro = EnumeradoresVenda.TipoDeSeguro.MIP
        End Function

        ''' <summary>
        ''' Null and empty strings both count as not informed; whitespace alone counts as informed.
        ''' </summary>
        Public Function CapSeguroFoiInformado(ByVal capSeguro As String) As Boolean
            Return Not String.IsNullOrEmpty(capSeguro)
        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Valida se existe Seguro repetido
        ''' </summary>
        ''' <param name="listaSeguros">Lista De Seguro</param>
        ''' <returns>Indica se as informações são válidas</returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function ExisteSeguroRepetido(ByVal listaSeguros As List(Of ObjetosDeNegocio.Venda.Seguro)) As Boolean
            ' Declared without a type, so it is an Object; the loop below reads each group's Count
            ' through late binding at run time.
            Dim seguroAgrupadosPorTipo

            ' One entry or none cannot repeat, so False is returned before grouping.
            If listaSeguros.Count <= 1 Then
                Return False
            End If

            ' Groups by insurance type only, so two DFI entries are a repeat even if their other
            ' data differ.
            seguroAgrupadosPorTipo = (From Seguro In listaSeguros
                                      Group By Seguro.TipoDeSeguro
                         Into Count()).ToList

            For Each seguro In seguroAgrupadosPorTipo
                If seguro.Count > 1 Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Existence is judged by at least one row from the company manager's key lookup.
        ''' </summary>
        Public Function EmpresaExiste(ByVal empresa As Short) As Boolean
            Dim comEmpresa As New GerEmpresas
            Dim existeEmpresa As Boolean

            Try
                existeEmpresa = comEmpresa.ConsultarEmpresaChave(empresa).RowCount >= 1

                Return existeEmpresa
            Catch ex As Exception
                ' Rethrows the original exception unchanged, keeping its stack trace, so the
                ' caller sees any failure of the lookup.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The result depends only on whether ConsultaContaCorrente returned an object; the rows of
        ''' the recordset are not inspected here.
        ''' </summary>
        Public Function ContaCorrenteExiste(ByVal empresa As Short, ByVal banco As Short, ByVal conta As String) As Boolean
            Dim rec As UAUADODB.Recordset

            Dim comBanco As New GerBanco

            rec = comBanco.ConsultaContaCorrente(empresa, banco, conta)

            If Not rec Is Nothing Then
                Return True
            End If

            Return False

        End Function

        Public Function ExisteCap(ByVal codigoCap As String, ByVal dominioCap As List(Of String)) As Boolean

            Dim repCap As New CAP
            ' A Nothing code returns False before the string extension is called on it.
            If codigoCap Is Nothing Then
                Return False
            Else
                ' The code is passed through CustomToUpper and trimmed, then matched exactly, so
                ' the domain list must hold codes in the form that extension produces.
                Return dominioCap.Contains(codigoCap.CustomToUpper.Trim())
            End If


        End Function

        ''' <summary>
        ''' Same rule as CapSeguroFoiInformado: null or empty means not informed.
        ''' </summary>
        Public Function FoiInformadoCap(ByVal cap As String) As Boolean
            Return Not String.IsNullOrEmpty(cap)
        End Function

        ''' <summary>
        ''' DateDiff counts from the reference date to the parameter date, so a result of zero or
        ''' more means the parameter date is not before the reference in the given unit.
        ''' </summary>
        Public Function DataReferenciaMaiorIgualQueParametro(ByVal dataReferencia As Date, ByVal dataParametro As Date, ByVal intervalo As Microsoft. _
              VisualBasic.DateInterval) As Boolean
            Try
                ' Time parts are dropped first. Example: reference 10 Jan, parameter 15 Jan, Day
                ' interval: DateDiff is 5 and the result is True. With Month, 31 Jan to 1 Feb
                ' already counts as 1.
                Return DateDiff(intervalo, dataReferencia.Date, dataParametro.Date) >= 0

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function DataReferenciaMaiorQueParametro(ByVal dataReferencia As Date, ByVal dataParametro As Date, ByVal intervalo As Microsoft. _
              VisualBasic.DateInterval) As Boolean
            Try
                ' Strict form: the parameter must fall in a later unit. With Day, the same day
                ' gives 0 and returns False.
                Return DateDiff(intervalo, dataReferencia.Date, dataParametro.Date) > 0

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Zero counts as valid.
        ''' </summary>
        Public Function ValorMaiorOuIgualZero(ByVal valor As Decimal) As Boolean
            Return valor >= 0
        End Function

        ''' <summary>
        ''' Zero fails; only strictly positive values pass.
        ''' </summary>
        Public Function ValorMaiorQueZero(ByVal valor As Decimal) As Boolean
            Return valor > 0
        End Function

        ''' <summary>
        ''' Treats a date as filled only when it has a value, is neither midnight-only nor
        ''' Date.MinValue, and its year lies between 1900 and 2200 inclusive.
        ''' </summary>
        Public Function PreencheuData(ByVal dataParametro As Date?) As Boolean
            Dim teste As Boolean?

            ' Comparing a Nullable date yields a Nullable Boolean, so a Nothing date leaves teste
            ' as Nothing rather than False.
            teste = dataParametro = CDate("#12:00:00 AM#")

            ' Date.MinValue also marks an unset date; Equals on an empty Nullable returns False
            ' here, keeping the earlier result.
            teste = If(dataParametro.Equals(Date.MinValue), True, teste)

            ' A Nothing teste is not True, so an empty date falls through to the HasValue branch
            ' and still returns False.
            If teste = True Then
                Return False
            ElseIf Not dataParametro.HasValue Then
                Return False
            ElseIf dataParametro.Value.Year < 1900 Then
                Return False
            ElseIf dataParametro.Value.Year > 2200 Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function VendaEstaNaLista(ByVal venda As ObjetosDeNegocio.Venda.Venda, ByVal listaDeVendas As List(Of ObjetosDeNegocio.Venda.Venda)) As Boolean
            ' Uses the default equality of Venda, so the result depends on how that type defines
            ' Equals; VendaVinculadaEstaValida passes a new Venda that holds only Empresa, Obra
            ' and Numero.
            Return listaDeVendas.Contains(venda)
        End Function

        Public Function ValorRefenciaMaiorIgualQueValorParametro(ByVal valorReferencia As Decimal, ByVal valorParametro As Decimal) As Boolean
            Return valorReferencia >= valorParametro
        End Function

        Public Function ValorRefenciaMaiorQueValorParametro(ByVal valorReferencia As Decimal, ByVal valorParametro As Decimal) As Boolean
            Return valorReferencia > valorParametro
        End Function

        ''' <summary>
        ''' Declared without a return type, so the Boolean comparison is returned boxed as an
        ''' Object.
        ''' </summary>
        Public Function ValorReferenciaIgualValorParametro(ByVal valorReferencia As Decimal, ByVal valorParametro As Decimal)
            Return valorReferencia = valorParametro
        End Function

        ''' <summary>
        ''' A resale (Revenda) must carry a strictly positive service value; every other sale type
        ''' passes without looking at the value.
        ''' </summary>
        Public Function RevendaExisteValorDePrestacaoDeServico(ByVal TipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda, ByVal valor As Decimal) As Boolean
            Dim retornaTrue As Boolean = False

            If TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.Revenda Then
                If Me.ValorMaiorQueZero(valor) Then
                    retornaTrue = True
                End If
            ElseIf TipoDeVenda <> Enumeradores.EnumeradoresVenda.TipoDeVenda.Revenda Then
                retornaTrue = True
            End If

            Return retornaTrue
        End Function

        Public Function ContemNoEnumerador(ByVal item As Integer, ByVal enumerador As Type) As Boolean
            ' The helper turns the enum type into a list of its integer values, and the item must
            ' be one of them; for an enum with values 0, 1 and 2, item 3 fails.
            Return Utilitarios.Funcoes.ConverterEnumeradorParaListaDeInteiros(enumerador).Contains(item)
        End Function

        ''' <summary>
        ''' The three rental kinds count as rental sales; Venda, Revenda and TransacaoFinanceira do
        ''' not.
        ''' </summary>
        Public Function ValidaVendaDoTipoAluguel(ByVal TipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            If TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.Aluguel OrElse TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.AluguelGarantido _
                OrElse TipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.AluguelShopping Then
                Return True
            End If

            Return False
        End Function

        Public Function TipoRecebimentoValido(ByVal TipoRecebimento As String) As Boolean

            ' Accepts exactly one of the letters B, C, D, E or T in either case; surrounding
            ' spaces make it fail, and a Nothing argument throws when Equals is called on it.
            If TipoRecebimento.Equals("B") OrElse
               TipoRecebimento.Equals("b") OrElse
               TipoRecebimento.Equals("C") OrElse
               TipoRecebimento.Equals("c") OrElse
               TipoRecebimento.Equals("D") OrElse
               TipoRecebimento.Equals("d") OrElse
               TipoRecebimento.Equals("E") OrElse
               TipoRecebimento.Equals("e") OrElse
               TipoRecebimento.Equals("T") OrElse
               TipoRecebimento.Equals("t") Then

                Return True
            End If

            Return False
        End Function

        Public Function ExisteTipoRecebimentoPontuacao(ByVal tipoRecebimentoPontuacao As EnumeradoresVenda.TipoRecebimentoPontuacao) As Boolean
            ' Nenhum is not listed, so a scoring receipt type of Nenhum fails this check.
            If tipoRecebimentoPontuacao.Equals(EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia) OrElse
               tipoRecebimentoPontuacao.Equals(EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso) OrElse
               tipoRecebimentoPontuacao.Equals(EnumeradoresVenda.TipoRecebimentoPontuacao.DescontoTotal) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Every value other than Nenhum, including values that ExisteTipoRecebimentoPontuacao
        ''' rejects, makes the discount group required.
        ''' </summary>
        Public Function GrupoDescontoPontuacaoEhObrigatorio(ByVal tipoRecebimentoPontuacao As EnumeradoresVenda.TipoRecebimentoPontuacao) As Boolean
            If tipoRecebimentoPontuacao = EnumeradoresVenda.TipoRecebimentoPontuacao.Nenhum Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' When annual interest is charged, amortization must be Nenhuma or Simples and the second
        ''' interest rate must be exactly zero; when it is not charged the rule does not apply and
        ''' True is returned.
        ''' </summary>
        Public Function ValideRegraParcelaDeVendaComJurosAnual(ByVal cobrarJurosAnuais As Enumeradores.EnumeradoresVenda.SimNao, ByVal amortizacao As Enumeradores. _
              EnumeradoresVenda.TipoDeAmortizacao, ByVal seguntaTaxaDeJuros As Double) As Boolean
            Dim resultado As Boolean = True

            If cobrarJurosAnuais = Enumeradores.EnumeradoresVenda.SimNao.Sim Then
                ' Example: Sim with Price fails at once; Sim with Simples and a second rate of 0.5
                ' fails on the rate.
                resultado = (amortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Nenhuma OrElse amortizacao = Enumeradores.EnumeradoresVenda. _
                      TipoDeAmortizacao.Simples) AndAlso seguntaTaxaDeJuros = 0
            End If

            Return resultado
        End Function

        Public Function ValidarTipoDeCustasEmParcelasDeCusta(ByVal tipoDeCusta As Integer, ByVal listaDeTiposDeCustas As List(Of Integer)) As Boolean
            ' Counting the filtered items tests membership; the whole list is scanned even after
            ' the first match.
            Return (From CodigoTipo In listaDeTiposDeCustas
                    Where CodigoTipo = tipoDeCusta).Count > 0
        End Function

        Public Function ValidarRepasseDeLocadorEmParcelasDeCusta(ByVal repassarCustaLocador As EnumeradoresVenda.SimNao) As Boolean
            ' Accepts only the two members of SimNao; the other Sim-or-Nao flag checks of cost
            ' parcels below use the same test.
            Return repassarCustaLocador = EnumeradoresVenda.SimNao.Nao OrElse repassarCustaLocador = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarOrigemDaParcelaDeCusta(ByVal origemDaCusta As EnumeradoresVenda.OrigemCusta) As Boolean
            ' Only Nenhum and Administracao are accepted as the origin of a cost parcel.
            Return origemDaCusta = EnumeradoresVenda.OrigemCusta.Nenhum OrElse origemDaCusta = EnumeradoresVenda.OrigemCusta.Administracao
        End Function

        Public Function ValidarCobrancaDeTaxaAdministracaoEmParcelasDeCusta(ByVal cobrarTaxaAdministracao As EnumeradoresVenda.SimNao) As Boolean
            Return cobrarTaxaAdministracao = EnumeradoresVenda.SimNao.Nao OrElse cobrarTaxaAdministracao = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarCobranacaDeMultaEmParcelasDeCusta(ByVal cobrarMulta As EnumeradoresVenda.SimNao) As Boolean
            Return cobrarMulta = EnumeradoresVenda.SimNao.Nao OrElse cobrarMulta = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarCobrancaDeJurosAtrasoEmParcelasDeCusta(ByVal cobrarJurosAtraso As EnumeradoresVenda.SimNao) As Boolean
            Return cobrarJurosAtraso = EnumeradoresVenda.SimNao.Nao OrElse cobrarJurosAtraso = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarCobrancaDeImpostoEmParcelasDeCusta(ByVal cobrarImposto As EnumeradoresVenda.SimNao) As Boolean
            Return cobrarImposto = EnumeradoresVenda.SimNao.Nao OrElse cobrarImposto = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarCobrancaDeCorrecaoEmParcelasDeCustas(ByVal cobrarCorrecao As EnumeradoresVenda.SimNao) As Boolean
            Return cobrarCorrecao = EnumeradoresVenda.SimNao.Nao OrElse cobrarCorrecao = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarTipoSeguroEmParcelasDeSeguro(ByVal tipoSeguro As Enumeradores.EnumeradoresVenda.TipoDeSeguro?) As Boolean
            ' A Nothing type makes both comparisons Nothing, which the If operator takes as False,
            ' so an unset type returns False.
            Return If(tipoSeguro = Enumeradores.EnumeradoresVenda.TipoDeSeguro.DFI, True, If(tipoSeguro = Enumeradores.EnumeradoresVenda.TipoDeSeguro.MIP, True, False))
        End Function

        ''' <summary>
        ''' With pro-rata interest off, any amortization passes; with it on, only Simples, Gradiente
        ''' or Price pass, so Sim with SAC fails.
        ''' </summary>
        Public Function ValidarRegraUtilizacaoCobrancaJurosProRata(ByVal amortizacao As Enumeradores.EnumeradoresVenda.TipoDeAmortizacao, ByVal cobrarJurosProRata As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            If cobrarJurosProRata = Enumeradores.EnumeradoresVenda.SimNao.Nao Then
                Return True
            ElseIf amortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Simples OrElse amortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Gradiente OrElse amortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Price Then
                Return True
            End If

            Return False

        End Function

        Public Function ValidarCobrancaJurosProRataPrimeiroMes(ByVal cobrarJurosProRataPrimeiroMes As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            Return cobrarJurosProRataPrimeiroMes = EnumeradoresVenda.SimNao.Nao OrElse cobrarJurosProRataPrimeiroMes = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarQuantidadeDeDiasDeCarenciaAtraso(ByVal diasDeCarencia As Integer) As Boolean
            ' Grace days must lie between 0 and 999 inclusive; 1000 fails.
            Return (ValorMaiorOuIgualZero(diasDeCarencia) AndAlso diasDeCarencia < 1000)
        End Function

        Public Function ValidarCobrancaJurosProRata(ByVal cobrarJurosProRata As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            Return cobrarJurosProRata = EnumeradoresVenda.SimNao.Sim OrElse cobrarJurosProRata = EnumeradoresVenda.SimNao.Nao
        End Function

        ''' <summary>
        ''' For Price and SAC only, the first parcel of the group must fall on or after the start
        ''' date of the second interest rate; other amortizations pass unchecked.
        ''' </summary>
        Public Function ValidarDataDeInicioDaParcelaComDataSegundoJuros(ByVal amortizacao As Enumeradores.EnumeradoresVenda.TipoDeAmortizacao, ByVal dataDaPrimeiraParcelaDoGrupo As Date, ByVal dataInicioSegundoJuros As Date) As Boolean
            Dim resultado As Boolean = True

            If amortizacao = EnumeradoresVenda.TipoDeAmortizacao.Price OrElse amortizacao = EnumeradoresVenda.TipoDeAmortizacao.SAC Then
                ' Reference is the second-interest start and parameter the first parcel date:
                ' second interest from 1 Mar with first parcel on 5 Mar passes, with first parcel
                ' on 28 Feb fails.
                resultado = DataReferenciaMaiorIgualQueParametro(dataInicioSegundoJuros, dataDaPrimeiraParcelaDoGrupo, DateInterval.Day)
            End If

            Return resultado
        End Function

        Public Function ValidarDataPrimeiroJurosComDataSegundoJuros(ByVal dataInicioPrimeiroJuros As Date, ByVal dataInicioSegundoJuros As Date) As Boolean
            ' The second interest must start in a later calendar month: 15 Mar then 1 Apr passes,
            ' while 1 Mar then 31 Mar fails because the month count is 0.
            Return DataReferenciaMaiorQueParametro(dataInicioPrimeiroJuros.Date, dataInicioSegundoJuros.Date, DateInterval.Month)
        End Function

        Public Function PlanoIndexadorExisteNaVenda(ByVal grupoPlanoIndexadoDaParcela As Short, ByVal listaDePlanosIndexadores As List(Of ObjetosDeNegocio.Venda.PlanoIndexadorDaVenda)) As Boolean
            ' True when any indexing plan of the sale has the parcel's group number.
            Return (From NumeroDoGrupo In listaDePlanosIndexadores
                    Where NumeroDoGrupo.Grupo = grupoPlanoIndexadoDaParcela).Count > 0
        End Function

        Public Function GrupoPlanoIndexadorValido(ByVal grupoPlanoIndexadoDaParcela As Short)
            ' Only group 1 is accepted; the return type is undeclared, so the Boolean comes back
            ' as an Object.
            Return grupoPlanoIndexadoDaParcela = 1
        End Function

        Public Function ValidarCobrancaDeJurosNaDataDeInicioDeJurosPriceSac(ByVal tipoAmortizacao As Enumeradores.EnumeradoresVenda.TipoDeAmortizacao, ByVal cobrarJurosDataDeInicioJuros As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            ' Charging interest on the interest start date requires Price or SAC; with the flag at
            ' Nao any amortization passes.
            Return cobrarJurosDataDeInicioJuros = EnumeradoresVenda.SimNao.Nao OrElse tipoAmortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Price OrElse tipoAmortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.SAC
        End Function

        Public Function ValidarPreenchimentoCobrancaDeJurosNaDataDeInicioDeJuros(ByVal cobrarJurosDataDeInicioJuros As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            Return cobrarJurosDataDeInicioJuros = EnumeradoresVenda.SimNao.Nao OrElse cobrarJurosDataDeInicioJuros = EnumeradoresVenda.SimNao.Sim
        End Function

        Public Function ValidarAmortizacaoDoBeginEnd(ByVal tipoAmortizacao As Enumeradores.EnumeradoresVenda.TipoDeAmortizacao, ByVal referenciaDeAmortizacaoBeginEnd As EnumeradoresVenda.ReferenciaDeAmortizacao) As Boolean
            ' TipoEnd is always accepted; any other begin/end reference requires Price
            ' amortization.
            Return referenciaDeAmortizacaoBeginEnd = EnumeradoresVenda.ReferenciaDeAmortizacao.TipoEnd OrElse tipoAmortizacao = EnumeradoresVenda.TipoDeAmortizacao.Price
        End Function

        Public Function ValidarPreenchimentoBeginEndDaParcela(ByVal referenciaDeAmortizacaoBeginEnd As EnumeradoresVenda.ReferenciaDeAmortizacao) As Boolean
            ' Only Nenhum and TipoEnd can be filled in on a parcel.
            Return referenciaDeAmortizacaoBeginEnd = EnumeradoresVenda.ReferenciaDeAmortizacao.Nenhum OrElse referenciaDeAmortizacaoBeginEnd = EnumeradoresVenda.ReferenciaDeAmortizacao.TipoEnd
        End Function

        Public Function TipoDaParcelaExiste(ByVal tipoDaParcela As String, ByVal colecaoTipoCategoriaParcela As Dictionary(Of String, Nullable(Of Byte))) As Boolean
            ' The parcel type is normalized with CustomToUpper and Trim before the key lookup, so
            ' the dictionary keys must already be in that form.
            Return colecaoTipoCategoriaParcela.ContainsKey(tipoDaParcela.CustomToUpper.Trim())
        End Function

        ''' <summary>
        ''' Returns True when every parcel key is unique, the opposite polarity of the
        ''' Existe...Repetido methods.
        ''' </summary>
        Public Function ChaveDaParcelaEUnica(ByVal listaParcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            Dim parcelasAgrupadasPorNumeroETipoDaParcela

            If listaParcelas.Count <= 1 Then
                Return True
            End If

            ' The key is the triple NumeroParcela, NumeroParcelaGeral and TipoParcela; two parcels
            ' numbered 1 of general 1 and type P are duplicates, while type P and type R are not.
            parcelasAgrupadasPorNumeroETipoDaParcela = (From parcela In listaParcelas
                                                        Group By parcela.NumeroParcela,
                                                            parcela.NumeroParcelaGeral,
                                                            parcela.TipoParcela Into Count()).ToList

            For Each parcela In parcelasAgrupadasPorNumeroETipoDaParcela
                If parcela.Count > 1 Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Function ValideExisteIndiceDaParcela(ByVal codigoDoIndice As String, ByVal listaDeIndices As List(Of String)) As Boolean
            ' Requires exactly one match, so an index that appears twice in the list fails; the
            ' input is normalized again for each list item.
            Return (From Indices In listaDeIndices
                    Where Indices = codigoDoIndice.CustomToUpper.Trim()).Count = 1
        End Function

        Public Function ValideExisteMeioDeRecebimentoDaParcela(ByVal codigoMeioRecebimento As Integer, ByVal listaMeioRec As List(Of Integer)) As Boolean
            ' Plain membership test on integer codes of receipt means.
            Return (From CodigoMeioRec In listaMeioRec
                    Where CodigoMeioRec = codigoMeioRecebimento).Count > 0
        End Function

        Public Function ValideExisteClienteCobrancaDaParcela(ByVal codigoClienteCobranca As Integer, ByVal listaClienteCobranca As List(Of Integer)) As Boolean
            ' Membership test on integer codes of billing clients.
            Return (From CodigoCliCobr In listaClienteCobranca
                    Where CodigoCliCobr = codigoClienteCobranca).Count > 0
        End Function

        Public Function ValideExisteConfiguracaoBancaria(ByVal codigoConfiguracaoBancaria As Integer, ByVal listaDeConfiguracoesBancarias As List(Of Integer)) As Boolean
            ' Membership test on integer codes of bank configurations.
            Return (From CodigoConfigucao In listaDeConfiguracoesBancarias
                    Where CodigoConfigucao = codigoConfiguracaoBancaria).Count > 0
        End Function

        Public Function ValideExisteFrequenciaDeVencimento(ByVal frequenciaDeVencimento As String, ByVal listaDeFrequenciaDeVencimento As List(Of String)) As Boolean
            ' Only the input is normalized; the list entries are compared as given, so they must
            ' already be in the normalized form.
            Return (From CodigoFrequencia In listaDeFrequenciaDeVencimento
                    Where CodigoFrequencia = frequenciaDeVencimento.CustomToUpper().Trim()).Count > 0
        End Function

        ''' <summary>
        ''' Verifica se é tipo de amortizacao válida: vazio, Price, SAC, Simples
        ''' </summary>
        ''' <param name="tipoAmortizacao">Tipo Amortizacao</param>
        Public Function ValidePreenchimentoAmortizacaoDaParcela(ByVal tipoAmortizacao As Enumeradores.EnumeradoresVenda.TipoDeAmortizacao) As Boolean
            ' Gradiente is not accepted here even though the pro-rata interest rule allows it.
            Return tipoAmortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Nenhuma OrElse tipoAmortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Price OrElse tipoAmortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.SAC OrElse tipoAmortizacao = Enumeradores.EnumeradoresVenda.TipoDeAmortizacao.Simples
        End Function

        ''' <summary>
        ''' The cost-discount total must equal the sum of the cost-discount amounts on the receipts;
        ''' two empty lists both sum to 0 and pass.
        ''' </summary>
        Public Function ValidarValorDescontoCustas(ByVal listaDescontoCustas As List(Of ObjetosDeNegocio.Venda.DescontoDeCustas),
                                                   ByVal listaDeRecebimentos As List(Of ObjetosDeNegocio.Venda.Recebimento)) As Boolean
            Dim valorTotalDescontoDeCusta As Object
            Dim valorTotalDaDiferencaDeCusta As Object

            ' Example: discounts of 30 and 20 total 50, matching receipts with 25 and 25.
            valorTotalDescontoDeCusta = (From DescontoCusta In listaDescontoCustas
                                        Select DescontoCusta.Valor).Sum()

            valorTotalDaDiferencaDeCusta = (From recebimento In listaDeRecebimentos
                                           Select recebimento.ValorPercentualDoDescontoDeCustas).Sum()

            ' Both totals are held in Object variables, so the equality is evaluated by late
            ' binding at run time.
            Return valorTotalDescontoDeCusta = valorTotalDaDiferencaDeCusta

        End Function

        ''' <summary>
        ''' Only receipts marked Depositado = Sim count, and their total must equal the confirmed
        ''' amount on the parcel.
        ''' </summary>
        Public Function ValidarValorDescontoDeCustaConfirmado(ByVal valorDescontoDeCustaConfirmadoNaParcela As Decimal,
                                                              ByVal listaDeRecebimentos As List(Of ObjetosDeNegocio.Venda.Recebimento)) As Boolean
            Dim valorTotalDaDiferencaDeCustaConfirmado As Object
            Dim listaDeRecebimento As IEnumerable(Of ObjetosDeNegocio.Venda.Recebimento)

            ' The filter query is deferred and runs when Sum enumerates it on the next statement.
            listaDeRecebimento = From recebimento In listaDeRecebimentos
                                 Where recebimento.Depositado = EnumeradoresVenda.SimNao.Sim

            valorTotalDaDiferencaDeCustaConfirmado = (From recebimento In listaDeRecebimento
                                                      Select recebimento.ValorPercentualDoDescontoDeCustas).Sum()

            ' Example: deposited receipts of 10 and 15 plus an undeposited one of 5 give 25, which
            ' must equal the parcel value.
            Return valorDescontoDeCustaConfirmadoNaParcela = valorTotalDaDiferencaDeCustaConfirmado

        End Function

        ''' <summary>
        ''' Tax counterpart of ValidarValorDescontoCustas: total tax discounts must equal the
        ''' tax-discount amounts summed over all receipts.
        ''' </summary>
        Public Function ValidarValorDescontoDeImposto(ByVal listaDeDescontosDeImposto As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto),
                                                      ByVal listaDeRecebimentos As List(Of ObjetosDeNegocio.Venda.Recebimento)) As Boolean
            Dim valorTotalDeDescontoParaAReceber As Object
            Dim valorTotalDaDiferencaDeImposto As Object

            valorTotalDeDescontoParaAReceber = (From DescontoImposto In listaDeDescontosDeImposto
                                                Select DescontoImposto.ValorDoDescontoDeImposto).Sum()

            valorTotalDaDiferencaDeImposto = (From recebimento In listaDeRecebimentos
                                             Select recebimento.ValorPercentualDoDescontoDeImposto).Sum()

            Return valorTotalDeDescontoParaAReceber = valorTotalDaDiferencaDeImposto

        End Function

        ''' <summary>
        ''' Tax counterpart of ValidarValorDescontoDeCustaConfirmado: only deposited receipts are
        ''' summed.
        ''' </summary>
        Public Function ValidarValorDescontoDeImpostoConfirmado(ByVal valorDescontoDeImpostoConfirmadoNaParcela As Decimal,
                                                                ByVal listaDeRecebimentos As List(Of ObjetosDeNegocio.Venda.Recebimento)) As Boolean
            Dim valorTotalDaDiferencaDeImpostoConfirmado As Object
            Dim listaDeRecebimento As IEnumerable(Of ObjetosDeNegocio.Venda.Recebimento)

            ' Depositado = Sim is the same filter as in the cost version.
            listaDeRecebimento = From recebimento In listaDeRecebimentos
                                 Where recebimento.Depositado = EnumeradoresVenda.SimNao.Sim

            valorTotalDaDiferencaDeImpostoConfirmado = (From recebimento In listaDeRecebimento
                                                        Select recebimento.ValorPercentualDoDescontoDeImposto).Sum()

            Return valorDescontoDeImpostoConfirmadoNaParcela = valorTotalDaDiferencaDeImpostoConfirmado

        End Function

        ''' <summary>
        ''' The parcel's tax discount must equal the sum of the listed tax discounts; an empty list
        ''' requires a parcel value of 0.
        ''' </summary>
        Public Function ValidarValorDescontoDeImpostoAReceber(ByVal valorDescontoDeImpostoNaParcela As Decimal,
                                                               ByVal listaDeDescontosDeImposto As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)) As Boolean
            Dim valorTotalDeDescontoParaAReceber As Object

            valorTotalDeDescontoParaAReceber = (From DescontoImposto In listaDeDescontosDeImposto
                                                Select DescontoImposto.ValorDoDescontoDeImposto).Sum()

            Return valorDescontoDeImpostoNaParcela = valorTotalDeDescontoParaAReceber

        End Function
        ''' <summary>
        ''' The parcel's cost discount must equal the sum of the listed cost discounts; an empty
        ''' list requires 0.
        ''' </summary>
        Public Function ValidarValorDescontoCustasAReceber(ByVal valorDescontoCustaNaParcela As Decimal,
                                                               ByVal listaDescontoCustas As List(Of ObjetosDeNegocio.Venda.DescontoDeCustas)) As Boolean
            Dim valorTotalDeDescontoCusta As Object

            valorTotalDeDescontoCusta = (From DescontoCusta In listaDescontoCustas
                                         Select DescontoCusta.Valor).Sum()


            Return valorDescontoCustaNaParcela = valorTotalDeDescontoCusta

        End Function
        ''' <summary>
        ''' Only an unreceived parcel (Nao) must carry an extension date; received parcels and any
        ''' other flag value pass.
        ''' </summary>
        Public Function DataDeProrrogacaoEstaPreenchidaParaParcelaAReceber(ByVal dataDeProrrogação As Date?, ByVal parcelaRecebida As EnumeradoresVenda.SimNao) As Boolean
            If parcelaRecebida.Equals(EnumeradoresVenda.SimNao.Nao) Then
                Return dataDeProrrogação.HasValue
            End If

            Return True
        End Function
        ''' <summary>
        ''' All-or-nothing rule over the group: either every parcel specifies the first-parcel date
        ''' or none does; a mix fails.
        ''' </summary>
        Public Function validaDataPrimeiraParcelaGrupoDeParcelas(ByVal listaParcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean

            ' With one parcel or none there can be no mix.
            If listaParcelas.Count <= 1 Then
                Return True
            End If

            Dim temDataPreenchida As Boolean = False
            Dim temDataVazia As Boolean = False
            For Each parcela As ObjetosDeNegocio.Venda.Parcela In listaParcelas
                ' Each flag is set once, on the first parcel that shows that case.
                If parcela.DataPrimeiraParcelaGrupoSpecified And temDataPreenchida = False Then
                    temDataPreenchida = True
                End If
                If Not parcela.DataPrimeiraParcelaGrupoSpecified And temDataVazia = False Then
                    temDataVazia = True
                End If
            Next
            ' With at least two parcels one flag is always set, so equal flags mean both cases
            ' occurred: both set gives False, one set gives True.
            Return Not temDataPreenchida = temDataVazia
        End Function
        ''' <summary>
        ''' Same all-or-nothing rule for the group total, with zero taken as not informed: totals
        ''' 12, 12, 0 fail, while 12, 12 or 0, 0 pass.
        ''' </summary>
        Public Function validaTotalParcelasDoGrupo(ByVal listaParcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            If listaParcelas.Count <= 1 Then
                Return True
            End If

            ' Flags for a non-zero total and a zero total, each set at most once.
            Dim temTotal As Boolean = False
            Dim naoTemTotal As Boolean = False
            For Each parcela As ObjetosDeNegocio.Venda.Parcela In listaParcelas
                If Not parcela.TotalParcelasDoGrupo.Equals(0) And temTotal = False Then
                    temTotal = True
                End If
                If parcela.TotalParcelasDoGrupo.Equals(0) And naoTemTotal = False Then
                    naoTemTotal = True
                End If
            Next
            Return Not temTotal = naoTemTotal
        End Function

        ''' <summary>
        ''' Same rule again for the informed group total field.
        ''' </summary>
        Public Function ValidaTotalParcelasDoGrupoInformado(ByVal listaParcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            If listaParcelas.Count <= 1 Then
                Return True
            End If

            Dim temTotal As Boolean = False
            Dim naoTemTotal As Boolean = False
            For Each parcela As ObjetosDeNegocio.Venda.Parcela In listaParcelas
                ' A zero informed total counts as absent, exactly as in
                ' validaTotalParcelasDoGrupo.
                If Not parcela.TotalParcelasDoGrupoInformado.Equals(0) And temTotal = False Then
                    temTotal = True
                End If
                If parcela.TotalParcelasDoGrupoInformado.Equals(0) And naoTemTotal = False Then
                    naoTemTotal = True
                End If
            Next
            Return Not temTotal = naoTemTotal
        End Function

        Public Function ParcelaTemCategoria(ByVal tipoDaParcela As String, ByVal colecaoTipoCategoriaParcela As Dictionary(Of String, Nullable(Of Byte))) As Boolean
            ' TryGetValue leaves categoria as Nothing when the key is missing, so a missing type
            ' and a type mapped to Nothing both return False.
            Dim categoria As Nullable(Of Byte)

            ' The type is normalized the same way as in TipoDaParcelaExiste before the lookup.
            colecaoTipoCategoriaParcela.TryGetValue(tipoDaParcela.CustomToUpper.Trim(), categoria)

            Return categoria.HasValue

        End Function


#Region " Cliente Da Venda "
        Public Function PercentualDoTitularDaVendaEstaValido(ByVal percentualDoTitular As Double) As Boolean
            ' The holder's share must be between 0.01 and 100 inclusive; 0 and 100.5 fail.
            Return (percentualDoTitular >= 0.01 AndAlso percentualDoTitular <= 100)
        End Function

        Public Function TipoDeClienteEstaValido(ByVal tipoDeCliente As Enumeradores.EnumeradoresVenda.TipoDeCliente) As Boolean
            ' Only Avalista, NaoTitular and Titular are accepted.
            Return tipoDeCliente = Enumeradores.EnumeradoresVenda.TipoDeCliente.Avalista OrElse tipoDeCliente = Enumeradores.EnumeradoresVenda.TipoDeCliente.NaoTitular OrElse tipoDeCliente = Enumeradores.EnumeradoresVenda.TipoDeCliente.Titular
        End Function

        ''' <summary>
        ''' The clients' shares must add up to exactly 100; for example 60 plus 40 passes, while
        ''' three shares of 33.33 give 99.99 and fail.
        ''' </summary>
        Public Function PercentualTotalClientesDaVendaEstaValido(ByVal listaClientes As List(Of ObjetosDeNegocio.Venda.ClienteDaVenda)) As Boolean
            Dim percentual As Decimal

            percentual = (From Cliente In listaClientes
                          Select Cliente.PercentualDoTitular).Sum()

            Return percentual = 100
        End Function

        Public Function ExisteClienteRepetido(ByVal listaClientes As List(Of ObjetosDeNegocio.Venda.ClienteDaVenda)) As Boolean

            Dim ClientesAgrupadosPorCodigo

            ' Only a list of exactly one client short-circuits; an empty list goes on to the
            ' grouping, which yields no groups, so it returns False as well.
            If (listaClientes.Count.Equals(1)) Then
                Return False
            End If

            ' Groups by client code; the same client listed twice, even with different shares, is
            ' a repeat.
            ClientesAgrupadosPorCodigo = (From Cliente In listaClientes
                                   Group By Cliente.CodigoCliente
                                   Into Count()).ToList

            For Each clienteTotalizado In ClientesAgrupadosPorCodigo
                If clienteTotalizado.Count > 1 Then
                    Return True
                End If
            Next


            Return False

        End Function
#End Region

#Region " Produtos "
        ''' <summary>
        ''' The product must exist as a PrdSrv row with that code.
        ''' </summary>
        Public Function ProdutoExiste(ByVal codigoProduto As Integer) As Boolean
            Dim repPrdsvc As New PrdSrv
            repPrdsvc.LoadByPrimaryKey(codigoProduto)

            Return repPrdsvc.RowCount > 0

        End Function
        Public Function PersonalizacaoExiste(ByVal empresa As Short, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer) As Boolean
            Dim repUnidadePer As New UnidadePer
            ' The key order is company, personalization, product, unlike the parameter order.
            repUnidadePer.LoadByPrimaryKey(empresa, codigoPersonalizacao, codigoProduto)

            Return repUnidadePer.RowCount > 0
        End Function

        Public Function PersonalizacaoEstaComObraCerta(ByVal empresa As Short, ByVal obra As String, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer) As Boolean
            Dim repUnidadePer As New UnidadePer
            repUnidadePer.LoadByPrimaryKey(empresa, codigoPersonalizacao, codigoProduto)

            ' The unit must exist and its obra must match after CustomToUpper is applied to both
            ' sides.
            Return repUnidadePer.RowCount > 0 AndAlso repUnidadePer.GetInfoData.Obra_unid.CustomToUpper = obra.CustomToUpper

        End Function

        Public Function ExistePersonalizacaoDuplicada(ByVal listaProdutos As List(Of ObjetosDeNegocio.Venda.ItemDaVenda)) As Boolean

            Dim ProdutosAgrupadosPorCodigo

            ' One item or none cannot duplicate.
            If (listaProdutos.Count <= 1) Then
                Return False
            End If

            ' Items with personalization code -1 or -99 are left out, so only the other codes are
            ' checked for duplicates within the same product.
            ProdutosAgrupadosPorCodigo = (From Item In listaProdutos
                          Where Item.CodigoPersonalizacao <> -1 And Item.CodigoPersonalizacao <> -99
                          Group By Item.CodigoProduto, Item.CodigoPersonalizacao
                          Into Count()).ToList

            For Each produtoTotalizado In ProdutosAgrupadosPorCodigo
                If produtoTotalizado.Count > 1 Then
                    Return True
                End If
            Next


            Return False

        End Function

        ''' <summary>
        ''' A unit is available when it exists and its sold status is none of the blocking statuses;
        ''' a unit sold by rights assignment is blocked only when the sale comes from an import.
        ''' </summary>
        Public Function PersonalizacaoEstaDisponivel(empresa As Short, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer, OrigemImportacao As Boolean) As Boolean
            Dim repUnidadePer As New UnidadePer
            repUnidadePer.LoadByPrimaryKey(empresa, codigoPersonalizacao, codigoProduto)

            ' A missing unit is never available.
            If repUnidadePer.RowCount <= 0 Then
                Return False
            ElseIf repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.VendidaManualmente _
                OrElse repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.CanceladaPorManutencaoDoPlanejamento _
                OrElse repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.TransferenciaDeVendaNStRetencao _
                OrElse repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.TDFoutraUnidade _
                OrElse repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.TDFvendaCanceladaNstRetencao _
                OrElse repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.TDFcontratoNSTretencaoAtivo Then

                Return False

            ElseIf OrigemImportacao AndAlso repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.VendidaViaCessaoDeDireito Then

                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Sets the sold status of a unit and saves it; any exception is swallowed and reported
        ''' only as False, and True means Alter completed.
        ''' </summary>
        Public Function DefineStatusDaPersonalizacao(ByVal empresa As Short, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer, ByVal status As Enumeradores.EnumeradoresVenda.StatusDaPersonalizacao) As Boolean
            Try
                Dim repUnidadePer As New UnidadePer
                Dim unidadeInfo As New UnidadePerInfo
                repUnidadePer.LoadByPrimaryKey(empresa, codigoPersonalizacao, codigoProduto)
                unidadeInfo = repUnidadePer.GetInfoData()
                ' Int turns the enum into its numeric value before it is stored in the status
                ' field.
                unidadeInfo.Vendido_unid = Int(status)
                repUnidadePer.Alter(unidadeInfo)

            Catch ex As Exception
                Return False
            End Try

            Return True

        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Verifica se a persionalizacao está disponível para venda ou revendas
        ''' </summary>
        ''' <param name="empresa">Empresa</param>
        ''' <param name="codigoProduto">Codigo do produto</param>
        ''' <param name="codigoPersonalizacao">Codigo da personalzação</param>
        ''' <returns></returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function PersonalizacaoDacao(ByVal empresa As Short, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer) As Boolean
            ' True only when the unit exists and its status is DacaoEmPagamento.
            Dim repUnidadePer As New UnidadePer
            repUnidadePer.LoadByPrimaryKey(empresa, codigoPersonalizacao, codigoProduto)

            Return (repUnidadePer.RowCount > 0 AndAlso repUnidadePer.Vendido_unid = EnumeradorStatusUnidade.DacaoEmPagamento)

        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Verifica se a unidade pode ser vendida
        ''' </summary>
        ''' <param name="empresa">Empresa</param>
        ''' <param name="codigoProduto">Codigo do produto</param>
        ''' <param name="codigoPersonalizacao">Codigo da personalzação</param>
        ''' <returns></returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function PersonalizacaoPodeSerVendida(ByVal empresa As Short, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer) As Boolean
            ' The decision is delegated entirely to the personalization manager.
            Dim gerenciadorPersonalizacoes As New GerPersonalizacoes

            Return gerenciadorPersonalizacoes.ValidaSePodeVenderUnidade(empresa, codigoProduto, codigoPersonalizacao)
        End Function

        ''' <summary>
        ''' A plain Venda passes when the unit has no detail row; otherwise the detail row's
        ''' contract type must equal the sale type.
        ''' </summary>
        Public Function PersonalizacaoEstaComContratoCorreto(ByVal empresa As Short, ByVal codigoProduto As Integer, ByVal codigoPersonalizacao As Integer, ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Dim repUnidadeDetalhe As New UnidadeDetalhe
            repUnidadeDetalhe.LoadByPrimaryKey(empresa, codigoPersonalizacao, codigoProduto)

            ' Example: an Aluguel sale on a unit with no detail row fails, and a Venda on a unit
            ' whose detail says Aluguel also fails.
            Return (tipoDeVenda = Enumeradores.EnumeradoresVenda.TipoDeVenda.Venda AndAlso repUnidadeDetalhe.RowCount <= 0) OrElse (repUnidadeDetalhe.RowCount > 0 AndAlso repUnidadeDetalhe.GetInfoData().TipoContrato_udt = tipoDeVenda)
        End Function

        Public Function PercentualDeComissaoDaPersonalizacaoEstaValido(ByVal percentualComissao As Decimal) As Boolean
            ' The commission percentage must be at least 0 and strictly below 100.
            Return ValorMaiorOuIgualZero(percentualComissao) AndAlso percentualComissao < 100
        End Function

        Public Function PercentualDeComissaoEValorComissaoDoItemEstaoValidos(ByVal valorComissao As Decimal, ByVal percentualComissao As Decimal) As Boolean
            ' Both the value and the percentage must be strictly positive.
            Return ValorMaiorQueZero(valorComissao) AndAlso ValorMaiorQueZero(percentualComissao)
        End Function

        ''' <summary>
        ''' A performace da select para montar a chave de vendas foi vista como um fator a ser otimizado, para isso foi 
        ''' escolhido como solução a inserção da logica da chave dentro da aplicação para evitar a function e o order by no banco.
        ''' </summary>
        ''' <param name="rs"></param>
        ''' <returns></returns>
        Public Function MontarChaveListEmpObrNum(ByVal rs As Recordset) As String
            ' Builds the company-site-product key list from the first three columns of a
            ' recordset, skipping repeats as it goes.
            Dim listaChaveEmpObrNum As List(Of String) = New List(Of String)

            Try
                ' Reads the recordset to its end, so it is left at EOF for the caller.
                Do While Not rs.EOF
                    ' Appending an empty string turns each field value into a string, which the
                    ' key format below needs.
                    Dim chave As String = MontarChavePadraoFnListEmpObrNum(rs.Fields(0).Value & "", rs.Fields(1).Value & "", rs.Fields(2).Value & "")
                    ' Repeats are dropped here, so the later distinct pass finds nothing to
                    ' remove.
                    If Not listaChaveEmpObrNum.Contains(chave) Then
                        listaChaveEmpObrNum.Add(chave)
                    End If
                    rs.MoveNext()
                Loop

                Return RetornaChavesDaListaComoString(listaChaveEmpObrNum)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the same key string from the items of sales in memory; a Nothing or empty list
        ''' gives an empty string.
        ''' </summary>
        Public Function MontarChaveListEmpObrNum(ByVal listaDeVendas As List(Of ObjetosDeNegocio.Venda.Venda)) As String
            Dim listaChaveEmpObrNum As List(Of String) = New List(Of String)

            If listaDeVendas Is Nothing OrElse listaDeVendas.Count = 0 Then
                Return String.Empty
            End If

            For Each Venda In listaDeVendas
                For Each Produto In Venda.Itens
                    ' One key per item, with repeats allowed here; RetornaChavesDaListaComoString
                    ' removes them later.
                    listaChaveEmpObrNum.Add(MontarChavePadraoFnListEmpObrNum(Venda.Empresa & "", Venda.Obra & "", Produto.CodigoProduto & ""))
                Next
            Next

            Return RetornaChavesDaListaComoString(listaChaveEmpObrNum)

        End Function

        Private Function MontarChavePadraoFnListEmpObrNum(ByVal empresa As String, ByVal obra As String, ByVal numero As String) As String
            ' Key format company, dash, site, slash, number: company 1, site A10 and product 7
            ' give 1-A10/7.
            Return empresa & "-" & obra & "/" & numero
        End Function

        ''' <summary>
        ''' Joins keys into one string: none gives empty, a single distinct key is returned bare,
        ''' and several are each followed by a comma.
        ''' </summary>
        Private Function RetornaChavesDaListaComoString(ByRef listaChaves As List(Of String)) As String
            If listaChaves Is Nothing Then
                Return String.Empty
            End If
            If listaChaves.Count = 0 Then
                Return String.Empty
            End If
            If listaChaves.Count = 1 Then
                Return listaChaves(0)
            End If

            ' The list is passed ByRef, so the caller's variable is replaced by the distinct list.
            listaChaves = DistinctString(listaChaves)

            If listaChaves.Count = 1 Then
                Return listaChaves(0)
            End If

            ' For keys 1-A/2 and 1-A/3 the result is 1-A/2,1-A/3, with a trailing comma after the
            ' last key.
            Dim listaString As String = String.Empty
            For Each chave As String In listaChaves
                listaString &= chave & ","
            Next

            Return listaString
        End Function

        ''' <summary>
        ''' Removes repeats while keeping first-occurrence order; each Contains scans the output
        ''' list, so the cost grows with the square of the count.
        ''' </summary>
        Private Function DistinctString(ByVal listaOriginal As List(Of String)) As List(Of String)
            If listaOriginal Is Nothing OrElse listaOriginal.Count <= 1 Then
                Return listaOriginal
            End If

            Dim listaFinal As List(Of String) = New List(Of String)
            ' The first item is seeded, and the loop then skips it because Contains already finds
            ' it.
            listaFinal.Add(listaOriginal(0))
            For Each item In listaOriginal
                If Not listaFinal.Contains(item) Then
                    listaFinal.Add(item)
                End If
            Next

            Return listaFinal
        End Function

        ''' <summary>
        ''' Queries the planning rows with negative quantity for the listed keys, which the SQL
        ''' function fn_ListEmpObrNum splits on commas into company, site and number.
        ''' </summary>
        Private Function BuscarVPsNegativasNosProdutos(ByVal empresaObraProduto As String) As UAUADODB.Recordset
            Dim repPlanVen As New PlanVen
            Dim sql As String =
                String.Format(" SELECT *  " & vbCrLf &
                 " FROM   PlanVen  " & vbCrLf &
                 " INNER JOIN   fn_ListEmpObrNum('{0}', ',') AS EmpObraProduto  " & vbCrLf &
                 "    ON  PlanVen.Empresa_plv = EmpObraProduto.empresa  " & vbCrLf &
                 "    AND PlanVen.Obra_plv    = EmpObraProduto.obra  " & vbCrLf &
                 "    AND PlanVen.Prod_plv    = EmpObraProduto.Numero  " & vbCrLf &
                 " WHERE  qdade_plv < 0",
                               Replace(empresaObraProduto, "'", "''"))

            Return repPlanVen.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
        End Function
        ''' <summary>
        ''' Turns the negative planning rows for the key string into PlanVenInfo objects; it returns
        ''' Nothing, not an empty list, when there are no keys or no rows.
        ''' </summary>
        Public Function PreencherListaDeVpsNegativas(ByVal chavesEmpresaObraProduto As String) As List(Of Repositorio.PlanVenInfo)
            Dim listaVps As List(Of PlanVenInfo) = New List(Of PlanVenInfo)

            Try
                If chavesEmpresaObraProduto = String.Empty Then
                    Return Nothing
                End If
                ' One query covers every key, so it is run once per batch and
                ' ContratoDoProdutoPossuiVpsNegativas then filters in memory.
                Dim rsVps As Recordset = BuscarVPsNegativasNosProdutos(chavesEmpresaObraProduto)
                If rsVps.EOF Then
                    Return Nothing
                End If

                Do While Not rsVps.EOF
                    ' Only the six columns copied here are filled; the other PlanVenInfo members
                    ' keep their defaults.
                    Dim planejamento As PlanVenInfo = New PlanVenInfo()
                    planejamento.Empresa_plv = rsVps.Fields("Empresa_plv").Value
                    planejamento.Obra_plv = rsVps.Fields("Obra_plv").Value
                    planejamento.Mes_plv = rsVps.Fields("Mes_plv").Value
                    planejamento.Prod_plv = rsVps.Fields("Prod_plv").Value
                    planejamento.Contrato_plv = rsVps.Fields("Contrato_plv").Value
                    planejamento.Qdade_plv = rsVps.Fields("qdade_plv").Value
                    listaVps.Add(planejamento)
                    rsVps.MoveNext()
                Loop

            Catch ex As Exception
                Throw
            End Try

            Return listaVps
        End Function

        ''' <summary>
        ''' Looks up the negative planning rows of one product and contract; when any exist it
        ''' appends a header and one month line per row to mensagemErro and returns True.
        ''' </summary>
        Public Function ContratoDoProdutoPossuiVpsNegativas(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByRef listaDeVpsNegativas As List(Of PlanVenInfo), ByRef mensagemErro As List(Of String)) As Boolean
            Try

                ' A Nothing list, as PreencherListaDeVpsNegativas returns when nothing is
                ' negative, means no negative rows.
                If listaDeVpsNegativas Is Nothing Then
                    Return False
                End If

                Dim vps As List(Of PlanVenInfo) = New List(Of PlanVenInfo)

                ' Company, product and contract must match exactly, while the site is compared
                ' after CustomToUpper on both sides.
                vps = (From planejamento In listaDeVpsNegativas
                     Where planejamento.Empresa_plv = empresa And
                           planejamento.Obra_plv.CustomToUpper = obra.CustomToUpper And
                           planejamento.Prod_plv = produto And
                           planejamento.Contrato_plv = contrato
                    Select planejamento).ToList()

                If vps.Count > 0 Then
                    ' The four leading spaces indent the header, and the month lines below use
                    ' nine spaces so they show under it.
                    mensagemErro.Add("    " & String.Format("- Existem VP's negativas no planejamento do produto [{0}] na obra [{1}] do contrato [{2}] nos seguintes meses:", produto, obra, contrato))

                    For Each vp In vps
                        ' Each month is written as MM/yyyy, for example 03/2024.
                        mensagemErro.Add(String.Format("{0}Mês/Ano = {1} ", "         ", Format(vp.Mes_plv, "MM/yyyy")))
                    Next

                    Return True
                End If

                Return False

            Catch ex As Exception
                Throw
            End Try

        End Function
#End Region

#Region " Divulgação "

        ''' <summary>
        ''' An empty code returns False; otherwise the code must be in the given domain list.
        ''' </summary>
        Public Function CodigoDivulgacaoEstaValido(ByVal codigoDivulgacao As Integer?, ByVal dominioDivulgacao As List(Of Integer)) As Boolean
            If codigoDivulgacao.HasValue Then
                Return dominioDivulgacao.Contains(codigoDivulgacao.Value)
            End If
            Return False
        End Function

#End Region


#Region " Status "

        Public Function StatusDeCobrancaEstaValido(ByVal statusCobranca As Integer, ByVal dominioStatusCobranca As List(Of Integer)) As Boolean
            ' Plain membership in the domain list passed in by the caller.
            Return dominioStatusCobranca.Contains(statusCobranca)
        End Function

        Public Function StatusDaEscrituraEstaValido(ByVal statusEscritura As Integer, ByVal dominioStatusEscritura As List(Of Integer)) As Boolean
            ' Same membership check for the deed status.
            Return dominioStatusEscritura.Contains(statusEscritura)
        End Function

#End Region

#Region " Validação de datas "
        ''' <summary>
        ''' True when the sale date is earlier than the construction start date; note the key order
        ''' obra, empresa.
        ''' </summary>
        Public Function DataDaVendaEstaMenorDataInicioObra(ByVal empresa As Short, ByVal obra As String, ByVal dataDaVenda As DateTime) As Boolean
            Dim RepObras As New Obras
            RepObras.LoadByPrimaryKey(obra, empresa)

            ' Full DateTime values are compared, so time parts take part.
            Return dataDaVenda < RepObras.Dtini_obr
        End Function

#End Region

#Region " Banco "
        Public Function ExisteBanco(ByVal banco As Integer) As Boolean
            ' The bank must exist as a Bancos row with that code.
            Dim repBancos As New Bancos
            repBancos.LoadByPrimaryKey(banco)

            Return repBancos.RowCount > 0
        End Function

#End Region

#Region " Número da venda "

        ''' <summary>
        ''' A sale number is taken when it appears in the sales table or, failing that, in the
        ''' received-sales table; the second lookup runs only when the first finds nothing.
        ''' </summary>
        Public Function ExisteNumeroDaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As Boolean
            If ExisteNaTabelaVendas(empresa, obra, numeroDaVenda) Then
                Return True
            Else
                Return ExisteNaTabelaVendasRecebidas(empresa, obra, numeroDaVenda)
            End If
        End Function

        Public Function ExisteNaTabelaVendas(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As Boolean

            Try
                Dim repVendas As New Repositorio.Vendas
                ' Key order is company, number, obra.
                repVendas.LoadByPrimaryKey(empresa, numeroDaVenda, obra)

                Return repVendas.RowCount > 0
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ExisteNaTabelaVendasRecebidas(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As Boolean
            Try
                Dim repVendasRecebidas As New VendasRecebidas
                ' Same key order as the Vendas lookup.
                repVendasRecebidas.LoadByPrimaryKey(empresa, numeroDaVenda, obra)

                Return repVendasRecebidas.RowCount > 0
            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#Region " Status da venda "

        Public Function ExisteStatusDaVenda(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda) As Boolean
            ' Only Normal, Cancelada, Quitada and EmAcerto are accepted.
            Return status = EnumeradoresVenda.StatusDaVenda.Normal OrElse status = EnumeradoresVenda.StatusDaVenda.Cancelada OrElse status = EnumeradoresVenda.StatusDaVenda.Quitada OrElse status = EnumeradoresVenda.StatusDaVenda.EmAcerto
        End Function

        Public Function VendaEstaComStatusEmAcerto(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda, ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            ' True only for EmAcerto status on a Venda or Revenda; rental and financial sales
            ' return False.
            Return status = EnumeradoresVenda.StatusDaVenda.EmAcerto AndAlso (tipoDeVenda = EnumeradoresVenda.TipoDeVenda.Venda OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.Revenda)
        End Function

        Public Function PossuiParcelasAReceberParaVendaCanceladaOuQuitada(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda, ByVal listaparcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            ' For cancelled or paid-off sales, any parcel not marked received (Sim) returns True
            ' at once; other statuses always return False.
            If status = EnumeradoresVenda.StatusDaVenda.Cancelada OrElse status = EnumeradoresVenda.StatusDaVenda.Quitada Then
                For Each parcela As ObjetosDeNegocio.Venda.Parcela In listaparcelas
                    If parcela.ParcelaRecebida <> EnumeradoresVenda.SimNao.Sim Then
                        Return True
                    End If
                Next
            End If

            Return False
        End Function

        Public Function ValidarVendaCanceladaPossuiDataCancelamento(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda, ByVal dataCancelamento As Date?) As Boolean
            ' A cancelled sale needs a date that is present and not Date.MinValue; every other
            ' status passes.
            If status = EnumeradoresVenda.StatusDaVenda.Cancelada And (Not dataCancelamento.HasValue OrElse dataCancelamento.Equals(Date.MinValue)) Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function ValidarVendaDiferenteCanceladaPossuiDataCancelamento(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda, ByVal dataCancelamento As Date?) As Boolean
            ' A non-cancelled sale must have no cancellation date at all; here even Date.MinValue
            ' counts as present, so Normal with Date.MinValue fails.
            If Not status = EnumeradoresVenda.StatusDaVenda.Cancelada And dataCancelamento.HasValue Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Active sales need at least one parcel of any kind, received or not.
        ''' </summary>
        Public Function VendaPodeExistirSemParcela(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda, ByVal listaparcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            If status = EnumeradoresVenda.StatusDaVenda.Cancelada OrElse status = EnumeradoresVenda.StatusDaVenda.Quitada Then
                Return True
            Else
                Return listaparcelas.Count > 0
            End If
        End Function

        ''' <summary>
        ''' Stricter than VendaPodeExistirSemParcela: an active sale needs at least one parcel still
        ''' marked Nao; all parcels received makes it fail.
        ''' </summary>
        Public Function VendaAtivaTemParcela(ByVal status As Enumeradores.EnumeradoresVenda.StatusDaVenda, ByVal listaparcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            If status = EnumeradoresVenda.StatusDaVenda.Cancelada OrElse status = EnumeradoresVenda.StatusDaVenda.Quitada Then
                Return True
            Else
                Return listaparcelas.Where(Function(x) x.ParcelaRecebida = EnumeradoresVenda.SimNao.Nao).ToList().Count > 0
            End If
        End Function

#End Region

#Region " Tipo De Venda "

        Public Function ExisteTipoDeVenda(ByVal tipoDeVenda As EnumeradoresVenda.TipoDeVenda) As Boolean
            ' All six sale types are listed; any other value fails.
            Return tipoDeVenda = EnumeradoresVenda.TipoDeVenda.Venda OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.Aluguel OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.AluguelGarantido OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.Revenda OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping
        End Function

#End Region

#Region " Dia de repasse "

        Public Function ExisteDiaDeRepasseParaVenda(ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda, ByVal diaDeRepasse As Integer) As Boolean
            ' A transfer day from 1 to 31 is required for Venda, Revenda and AluguelShopping;
            ' every other sale type returns False whatever the day.
            Select Case tipoDeVenda
                Case Enumeradores.EnumeradoresVenda.TipoDeVenda.Venda, Enumeradores.EnumeradoresVenda.TipoDeVenda.Revenda, Enumeradores.EnumeradoresVenda.TipoDeVenda.AluguelShopping
                    Return diaDeRepasse > 0 AndAlso diaDeRepasse < 32
            End Select

            Return False
        End Function

#End Region

#Region " Residuo "
        Public Function PodeGerarResiduoParaVenda(ByVal gerarResiduo As Short, ByVal reajusteAnual As Short) As Boolean
            ' The Short flags treat any non-zero value as on; a residual is allowed only without
            ' annual adjustment.
            Return reajusteAnual = 0 AndAlso gerarResiduo <> 0
        End Function
#End Region

#Region " Antecipar Correção "
        Public Function PodeAnteciparCorrecaoDasParcelas(ByVal anteciparCorrecao As Short, ByVal reajusteAnual As Short) As Boolean
            ' Same rule for bringing the correction of parcels forward: annual adjustment must be
            ' off.
            Return reajusteAnual = 0 AndAlso anteciparCorrecao <> 0
        End Function
#End Region

#Region " Antecipar Correção "
        Public Function PodeAnteciparCorrecaoProximoPeriodo(ByVal anteciparCorrecaoProximoPeriodo As Short, ByVal anteciparCorrecao As Short, ByVal reajusteAnual As Short) As Boolean
            ' Decision table: with the next-period option off, False; on without annual
            ' adjustment, True; on with annual adjustment, only when plain early correction is
            ' off.
            If anteciparCorrecaoProximoPeriodo <> 0 Then
                If reajusteAnual <> 0 Then
                    ' Example: next period 1, annual 1, early 1 returns False, while early 0
                    ' returns True.
                    Return anteciparCorrecao = 0
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Function
#End Region

#Region " Índice De Correcao "
        Public Function ValidaRetroacaoDoIndiceDaVendaNegativo(ByVal quantidadeMesesRetroagir As Integer) As Boolean
            ' True marks the negative, rejected case: -1 returns True and 0 returns False.
            Return quantidadeMesesRetroagir < 0
        End Function
#End Region


#Region " ReajustaPeriodo "
        Public Function PossuiPeriodoReajusteCorrecaoMensal(ByVal reajusteAnual As Short, ByVal periodoMesReajuste As Integer) As Boolean
            ' True when there is no annual adjustment and the adjustment period is not 12 months.
            Return (reajusteAnual = 0 AndAlso periodoMesReajuste <> 12)
        End Function

        Public Function PossuiPeriodoReajusteCorrecaoNaoMensal(ByVal reajusteAnual As Short, periodoMesReajuste As Integer) As Boolean
            ' Only a flag of exactly 1 is tested; with it, periods other than 6 or 12 return True,
            ' and a flag of 2 never does.
            Return (reajusteAnual = 1 AndAlso periodoMesReajuste <> 6 AndAlso periodoMesReajuste <> 12)
        End Function
#End Region

#Region " QuantidadeDeDiasDeCarenciaAtraso "
        Public Function ValidaCarenciaDeAtrasoNegativa(ByVal carenciaDeAtraso As Integer) As Boolean
            ' True marks a negative grace period.
            Return carenciaDeAtraso < 0
        End Function
#End Region


#Region " CorrecaoAtraso "
        Public Function ValidaCorrecaoPorAtraso(ByVal reajusteAnual As Short, ByVal correcaoAtraso As Short) As Boolean
            ' True when late correction is on without annual adjustment.
            Return (reajusteAnual = 0 AndAlso correcaoAtraso <> 0)
        End Function
#End Region

#Region " CorrecaoAtrasoPersonalizacao "
        Public Function PossuiReajusteAnualMaisProRata(ByVal reajusteAnual As Short, ByVal correcaoAtrasoPersonalizacao As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            ' True when annual adjustment is on together with pro-rata late correction set to Sim.
            Return (reajusteAnual <> 0 AndAlso correcaoAtrasoPersonalizacao = Enumeradores.EnumeradoresVenda.SimNao.Sim)
        End Function

        Public Function PossuiCalculoCorrecaoProRataMaisCobrarCorrecaoProRata(ByVal correcaoProRata As Short, ByVal correcaoAtrasoPersonalizacao As Enumeradores.EnumeradoresVenda.SimNao) As Boolean
            ' True when pro-rata correction is on together with pro-rata late correction set to
            ' Sim.
            Return (correcaoProRata <> 0 AndAlso correcaoAtrasoPersonalizacao = Enumeradores.EnumeradoresVenda.SimNao.Sim)
        End Function
#End Region

#Region "Data de cancelamento da venda"

        Public Function DataDeCancelamentoEstaMenorQueDataDaVenda(ByVal dataDeCancelamento As DateTime, ByVal dataDeVenda As DateTime, ByVal statusDaVenda As Enumeradores.EnumeradoresVenda.StatusDaVenda) As Boolean
            ' Only cancelled sales are flagged; full DateTime values are compared, so the same day
            ' at an earlier hour counts as earlier.
            Return dataDeCancelamento < dataDeVenda AndAlso statusDaVenda = EnumeradoresVenda.StatusDaVenda.Cancelada
        End Function

#End Region


#Region " Dados da venda "

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Verifica se foi informado a data base do residuo
        ''' </summary>
        ''' <param name="dataBaseResiduo">Informação da dataBaseResiduo</param>
        ''' <returns></returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function FoiInformadaDataBaseDoResiduo(ByVal dataBaseResiduo As Date?) As Boolean
            ' Informed simply means the Nullable has a value; Date.MinValue counts as informed
            ' here.
            Return dataBaseResiduo.HasValue
        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Verifica se foi informado a data inicial do contrato
        ''' </summary>
        ''' <param name="dataInicioContrato">Informação da DataInicialContrato</param>
        ''' <returns></returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function FoiInformadaDataDeInicioDoContrato(ByVal dataInicioContrato As Date?) As Boolean
            ' Same HasValue rule as the residual base date.
            Return dataInicioContrato.HasValue
        End Function

        ''' ------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Verifica se foi informado a data final do contrato
        ''' </summary>
        ''' <param name="dataFimContrato">Informação da dataFinalContrato</param>
        ''' <returns></returns>
        ''' ------------------------------------------------------------------------------------------
        Public Function FoiInformadaDataDoFimDoContrato(ByVal dataFimContrato As Date?) As Boolean
            ' Same HasValue rule for the contract end date.
            Return dataFimContrato.HasValue
        End Function

#Region " CAP PROVISÃO "


        Public Function FoiInformadoCapProvisaoCurtoPrazo(ByVal capProvisaoCurto As String) As Boolean
            ' Null or empty means the short-term provision account was not informed.
            Return Not String.IsNullOrEmpty(capProvisaoCurto)
        End Function
        ''' <summary>
        ''' Declared Friend, so it can be called only from within the same assembly.
        ''' </summary>
        Friend Function FoiInformadoCapProvisaoLongoPrazo(ByVal capProvisaoLongo As String) As Boolean
            Return Not String.IsNullOrEmpty(capProvisaoLongo)
        End Function
#End Region
#Region " CAP PROVISÃO BAIXA "
        ''' <summary>
        ''' An empty account always passes; a filled write-off account is allowed only on cancelled
        ''' or paid-off sales, so filled with Normal fails.
        ''' </summary>
        Public Function FoiInformadoCapProvisaoCurtoBaixa(ByVal capProvisaoCurtoBaixa As String, ByVal StatusVenda As EnumeradoresVenda.StatusDaVenda) As Boolean
            If Not String.IsNullOrEmpty(capProvisaoCurtoBaixa) Then
                If StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada OrElse StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Quitada Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Function
        Public Function FoiInformadoCapProvisaoLongoBaixa(ByVal capProvisaoLongoBaixa As String, ByVal StatusVenda As EnumeradoresVenda.StatusDaVenda) As Boolean
            ' Same rule as the short-term write-off account.
            If Not String.IsNullOrEmpty(capProvisaoLongoBaixa) Then
                If StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada OrElse StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Quitada Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Function
#End Region

#Region " Histórico Lançamento Baixa Provisão "
        Public Function StatusCanceladaQuitadaExisteHistoricoLancamentoBaixaProvisao(ByVal StatusVenda As EnumeradoresVenda.StatusDaVenda, ByVal HistoricoLancamentoBaixaProvisao As String) As Boolean
            ' Only a cancelled sale requires the history text; Quitada and every other status take
            ' the Else branch and pass without it.
            If StatusVenda = EnumeradoresVenda.StatusDaVenda.Cancelada Then  ' >----- "cancelada"
                If Not String.IsNullOrEmpty(HistoricoLancamentoBaixaProvisao) Then  ' <---- Tem conteudo no Historico
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        End Function
        Public Function VendaComStatusDiferenteDeCanceladaQuitadaExisteHistoricoLancamentoBaixaProvisao(ByVal StatusVenda As EnumeradoresVenda.StatusDaVenda) As Boolean
            ' True for every status except Cancelada.
            If Not StatusVenda = EnumeradoresVenda.StatusDaVenda.Cancelada Then ' >-----  diferente de "cancelada"
                Return True
            Else
                Return False
            End If
        End Function
#End Region

#Region " Codigo Finalidade "

        Public Function ExisteCodigoFinalidade(ByVal codigoFinalidade As Integer, ByVal dominioFinalidade As List(Of Integer)) As Boolean
            ' Membership test of the purpose code in the domain list.
            Return (From codigo In dominioFinalidade _
                    Where codigo = codigoFinalidade).Count > 0

        End Function

#End Region

#Region "codigo de servico "

        Public Function ExisteCodigoServico(ByVal codigoServico As Integer, ByVal dominioCodigoServico As List(Of Integer)) As Boolean
            ' Membership test of the service code in the domain list.
            Return (From codigo In dominioCodigoServico
                   Where codigo = codigoServico).Count > 0
        End Function

#End Region

#Region "Periodo de cobranca de juros"
        ''' <summary>
        ''' Without annual adjustment the period must be 12; with it, 6 or 12. For example Sim with
        ''' 6 passes and Nao with 6 fails; the result is returned as an Object.
        ''' </summary>
        Public Function PeriodoCobrancaDeJurosValido(PossuiReajusteAnual As EnumeradoresVenda.SimNao, PeriodoDeReajuste As Integer) As Object
            If PossuiReajusteAnual = EnumeradoresVenda.SimNao.Nao AndAlso PeriodoDeReajuste = 12 Then
                Return True
            ElseIf PossuiReajusteAnual = EnumeradoresVenda.SimNao.Sim AndAlso (PeriodoDeReajuste = 6 OrElse PeriodoDeReajuste = 12) Then
                Return True
            End If
            Return False
        End Function
#End Region
#Region " Historico Lançamento Contábil Informado "
        ''' <summary>
        ''' When the accounting history is mandatory, all three texts must be non-empty; otherwise
        ''' True. The return type is undeclared, so it is an Object.
        ''' </summary>
        Public Function HistoricoLancamentoContabilInformado(ByVal historicoContabilObrigatorio As Boolean, ByVal HistoricoLancamentoContabilVenda As String, ByVal HistoricoLancamentoContabilParcela As String, ByVal HistoricoLancamentoContabilJurosCorrecao As String)
            If historicoContabilObrigatorio Then
                Return (Not String.IsNullOrEmpty(HistoricoLancamentoContabilVenda) AndAlso Not String.IsNullOrEmpty(HistoricoLancamentoContabilParcela) AndAlso Not String.IsNullOrEmpty(HistoricoLancamentoContabilJurosCorrecao))
            Else
                Return True
            End If
        End Function
#End Region

#Region " Foi informado Tributação Ret "
        ''' <summary>
        ''' A code is required only when the sale is taxed under the special regime; the result is
        ''' an Object.
        ''' </summary>
        Public Function FoiInformadoTributacaoRet(ByVal tributadoPeloRet As Boolean, ByVal TributacaoRet As String)
            If tributadoPeloRet Then
                Return Not String.IsNullOrEmpty(TributacaoRet)
            Else
                Return True
            End If
        End Function
#End Region



#Region "Informações da fiança"

#Region "Validação do tipo de fiança informada 1"

        Public Function TipoDeFiancaPermitidoParaVendaTransacaoFinanceiraERevenda(ByVal tipoDeFianca As Enumeradores.EnumeradoresVenda.TipoDeFianca, ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            ' Venda, TransacaoFinanceira and Revenda accept only Fiadores as the guarantee type;
            ' rental types accept any.
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return tipoDeFianca = Enumeradores.EnumeradoresVenda.TipoDeFianca.Fiadores
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' True means the field's state is allowed: for the three non-rental sale types the field
        ''' must be empty, and for other types it must be empty only with a Fiadores guarantee.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoDadosDaFianca1(ByVal dadosDaFianca1 As String,
                                                                      ByVal tipoDeFianca As Enumeradores.EnumeradoresVenda.TipoDeFianca,
                                                                      ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return String.IsNullOrEmpty(dadosDaFianca1)
                Case Else
                    If tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Fiadores Then
                        Return String.IsNullOrEmpty(dadosDaFianca1)
                    Else
                        Return True
                    End If
            End Select
        End Function
#End Region
#Region "Validação do tipo de fiança informada 2"
        ''' <summary>
        ''' For non-rental types the field must be empty; for the rest it must be empty with
        ''' Nenhuma, Fiadores or SegurofiancaLocaticia.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoDadosDaFianca2(ByVal dadosDaFianca2 As String,
                                                                      ByVal tipoDeFianca As Enumeradores.EnumeradoresVenda.TipoDeFianca,
                                                                      ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return String.IsNullOrEmpty(dadosDaFianca2)
                Case Else
                    If tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Nenhuma OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Fiadores OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.SegurofiancaLocaticia Then
                        Return String.IsNullOrEmpty(dadosDaFianca2)
                    Else
                        Return True
                    End If
            End Select
        End Function
#End Region
#Region "Validação do tipo de fiança informada 3"
        ''' <summary>
        ''' For non-rental types the field must be empty; for other types the guarantee type decides
        ''' whether it may be filled.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoDadosDaFianca3(ByVal dadosDaFianca3 As String,
                                                                      ByVal tipoDeFianca As Enumeradores.EnumeradoresVenda.TipoDeFianca,
                                                                      ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return String.IsNullOrEmpty(dadosDaFianca3)
                Case Else
                    'RQ1797
                    If (tipoDeVenda = EnumeradoresVenda.TipoDeVenda.Aluguel OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.AluguelGarantido OrElse tipoDeVenda = EnumeradoresVenda.TipoDeVenda.AluguelShopping) And tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Caucao Then
                        Return True
                    ElseIf tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Nenhuma OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Fiadores OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Caucao OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.SegurofiancaLocaticia OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.TituloDeCaptalizacao Then
                        Return String.IsNullOrEmpty(dadosDaFianca3)
                    Else
                        Return True
                    End If
            End Select
        End Function
#End Region
#Region "Validação do campo DataDaFianca"
        ''' <summary>
        ''' Empty means no value or Date.MinValue; non-rental types and the guarantees Nenhuma,
        ''' Fiadores, CartaFianca and ImovelEmGarantia require an empty date.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoDataDaFianca(ByVal dataDaFianca As Date?,
                                                                      ByVal tipoDeFianca As Enumeradores.EnumeradoresVenda.TipoDeFianca,
                                                                      ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return Not dataDaFianca.HasValue OrElse dataDaFianca.Equals(Date.MinValue)
                Case Else
                    If tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Nenhuma OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Fiadores OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.CartaFianca OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.ImovelEmGarantia Then
                        Return Not dataDaFianca.HasValue OrElse dataDaFianca.Equals(Date.MinValue)
                    Else
                        Return True
                    End If
            End Select
        End Function
#End Region

#Region "Validação do campo ValorDaFianca"
        ''' <summary>
        ''' A zero value means not filled; non-rental types and the guarantees Nenhuma, Fiadores and
        ''' CartaFianca require it.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoValorDaFianca(ByVal valorDaFianca As Decimal,
                                                                      ByVal tipoDeFianca As Enumeradores.EnumeradoresVenda.TipoDeFianca,
                                                                      ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return valorDaFianca = 0
                Case Else
                    If tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Nenhuma OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.Fiadores OrElse tipoDeFianca = EnumeradoresVenda.TipoDeFianca.CartaFianca Then
                        Return valorDaFianca = 0
                    Else
                        Return True
                    End If
            End Select
        End Function
#End Region

#End Region

#Region "Seguro incêndio"

#Region "Validação do campo NomeSeguroIncendio"

        ''' <summary>
        ''' Fire insurance data may be filled only for types outside Venda, TransacaoFinanceira and
        ''' Revenda.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoNomeSeguroIncendio(ByVal nomeSeguroIncendio As String, ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return String.IsNullOrEmpty(nomeSeguroIncendio)
                Case Else
                    Return True
            End Select
        End Function
#End Region

#Region "Validação do campo ApoliceSeguroIncendio"

        ''' <summary>
        ''' Same rule for the policy number.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoApoliceSeguroIncendio(ByVal ApoliceSeguroIncendio As String, ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return String.IsNullOrEmpty(ApoliceSeguroIncendio)
                Case Else
                    Return True
            End Select
        End Function
#End Region

#Region "Validação do campo ValorSeguroIncendio"

        ''' <summary>
        ''' Same rule for the value, with zero taken as empty.
        ''' </summary>
        Public Function EhPermitidoPreenchimentoDoCampoValorSeguroIncendio(ByVal ValorSeguroIncendio As Decimal, ByVal tipoDeVenda As Enumeradores.EnumeradoresVenda.TipoDeVenda) As Boolean
            Select Case tipoDeVenda
                Case EnumeradoresVenda.TipoDeVenda.Venda, EnumeradoresVenda.TipoDeVenda.TransacaoFinanceira, EnumeradoresVenda.TipoDeVenda.Revenda
                    Return ValorSeguroIncendio = 0
                Case Else
                    Return True
            End Select
        End Function
#End Region

#End Region

        ''' <summary>
        ''' True as soon as a parcel has a type other than R, A, 0 or 1; an empty list or one
        ''' holding only those types returns False.
        ''' </summary>
        Public Function ExisteParcelasDoContrato(ByVal listaParcelas As List(Of ObjetosDeNegocio.Venda.Parcela)) As Boolean
            For Each parcela As ObjetosDeNegocio.Venda.Parcela In listaParcelas
                If Not parcela.TipoParcela = "R" And Not parcela.TipoParcela = "A" And Not parcela.TipoParcela = "0" And Not parcela.TipoParcela = "1" Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Full DateTime values are compared, so time parts take part.
        ''' </summary>
        Public Function DataDeManutencaoEstaMenorQueDataDaVenda(ByVal dataDeManutencao As DateTime, ByVal dataDeVenda As DateTime) As Boolean
            Return dataDeManutencao < dataDeVenda
        End Function

        ''' <summary>
        ''' Checks the deed status code against rows of StatusEscritura where Status_ste is 0.
        ''' </summary>
        Public Function StatusDaEscrituraExiste(ByVal codStatusEscritura As Integer) As Boolean
            Dim sql As StringBuilder = New StringBuilder
            Dim repStatusEscritura As StatusEscritura = New StatusEscritura
            Dim rsStatus As UAUADODB.Recordset = New UAUADODB.Recordset

            Try
                sql.AppendLine("Select Codigo_ste")
                sql.AppendLine("From StatusEscritura")
                sql.AppendLine("Where Status_ste = 0")
                ' The code is an Integer, so the formatted text contains only digits.
                sql.AppendLine(String.Format("And Codigo_ste = {0}", codStatusEscritura))

                rsStatus = repStatusEscritura.LoadSqlRecordset(sql.ToString)

                ' Any row means the code exists.
                If Not rsStatus.EOF Then
                    Return True
                End If

                Return False

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' True when a parcel matches type, parcel number and general parcel number all at once; an
        ''' empty list returns False.
        ''' </summary>
        Public Function VerificaParcelaVinculadaVenda(ByVal listaParcelas As List(Of ObjetosDeNegocio.Venda.Parcela), ByVal tipoParcela As String, ByVal numParcel As Integer, ByVal numParcelGeral As Integer) As Boolean
            If listaParcelas.Count <= 0 Then
                Return False
            End If

            For Each parcela As ObjetosDeNegocio.Venda.Parcela In listaParcelas
                If parcela.TipoParcela = tipoParcela And parcela.NumeroParcela = numParcel And parcela.NumeroParcelaGeral = numParcelGeral Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' One tax entry per code; two entries with the same code are duplicates.
        ''' </summary>
        Public Function ExisteImpostoDuplicado(ByVal listaDeImpostos As List(Of ObjetosDeNegocio.Venda.ImpostoDaVenda)) As Boolean
            Dim impostosAgrupadosPorTipoDeImposto

            If (listaDeImpostos.Count <= 1) Then
                Return False
            End If

            impostosAgrupadosPorTipoDeImposto = (From imposto In listaDeImpostos
                                                 Group By imposto.Codigo Into Count()).ToList


            For Each imposto In impostosAgrupadosPorTipoDeImposto
                If imposto.Count > 1 Then
                    Return True
                End If
            Next

            Return False
        End Function

        Public Function ExisteImposto(ByVal codigo As String) As Boolean
            Dim repDescontoContrato As New DescontoContrato

            ' Returns LoadByPrimaryKey's own Boolean instead of checking RowCount.
            Return repDescontoContrato.LoadByPrimaryKey(codigo)

        End Function

        Public Function ExisteTipoImposto(ByVal codigo As Integer) As Boolean
            Dim listaObjetos As New ListObjectVb6
            Dim listaTipoImposto As EnumeradorTipoImposto = New EnumeradorTipoImposto
            ' The tax type must be a key of the EnumTipoImposto collection.
            If listaTipoImposto.EnumTipoImposto.ExisteAChave(codigo) Then
                Return True
            End If

            Return False
        End Function

#Region " VendaVinculada "

        ''' <summary>
        ''' Two phases: first every required field of the link is checked and a message is added per
        ''' fault; only when all pass are the existing link and the holder checked. An empty list
        ''' means valid.
        ''' </summary>
        Public Function VendaVinculadaEstaValida(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer, ByVal dataDaVenda As DateTime, ByVal codigoTitularPrincipal As Integer, ByVal vendaVinculada As ObjetosDeNegocio.Venda.VendaVinculada, ByVal listaDeVendas As List(Of ObjetosDeNegocio.Venda.Venda), ByVal codigoClienteVendaVinculada As Integer) As List(Of String)
            Dim listaDeMensagemDeErro As List(Of String) = New List(Of String)
            Dim validacao As ValidacoesGerais = New ValidacoesGerais

            Try

                ' Zero or negative values count as not informed.
                If vendaVinculada.Empresa <= 0 Then
                    listaDeMensagemDeErro.Add("A empresa da venda vinculada não foi informada. " &
                                              "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                              numeroDaVenda & "].")
                End If

                If String.IsNullOrEmpty(vendaVinculada.Obra) Then
                    listaDeMensagemDeErro.Add("A obra da venda vinculada não foi informada. " &
                                              "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                              numeroDaVenda & "].")
                End If

                If vendaVinculada.Numero <= 0 Then
                    listaDeMensagemDeErro.Add("O número da venda vinculada não foi informado. " &
                                              "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                              numeroDaVenda & "].")
                Else
                    ' The linked sale may already be in the database or be arriving in the same
                    ' batch.
                    Dim vendaExiste As Boolean = ExisteNumeroDaVenda(vendaVinculada.Empresa,
                                                                     vendaVinculada.Obra, vendaVinculada.Numero)
                    Dim vendaEstaNaLista As Boolean = False

                    ' With an empty batch the list check is skipped and only the database result
                    ' counts.
                    If listaDeVendas.Count > 0 Then
                        Dim venda = New ObjetosDeNegocio.Venda.Venda
                        venda.Empresa = vendaVinculada.Empresa
                        venda.Obra = vendaVinculada.Obra
                        venda.Numero = vendaVinculada.Numero

                        vendaEstaNaLista = Me.VendaEstaNaLista(venda, listaDeVendas)

                    End If
                    ' The message is added only when the sale is found in neither place.
                    If Not vendaExiste AndAlso Not vendaEstaNaLista Then
                        listaDeMensagemDeErro.Add("A venda vinculada [Empresa " & vendaVinculada.Empresa &
                                                  " Obra " & vendaVinculada.Obra & " Venda " & vendaVinculada.Numero &
                                                  "] não existe. Venda principal: [Empresa " & empresa & " Obra " & obra &
                                                  " Venda " & numeroDaVenda & "].")
                    End If

                End If

                If String.IsNullOrEmpty(vendaVinculada.UsuarioDeCadastro) Then
                    listaDeMensagemDeErro.Add("O usuário de cadastro da venda vinculada não foi informado. " &
                                              "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                              numeroDaVenda & "].")
                ElseIf validacao.TestarQuantidadeDeCaracteres(vendaVinculada.UsuarioDeCadastro, 8) = False Then
                    listaDeMensagemDeErro.Add("O usuário informado na venda vinculada inválido, extrapolou os limites máximos e mínimos aceitos pelo sistema. " &
                                              "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                              numeroDaVenda & "].")
                End If

                If Not vendaVinculada.DataDeCadastro.HasValue Then
                    listaDeMensagemDeErro.Add("A data de vínculo da venda vinculada não foi informada. " &
                                              "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                              numeroDaVenda & "].")
                Else
                    ' The link date must be on or after the sale date by day: sale 10 Mar with
                    ' link 9 Mar fails, and link 10 Mar passes.
                    Dim dataVendaVinculadaMaiorQueDataVenda As Boolean = DataReferenciaMaiorIgualQueParametro(dataDaVenda, vendaVinculada.DataDeCadastro, DateInterval.Day)
                    If Not dataVendaVinculadaMaiorQueDataVenda Then
                        listaDeMensagemDeErro.Add("A data de vínculo da venda vinculada não pode ser menor que a data da venda. " &
                                                  "[Empresa " & empresa & " Obra " & obra & " Venda " &
                                                  numeroDaVenda & "].")
                    End If
                End If

                ' Returning early keeps the database lookups below from running with an incomplete
                ' key.
                If listaDeMensagemDeErro.Count > 0 Then
                    Return listaDeMensagemDeErro
                End If

                ' A linked sale that already has a row in VendasVinculo cannot be linked again.
                If VendaJaEstaVinculadaEmOutraVenda(vendaVinculada.Empresa, vendaVinculada.Obra, vendaVinculada.Numero) Then
                    listaDeMensagemDeErro.Add("A venda [Empresa " & vendaVinculada.Empresa & " Obra " & vendaVinculada.Obra & " Venda " & vendaVinculada.Numero & "] não pode ser vinculada à venda [Empresa " & empresa & " Obra " & obra & " Venda " & numeroDaVenda & "] pois a mesma já possui vínculo com outra venda.")
                End If

                ' The equality test is symmetric, so the order of the two holder codes does not
                ' matter.
                If Not VendaVinculadaPossuiMesmoTitularVendaPrincipal(codigoTitularPrincipal, codigoClienteVendaVinculada) Then
                    listaDeMensagemDeErro.Add("A venda " & vendaVinculada.Numero & " da empresa " & vendaVinculada.Empresa & " e obra " & vendaVinculada.Obra & " não pode ser vinculada à venda " & numeroDaVenda & " da empresa " & empresa & " e obra " & obra & " pois elas não pertencem ao mesmo titular.")
                End If

                Return listaDeMensagemDeErro
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function VendaJaEstaVinculadaEmOutraVenda(ByVal empresa As Short, ByVal obra As String, ByVal numero As Integer) As Boolean
            Dim repVendasVinculo As VendasVinculo = New VendasVinculo()
            ' Key order is company, number, obra, and the load's Boolean result is returned
            ' directly.
            Return repVendasVinculo.LoadByPrimaryKey(empresa, numero, obra)
        End Function

        Public Function VendaVinculadaPossuiMesmoTitularVendaPrincipal(ByVal titularVendaVinculada As Integer, ByVal titularVendaPrincipal As Integer) As Boolean
            ' Plain equality of the two holder codes.
            Return titularVendaPrincipal.Equals(titularVendaVinculada)
        End Function

#End Region

#Region " Venda de cessão de direito "

        ''' <summary>
        ''' Checks the rights-assignment chain inside one batch: Historico.NumNovaVenda names the
        ''' next sale, and the sales that name this one are its predecessors. Every rule adds a
        ''' message, so the returned list can hold several.
        ''' </summary>
        Public Function VendaCessaoDireitoEstaValida(ByVal venda As ObjetosDeNegocio.Venda.Venda,
                                                     ByVal listaDeVendas As List(Of ObjetosDeNegocio.Venda.Venda)) As List(Of String)
            Dim listaDeMensagemDeErro As List(Of String) = New List(Of String)
            Dim validacao As ValidacoesGerais = New ValidacoesGerais
            Dim parcelasCedidasMaiorQue1 As List(Of ObjetosDeNegocio.Venda.Parcela) = New List(Of ObjetosDeNegocio.Venda.Parcela)
            Dim listaDeParcelasNaoReceber As List(Of ObjetosDeNegocio.Venda.Parcela) = New List(Of ObjetosDeNegocio.Venda.Parcela)
            Dim vendaCessaoValida As ObjetosDeNegocio.Venda.Venda

            Try

                ' A sale that names a next sale must be cancelled.
                If venda.Historico.NumNovaVenda.HasValue And Not venda.StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada Then
                    listaDeMensagemDeErro.Add(
                        "Para a empresa " & venda.Empresa & ", obra " & venda.Obra & ", venda " & venda.Numero &
                        ". Se houver número da próxima venda, o status da venda não pode ser diferente de 1 (Cancelada).")
                End If

                ' A sale that names a next sale needs a cancellation date.
                If venda.Historico.NumNovaVenda.HasValue And Not venda.DataCancelamento.HasValue Then
                    listaDeMensagemDeErro.Add(
                        "Para a empresa " & venda.Empresa & ", obra " & venda.Obra & ", venda " & venda.Numero &
                        ". Se houver número da próxima venda, é necessário informar a data de cancelamento.")
                End If

                ' The next sale must be in the same batch, in the same company and site; AndAlso
                ' skips the search when there is no next sale.
                If venda.Historico.NumNovaVenda.HasValue AndAlso listaDeVendas.Where(Function(v) v.Numero = venda.Historico.NumNovaVenda AndAlso v.Empresa = venda.Empresa AndAlso v.Obra = venda.Obra) _
                     .Count < 1 Then

                    listaDeMensagemDeErro.Add(
                        "Para a empresa " & venda.Empresa & ", obra " & venda.Obra & ", venda " & venda.Numero &
                        ". Caso exista número da próxima venda, é obrigatório que a venda correspondente esteja informada em outra entrada da planilha.")

                End If

                ' The sales of the list that name this one as their next sale, in the same company and site.
                Dim vendasQueCedemParaEsta As List(Of ObjetosDeNegocio.Venda.Venda) = listaDeVendas.Where(
                        Function(v) v.Historico.NumNovaVenda.HasValue AndAlso v.Historico.NumNovaVenda = venda.Numero AndAlso v.Empresa = venda.Empresa AndAlso v.Obra = venda.Obra).ToList()

                ' A sale with an assignment date must have a predecessor in the batch that names
                ' it as next.
                If venda.DataCessaoDeDireito.HasValue And vendasQueCedemParaEsta.Count < 1 Then
                    listaDeMensagemDeErro.Add(
                        "Para a empresa " & venda.Empresa & ", obra " & venda.Obra & ", venda " & venda.Numero &
                        ". Caso exista uma data de cessão, é obrigatório que a venda correspondente esteja registrada como a próxima venda em outra entrada da planilha.")

                End If

                ' A signature date without a next sale is rejected.
                If Not venda.Historico.NumNovaVenda.HasValue And venda.Historico.DataAssinatura.HasValue Then
                    listaDeMensagemDeErro.Add(
                          "Para a empresa " & venda.Empresa & ", obra " & venda.Obra & ", venda " & venda.Numero &
                          ". Se houver uma data de assinatura de cessão, é necessário informar a próxima venda.")
                End If

                ' Two predecessors naming the same sale are rejected.
                If vendasQueCedemParaEsta.Count > 1 Then
                    listaDeMensagemDeErro.Add(" [Empresa " & venda.Empresa & " Obra " & venda.Obra & " Venda " & venda.Numero & "]. Não é possível uma venda possuir mais de uma cessão.")
                End If

                ' A cancelled sale may not keep parcels that are still unreceived (Nao).
                If venda.StatusVenda = Enumeradores.EnumeradoresVenda.StatusDaVenda.Cancelada And venda.Parcelas.Where(Function(v) v.ParcelaRecebida = Enumeradores.EnumeradoresVenda.SimNao.Nao).Count > 0 Then
                    listaDeMensagemDeErro.Add(" [Empresa " & venda.Empresa & " Obra " & venda.Obra & " Venda " & venda.Numero & "]. Venda de cessão (Cancelada) não pode ter parcela a receber")
                End If

                ' Items are compared only against the first predecessor found.
                vendaCessaoValida = vendasQueCedemParaEsta.FirstOrDefault()
                If Not vendaCessaoValida Is Nothing Then
                    ' A count mismatch gives one message; with equal counts each item missing from
                    ' the predecessor adds its own copy of the same message.
                    If vendaCessaoValida.Itens.Count <> venda.Itens.Count Then
                        listaDeMensagemDeErro.Add(" [Empresa " & vendaCessaoValida.Empresa & " Obra " & vendaCessaoValida.Obra & " Venda " & vendaCessaoValida.Numero & "]. Os itens da Venda de cessão (Cancelada) devem ser os mesmos da venda atual")
                    Else
                        For Each item In venda.Itens
                            ' Items match on product and personalization code together.
                            If vendaCessaoValida.Itens.FirstOrDefault(Function(v) v.CodigoProduto = item.CodigoProduto And v.CodigoPersonalizacao = item.CodigoPersonalizacao) Is Nothing Then
                                listaDeMensagemDeErro.Add(" [Empresa " & vendaCessaoValida.Empresa & " Obra " & vendaCessaoValida.Obra & " Venda " & vendaCessaoValida.Numero & "]. Os itens da Venda de cessão (Cancelada) devem ser os mesmos da venda atual")
                            End If
                        Next
                    End If
                End If

                Return listaDeMensagemDeErro

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

#Region " Comentário "

        Public Function UsuarioOuGrupoSelecionado(ByVal usuarioDeVisualizacao As String, ByVal grupoDeVisualizacao As String) As Boolean
            ' Visibility needs a user or a group; either one alone is enough.
            Return Not String.IsNullOrEmpty(usuarioDeVisualizacao) OrElse Not String.IsNullOrEmpty(grupoDeVisualizacao)
        End Function

        Public Function IdentificadorValidoDoComentario(ByVal identificadorDoComentario As String, ByVal empresa As Integer) As Boolean
            Dim reposArquivoVinculado = New ArquivoVinculado

            ' Only the identifier forms the key of the ArquivoVinculado lookup.
            reposArquivoVinculado.LoadByPrimaryKey(identificadorDoComentario)

            Return reposArquivoVinculado.RowCount > 0
        End Function

        Public Function StatusDoComentarioFoiInformado(ByVal excluido As String) As Boolean
            Dim valorExcluido As Double
            ' Accepts text that parses as the number 0 or 1; "2", "x" or an empty string fail.
            Return Double.TryParse(excluido, valorExcluido) AndAlso (valorExcluido = 0 OrElse valorExcluido = 1)
        End Function

        Public Function ExisteTipoDeComentario(ByVal tipoDeComentario As Enumeradores.EnumeradoresVenda.TipoDeComentario) As Boolean
            ' Nenhum, ExternoPrivado and Interno are accepted.
            Return tipoDeComentario = EnumeradoresVenda.TipoDeComentario.Nenhum OrElse tipoDeComentario = EnumeradoresVenda.TipoDeComentario.ExternoPrivado OrElse tipoDeComentario = EnumeradoresVenda.TipoDeComentario.Interno
        End Function

#End Region

#Region " Desconto de custa "

        Public Function ValorDescontoCustasEstaNegativoOuZerado(ByVal valor As Decimal) As Boolean
            ' True marks the rejected case, a zero or negative discount.
            Return valor <= 0
        End Function
        Public Function ValorDescontoMaiorOuIgualValorParcela(ByVal valorCusta As Decimal, ByVal valorParcela As Decimal) As Boolean

            ' True marks the case where the cost discount reaches or passes the parcel value;
            ' equal values count.
            Return valorCusta >= valorParcela

        End Function

        Public Function ExisteTipoDeCusta(ByVal codigoTipo As String) As Boolean
            Dim repTipoCustas = New CustasTipo

            ' The cost type must exist as a CustasTipo row with that code.
            repTipoCustas.LoadByPrimaryKey(codigoTipo)

            Return repTipoCustas.RowCount > 0
        End Function

        Public Function DataDeCustaMenorQueDataDaVenda(ByVal dataDeCusta As Date, ByVal dataDaVenda As Date) As Boolean
            ' True when the cost date is earlier than the sale date.
            Return dataDeCusta < dataDaVenda
        End Function

#End Region

#Region " Desconto de imposto "

        Public Function DescontoDeImpostoMaiorIgualQueValorDaParcela(ByVal valorTotalImpostos As Decimal, ByVal valorDaParcela As Decimal) As Boolean
            ' True when the tax total reaches or passes the parcel value.
            Return valorTotalImpostos >= valorDaParcela
        End Function

        ''' <summary>
        ''' Duplicates are by tax type: two discounts of the same type are rejected.
        ''' </summary>
        Public Function ExisteDescontoDeImpostoDuplicado(ByVal listaDeImpostos As List(Of ObjetosDeNegocio.Venda.DescontoDeImposto)) As Boolean
            Dim impostosAgrupadosPorTipoDeImposto

            If (listaDeImpostos.Count <= 1) Then
                Return False
            End If

            impostosAgrupadosPorTipoDeImposto = (From desconto In listaDeImpostos
                                                 Group By desconto.TipoImposto Into Count()).ToList

            For Each imposto In impostosAgrupadosPorTipoDeImposto
                If imposto.Count > 1 Then
                    Return True
                End If
            Next

            Return False
        End Function

#End Region

        Public Function ValidarDiaLimite(ByVal diaLimite As Short, ByVal valorMaximo As Short) As Boolean
            ' The day must be between 0 and the given maximum, both inclusive.
            Return ValorMaiorOuIgualZero(diaLimite) AndAlso diaLimite <= valorMaximo
        End Function

        Public Function ValidarValorDesconto(ByVal valor As Decimal, ByVal valorMaximo As Decimal) As Boolean
            ' The discount must be at least 0.01 and at most the maximum.
            Return valor >= 0.01 AndAlso valor <= valorMaximo
        End Function

        ''' <summary>
        ''' Nothing to release, since the class holds no fields.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Function CodigoTriburacaoRetExiste(ByVal CodigoTributacao As String) As Boolean
            Dim repEmpresas As New Empresas
            Dim sqlString As String
            Dim rsEmpresas As Recordset
            Dim existeCodigoTributacao As Boolean

            ' Single quotes in the code are doubled so it stays one SQL literal; any TabRet row
            ' with that Num_ret means the code exists.
            sqlString = "SELECT * FROM TabRet WHERE Num_ret = '" & Replace(CodigoTributacao, "'", "''") & "'"
            rsEmpresas = repEmpresas.LoadSqlRecordset(sqlString, Nothing, CommandTypeEnum.adCmdText)

            If rsEmpresas.EOF = False Then
                existeCodigoTributacao = True
            Else
                existeCodigoTributacao = False
            End If


            Return existeCodigoTributacao
        End Function

        Public Function NSUEstaCadastrado(nsu As String) As Boolean
            Dim gerenciadorRecebimento As New Vendas.Gerenciadores.GerRecebimento

            ' Delegates to the receipt manager, which checks repeats of the NSU in sales and
            ' proposals.
            Return gerenciadorRecebimento.VerificarNSURepetidoEmVendaEProposta(nsu)

        End Function

        Public Function VerificaNSURepetidoNaProposta(NSU As String) As Boolean
            Dim gerenciadorRecebimento As New Vendas.Gerenciadores.GerRecebimento

            ' Same delegation, limited to proposals.
            Return gerenciadorRecebimento.VerificarNSURepetidoEmPropostas(NSU)
        End Function

        Public Function ValidaSeEmpresaeClienteSaoIguais(nsu As String, empresa As Short, codigoCliente As Integer) As Boolean
            Dim gerenciadorRecebimento As New Vendas.Gerenciadores.GerRecebimento

            ' The receipt manager compares the company and client linked to the NSU with the ones
            ' given.
            Return gerenciadorRecebimento.ValidaSeEmpresaEClienteVendaSaoIguais(nsu, empresa, codigoCliente)
        End Function

        Public Function ValidaSeNSUTemVinculoComModalidade(nsu As String, modalidade As Short) As Boolean
            Dim gerenciadorRecebimento As New Vendas.Gerenciadores.GerRecebimento

            ' Delegates the check of the NSU against the card modality.
            Return gerenciadorRecebimento.VerificaNSUTemVinculoComModalidade(nsu, modalidade)
        End Function

        Public Function ValidaSeNSUTemMesmaQtdParcelas(nsu As String, qtdParcelas As Integer) As Boolean
            Dim gerenciadorRecebimento As New Vendas.Gerenciadores.GerRecebimento

            ' The number of parcels linked to the NSU must equal the given quantity.
            Return gerenciadorRecebimento.RetornaQtdParcelasVinculadoNSUSaoIguais(nsu) = qtdParcelas

        End Function

        Public Function ExisteTerminalPagamentoParaEmpresa(terminal As Integer, empresa As Integer) As Boolean
            Dim gerenciadorMeioPagamento As New GerMeioPagamento
            Dim rs As New Recordset

            ' Any row returned for the terminal and company means it exists.
            rs = gerenciadorMeioPagamento.BuscaTerminalContaCorrente(terminal, empresa)

            If rs.EOF Then
                Return False
            Else
                Return True
            End If

        End Function

        Public Function BancoAgenciaContaIgualDoTerminalDePagamento(terminal As Integer, empresa As Integer, banco As Short, agencia As String, conta As String) As Boolean
            Dim gerenciadorMeioPagamento As New GerMeioPagamento
            Dim rs As New Recordset

            ' Reads the fields of the current row, so it expects the terminal to exist;
            ' ExisteTerminalPagamentoParaEmpresa runs the same query and answers that.
            rs = gerenciadorMeioPagamento.BuscaTerminalContaCorrente(terminal, empresa)

            ' Bank, account and branch must all equal the terminal's bank account; one difference
            ' returns False.
            If rs.Fields("Banco_est").Value <> banco OrElse rs.Fields("Conta_est").Value <> conta OrElse rs.Fields("Agencia_banco").Value <> agencia Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function CodigoAutorizaçãoEstaCadastrado(codigoAutorizacao As String) As Boolean
            Dim gerenciadorRecebimento As New Vendas.Gerenciadores.GerRecebimento

            ' True when the authorization code already appears in sales, as the receipt manager
            ' reports it.
            Return gerenciadorRecebimento.VerificarCodigoAutorizacaoRepetidoEmVendas(codigoAutorizacao)

        End Function

        Public Function TipoModalidadeCartaoValido(tipoModalidade As Short) As Boolean
            ' Accepts modality codes 0, 1 and 2 only.
            If tipoModalidade = 0 OrElse tipoModalidade = 1 OrElse tipoModalidade = 2 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True when any one of the nine fields of the card-fee control is filled; the result is an
        ''' Object.
        ''' </summary>
        Public Function PreencheuControleFinanceiroTaxaCartao(dataEntradaSaida As Date?, usuarioEntradaSaida As String, valorEntradaSaida As Decimal?,
                                                               naturezaEntradaSaida As String, capEntradaSaida As String, mesPlEntradaSaida As DateTime?,
                                                               histLancamentoEntradaSaida As String, dataCadastroEntradaSaida As Date?,
                                                               numeroDocumentoEntradaSaida As String)
            ' Nullable values count when they are not Nothing, and strings when they are not null
            ' or empty.
            If dataEntradaSaida IsNot Nothing OrElse
               Not String.IsNullOrEmpty(usuarioEntradaSaida) OrElse
               valorEntradaSaida IsNot Nothing OrElse
               Not String.IsNullOrEmpty(naturezaEntradaSaida) OrElse
               Not String.IsNullOrEmpty(capEntradaSaida) OrElse
               mesPlEntradaSaida IsNot Nothing OrElse
               Not String.IsNullOrEmpty(histLancamentoEntradaSaida) OrElse
               dataCadastroEntradaSaida IsNot Nothing OrElse
               Not String.IsNullOrEmpty(numeroDocumentoEntradaSaida) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function CodigoCategoriaControleFinanceiroExiste(natureza As String) As Boolean
            Dim rec As RecordsetClass
            Dim repCategoriasDeTipoDeMovimentacao As New CategoriasDeTipoDeMovimentacao

            Dim comCategoria As New GerCategorias
            ' The category manager's result is viewed as a recordset; no row means the category
            ' code does not exist.
            rec = comCategoria.ConsultarCategContFinanPorCod(natureza).DefaultView

            If rec.EOF Then
                Return False
            End If

            Return True
        End Function

        Public Function CodigoCategoriaMovimentacaoFinanceiraExiste(codigo As String) As Boolean
            Try
                Dim rec As RecordsetClass
                Dim repCategoriasDeTipoDeMovimentacao As New CategoriasDeMovFin
                Dim comCategoria As New GerCategorias

                ' Same EOF rule for movement categories, looked up by key.
                rec = comCategoria.ConsultarCategMovFinanPorChave(codigo).DefaultView

                If rec.EOF Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' A failed result from the fiscal-closing manager is read as a closed cash book; the
        ''' returned message is discarded.
        ''' </summary>
        Public Function CaixaContabilEstaFechado(dataControle As Date, empresa As Integer) As Boolean
            Dim gerenciadorFechamFiscal As New GerFechamFiscal
            Dim resultadoExecucao As New ResultadoExecucao
            Dim mensagemRetorno As String = ""

            ' The control date is passed both as the date and as the second date argument, with
            ' zeros for the other numeric arguments.
            resultadoExecucao = gerenciadorFechamFiscal.FechouCaixaContabil(dataControle, 0, empresa, dataControle, 0, 0, mensagemRetorno, True)

            If Not resultadoExecucao.Sucesso Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' On failure the manager's message is copied into mensagemRetorno and False is returned;
        ''' on success mensagemRetorno keeps its earlier value.
        ''' </summary>
        Public Function ObraPossuiDesembolsoParaControleDeSaida(empresa As Integer, obra As String, dataControle As Date, valorTaxa As Double, ByRef mensagemRetorno As String) As Boolean
            Dim comObra As New GerObras
            Dim resultado As New ResultadoExecucao
            Dim possuiDesembolso As Boolean

            resultado = comObra.VerificaDesembolsoObra(empresa, obra, dataControle, valorTaxa)

            If Not resultado.Sucesso Then
                mensagemRetorno = resultado.Mensagem
                possuiDesembolso = False
            Else
                possuiDesembolso = True
            End If

            Return possuiDesembolso


        End Function

        Public Function MesPlanejamentoDentroDoPeriodoDaObra(empresa As Integer, obra As String, mesPl As Date) As Boolean
            Dim comObra As New GerObras
            Dim resultado As New ResultadoExecucao
            Dim estaDentroDoPeriodo As Boolean

            ' Delegates to the construction manager's period check for the planning month.
            If comObra.VerificarPeriodoObra(empresa, obra, mesPl) Then
                estaDentroDoPeriodo = True
            Else
                estaDentroDoPeriodo = False
            End If

            Return estaDentroDoPeriodo
        End Function

        ''' <summary>
        ''' Checks the user's approval limit for the fee value; on failure the manager's message
        ''' goes to mensagemRetorno.
        ''' </summary>
        Public Function UsuarioPossuiAlcadaValida(empresa As Integer, obra As String, valorTaxa As Double, login As String, ByRef mensagemRetorno As String) As Boolean
            Dim resultado As New ResultadoExecucao
            Dim comAlcada As New GerAlcada

            Dim alcadaValida As Boolean

            ' The two empty strings and the final 0 go to the manager unchanged, with the approval
            ' type CapeModificadoAutorizacao.
            resultado = comAlcada.ValidaAlcadaUsuario(empresa, obra, "", "", valorTaxa, login, GerAlcada.EnumTipoAlcada.CapeModificadoAutorizacao, 0)

            If resultado.Sucesso Then
                alcadaValida = True
            Else
                mensagemRetorno = resultado.Mensagem
                alcadaValida = False
            End If

            Return alcadaValida
        End Function
#End Region
#End Region

    End Class


End Namespace
