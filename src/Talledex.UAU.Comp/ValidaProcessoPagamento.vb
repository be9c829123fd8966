' Checks a payment process, identified by company, work and process number, for consistency before
' approval or splitting. The constructor loads the process header and, when it exists, the paid
' accounts, installments, items and approved SI items into fields that every check then reads.
' Each check walks one or more of these record sets with their shared cursor and moves it back to
' the first row when it finishes, so the next check starts from the top. Validar and
' ValidarProcessoDividido run the checks in a fixed order and return the first failing
' ResultadoExecucao. Two small holder classes pair an installment sequence number with a value.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Repositorio

''' <summary>
''' The ComClass attribute exposes this holder to COM, which needs the public parameterless
''' constructor below; the class only pairs an installment sequence number with its value.
''' </summary>
<ComClass()> Public Class ValoresParcelaPorSequencia 

    Private _sequenciaParcela As Integer
    Private _valorParcela As Double
    ''' <summary>
    ''' Cria uma nova instância da classe <see cref="ValoresParcelaPorSequencia"/>
    ''' </summary>
    Public Sub New()

    End Sub

    Public Property SequenciaParcela() As Integer
        Get
            Return Me._sequenciaParcela
        End Get
        Set(ByVal value As Integer)
            Me._sequenciaParcela = value
        End Set
    End Property

    Public Property ValorParcela() As Double
        Get
            Return Me._valorParcela
        End Get
        Set(ByVal value As Double)
            Me._valorParcela = value
        End Set
    End Property
End Class

''' <summary>
''' Classe responsável por armazenar e retorna os dados de acréscimo por parcela considerando como validação
''' </summary>
Public Class ValoresAcrescimoParcelaPorSequencia

    Private _sequenciaParcela As Integer
    Private _valorAcrescimo As Double
#Region "Properties"
    Public Property SequenciaParcela() As Integer
        Get
            Return Me._sequenciaParcela
        End Get
        Set(ByVal value As Integer)
            Me._sequenciaParcela = value
        End Set
    End Property

    Public Property ValorAcrescimo() As Double
        Get
            Return Me._valorAcrescimo
        End Get
        Set(ByVal value As Double)
            Me._valorAcrescimo = value
        End Set
    End Property
#End Region
End Class

''' <summary>
''' Classe responsável por validar um processo de pagamanto
''' </summary>
<ComClass()> Public Class ValidaProcessoPagamento
#Region "Variáveis"

    Private _dados_proc As Dados_Proc
    Private _parc_proc As Parc_Proc
    Private _contas_pagas As ContasPagas
    Private _itens_proc As Itens_Proc
    Private _itemprocSI As ItemProcSI
    Private _empresa As Integer
    Private _obra As String
    Private _processo As Integer
    ''' <summary>
    ''' Set to False once the constructor has loaded the data, so Validar and
    ''' ValidarProcessoDividido reuse it instead of querying again.
    ''' </summary>
    Private _carregarDados As Boolean = True
    ''' <summary>
    ''' Both flags default to True; turning one off makes Validar skip the SI total check or the
    ''' stock quantity check respectively.
    ''' </summary>
    Private _validarTotalSi As Boolean = True
    Private _validarFEstoque As Boolean = True

#End Region
#Region "Properries"

    Public Property empresa() As Integer
        Get
            Return Me._empresa
        End Get
        Set(ByVal value As Integer)
            Me._empresa = value
        End Set
    End Property

    Public Property obra() As String
        Get
            Return Me._obra
        End Get
        Set(ByVal value As String)
            Me._obra = value
        End Set
    End Property

    Public Property validarTotalSi() As Boolean
        Get
            Return _validarTotalSi
        End Get
        Set(ByVal value As Boolean)
            _validarTotalSi = value
        End Set
    End Property

    Public Property validarFEstoque() As Boolean
        Get
            Return _validarFEstoque
        End Get
        Set(ByVal value As Boolean)
            _validarFEstoque = value
        End Set
    End Property

    Public Property processo() As Integer
        Get
            Return Me._processo
        End Get
        Set(ByVal value As Integer)
            Me._processo = value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Cria uma nova instância da classe <see cref="ValidaProcessoPagamento"/>
    ''' </summary>
    ''' <param name="empresa">Empresa do processo de pagamento</param>
    ''' <param name="obra">Chave da obra do processo de pagamento</param>
    ''' <param name="processo">Numero do processo</param>
    Public Sub New(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer)
        ' The key is stored before loading because CarregarDados reads these fields; any load
        ' error propagates out of the constructor.
        Try
            Me._empresa = empresa
            Me._obra = obra
            Me._processo = processo
            CarregarDados()
            _carregarDados = False
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub CarregarDados()
        Try
            Dim GerProcPag As New GerProcessoPagamento
            ' When the header query returns no rows, the remaining record sets are not queried and
            ' stay Nothing.
            Me._dados_proc = GerProcPag.ConsultarDadosProcessoPorChave(_empresa, _obra, _processo)
            If Me._dados_proc.RowCount > 0 Then
                ' Only accounts with status Pago are loaded; these amounts later join the
                ' installment totals in both contract advance checks.
                Me._contas_pagas = GerProcPag.ConsultarContasPagas(_empresa, _obra, _processo, GerProcessoPagamento.StatusContasPagas.Pago, 0)
                Me._parc_proc = GerProcPag.ConsultarParcProc(_empresa, _obra, _processo, False)
                Me._itens_proc = GerProcPag.ConsultarItensProc(_empresa, _obra, _processo)
                Dim gerSIAprovada As New GerSiAprovada
                ' SI items are loaded for the whole process with an empty string as the last
                ' argument; ValidarTotalSiComTotalItemProcesso later narrows them per item through
                ' Filter.
                Me._itemprocSI = gerSIAprovada.ConsultarItemProcSI(_empresa, _obra, _processo, "")
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks that no installment nets to zero and that the gross installment total equals the sum
    ''' of item totals. Example: installments 600 and 400 against items 700 and 300 pass;
    ''' installments 600 and 399.99 leave a 0.01 difference and fail.
    ''' </summary>
    Private Function ValidarTotalParcelaComProcesso() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try
            Dim TotalParc As Double = 0
            Do While Not Me._parc_proc.DefaultView.EOF
                TotalParc += Me._parc_proc.ValorParc_Proc
                ' The net value (gross plus addition minus discount) is rounded half away from
                ' zero to two places, so 100 + 0 - 100 or a net of 0.004 both count as zero and
                ' end the scan at once.
                If _
                    Math.Round(
                        Me._parc_proc.ValorParc_Proc + Me._parc_proc.AcrescParc_Proc - Me._parc_proc.DescParc_Proc, 2,
                        MidpointRounding.AwayFromZero) = 0 Then
                    retorno.Sucesso = False
                    retorno.Mensagem = "Processo produziu valor de parcela zerado."
                    Return retorno
                End If
                Me._parc_proc.MoveNext()
            Loop
            ' Rewinding lets later checks walk the installments again from the first row.
            Me._parc_proc.DefaultView.MoveFirst()

            Dim TotalProc As Double = 0
            Do While Not Me._itens_proc.DefaultView.EOF
                TotalProc += Me._itens_proc.Total_Item
                Me._itens_proc.MoveNext()
            Loop
            Me._itens_proc.DefaultView.MoveFirst()
            ' Only gross values are compared here; additions and discounts enter neither total.
            Dim resp As Double = MetodosGerais.ArredN(TotalParc - TotalProc, 2)

            ' Negating through Decimal gives the absolute value, so any nonzero difference left
            ' after ArredN fails whichever side is larger; unlike the other checks there is no
            ' tolerance.
            If resp < 0 Then resp = CDbl(-CDec(resp))
            If resp > 0 Then
                retorno.Sucesso = False
                retorno.Mensagem = "Processo de pagamento inconsistente:" & vbCrLf & vbCrLf & _
                                   " >  Empresa : " & _empresa & vbCrLf & _
                                   " >  Obra :" & _obra & vbCrLf & _
                                   " >  Processo : " & _processo & vbCrLf & vbCrLf & _
                                   "O valor bruto das parcelas está diferente do total bruto do processo. " & _
                                    vbCrLf & vbCrLf & _
                                   " >  Total do processo : " & MetodosGerais.ArredN(TotalProc, 2) & vbCrLf & _
                                   " >  Total de parcela(s) : " & MetodosGerais.ArredN(TotalParc, 2) & vbCrLf & vbCrLf & _
                                   "Tente novamente, e caso persista entre em contato com o suporte!"

            Else
                retorno.Sucesso = True
            End If
            Return retorno
        Catch ex As Exception
            retorno.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida o valor líquido da parcela, para saber se exite valor de parcela zerado ou negativo, deve-se  os descontos
    ''' informando que não é possível fazer a divisão enquanto o processo produzir valor liquido menor ou igual zero
    ''' </summary>
    Private Function ValidarLiquidoParcelas() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim Acresc As New AcrescDesc_Proc
        Try
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim desconto As Double = 0
            Dim acrescimo As Double = 0
            ' Discounts and additions are looked up per installment number through
            ' GerProcessoPagamento rather than read from the AcrescParc_Proc and DescParc_Proc
            ' columns; -1 is passed as the last argument of the discount query.
            Do While Not Me._parc_proc.DefaultView.EOF
                desconto = GerProcessoPagamento.ConsultarDescontoPorParcela(_empresa, _obra, _processo, _
                                                                            Me._parc_proc.NumParc_Proc, -1)
                acrescimo = GerProcessoPagamento.ConsultarAcrescimoPorParcela(_empresa, _obra, _processo, _
                                                                              Me._parc_proc.NumParc_Proc)

                ' A net value of exactly zero also fails: gross 100 with discount 100 and addition
                ' 0 gives 0 and stops the split.
                If Me._parc_proc.ValorParc_Proc - desconto + acrescimo <= 0 Then
                    retorno.Sucesso = False
                    retorno.Mensagem =
                        "Não será possível realizar a divisão do processo, pois o mesmo produziu valor líquido de parcela menor ou igual a zero." _
                        & vbCrLf
                    retorno.Mensagem = "Realoque os descontos/acréscimos da parcela " & CInt(Me._parc_proc.NumParc_Proc) _
                                       & " e depois tente novamente."
                    Return retorno
                End If
                Me._parc_proc.MoveNext()
            Loop
            Me._parc_proc.DefaultView.MoveFirst()
            retorno.Sucesso = True
            ' On success the message is cleared, so the result carries no text.
            retorno.LimparMensagem()
            Return retorno
        Catch ex As Exception
            retorno.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Compares each process item with the approved SI items for the same input code, computing the
    ''' SI total two ways: summing products rounded per row, and summing raw products rounded once.
    ''' Example: three rows of quantity 1 at 0.333 give 0.99 one way and 1.00 the other.
    ''' </summary>
    Private Function ValidarTotalSiComTotalItemProcesso() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try

            Dim _TotalSI As Double = 0
            Dim _TotalSIPrecoUnit As Double = 0
            Dim _QTdeitSi As Double = 0
            Dim _TotalDif As Double = 0
            Dim _TotalDifPrecoUnit As Double = 0
            Dim _TotalDifQtdeSI As Double = 0
            retorno.Sucesso = True
            Do While Not Me._itens_proc.DefaultView.EOF
                ' Totals are reset per item because they accumulate only over the SI rows of the
                ' current input.
                _TotalSI = 0 : _TotalSIPrecoUnit = 0 : _QTdeitSi = 0
                ' Filtering on InsumoProc_itsi limits the inner loop to SI rows with this item's
                ' input code; the filter is cleared afterwards so the next item and later calls
                ' see every row.
                Me._itemprocSI.Filter = "InsumoProc_itsi = '" & Me._itens_proc.CodInsProc_Item & "'"
                Do While Not Me._itemprocSI.DefaultView.EOF
                    _TotalSI += Math.Round(Me._itemprocSI.Qtde_itsi*Me._itemprocSI.Preco_itsi, 2)
                    _TotalSIPrecoUnit += Me._itemprocSI.Qtde_itsi*Me._itemprocSI.Preco_itsi
                    _QTdeitSi += Me._itemprocSI.Qtde_itsi
                    Me._itemprocSI.MoveNext()
                Loop
                Me._itemprocSI.Filter = ""
                _TotalSI = Math.Round(_TotalSI, 2)
                _TotalSIPrecoUnit = Math.Round(_TotalSIPrecoUnit, 2)

                ' Three differences are taken against the item: total against the row-rounded SI
                ' total, total against the once-rounded SI total, and quantity against the summed
                ' SI quantity.
                _TotalDif = Math.Round(Me._itens_proc.Total_Item - _TotalSI, 2)
                _TotalDifPrecoUnit = Math.Round(Me._itens_proc.Total_Item - _TotalSIPrecoUnit, 2)
                _TotalDifQtdeSI = Math.Round(Me._itens_proc.QtdeProc_Item - _QTdeitSi, 2)

                If _TotalDif < 0 Then _TotalDif = CDbl(-CDec(_TotalDif))
                If _TotalDifPrecoUnit < 0 Then _TotalDifPrecoUnit = CDbl(-CDec(_TotalDifPrecoUnit))
                If _TotalDifQtdeSI < 0 Then _TotalDifQtdeSI = CDbl(-CDec(_TotalDifQtdeSI))
                ' And binds tighter than Or, so the item fails only when all three differences
                ' exceed 0.01, or when the item total or the row-rounded SI total is zero.
                ' Example: item total 1.00 against SI totals 0.99 and 1.00 gives differences 0.01
                ' and 0.00, neither above 0.01, so it passes.
                If _TotalDif > 0.01 And _TotalDifPrecoUnit > 0.01 And _TotalDifQtdeSI > 0.01 _
                    Or Me._itens_proc.Total_Item = 0 Or _TotalSI = 0 Then
                    retorno.Sucesso = False
                    retorno.Mensagem = "Processo de pagamento inconsistente:" & vbCrLf & vbCrLf & _
                                       " >  Empresa : " & _empresa & vbCrLf & _
                                       " >  Obra :" & _obra & vbCrLf & _
                                       " >  Processo : " & _processo & vbCrLf & vbCrLf & _
                                       "O valor total das SIs está divergente do total dos itens do processo. " & _
                                       vbCrLf & vbCrLf & _
                                       " >  Total dos itens do processo : " & MetodosGerais.ArredN(Me._itens_proc.Total_Item, 2) & vbCrLf & _
                                       " >  Total das SIs : " & MetodosGerais.ArredN(_TotalSI, 2) & vbCrLf & vbCrLf & _
                                       "Tente novamente, e caso persista entre em contato com o suporte!"
                    ' Exit Do still reaches the rewinds below, so both cursors are reset even on
                    ' failure.
                    Exit Do
                End If
                Me._itens_proc.MoveNext()
            Loop
            Me._itens_proc.DefaultView.MoveFirst()
            Me._itemprocSI.DefaultView.MoveFirst()
            Return retorno
        Catch ex As Exception
            retorno.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Compares each item's process quantity with the sum of stock quantities recorded for its
    ''' input code in this process, loading the stock fresh on every call. Example: a quantity of 10
    ''' against entries 6 and 3.995 differs by 0.005 and passes; against 6 and 3.9 it differs by 0.1
    ''' and fails.
    ''' </summary>
    Private Function ValidarQtdeItemComEstoque() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try

            Dim _TotalItemProc As Double = 0
            Dim _TotalEstoque As Double = 0
            Dim _TotalDif As Double = 0
            Dim gerEstoque As New GerEstoque
            Dim estoque As FEstoque = gerEstoque.ConsultarEstoquePorProcesso(_empresa, _obra, _processo)

            Do While Not Me._itens_proc.DefaultView.EOF

                _TotalItemProc = Me._itens_proc.QtdeProc_Item
                estoque.Filter = "Ins_est = '" & Me._itens_proc.CodInsProc_Item & "'"
                _TotalEstoque = 0
                Do While Not estoque.DefaultView.EOF()
                    _TotalEstoque += estoque.Qtde_Est
                    estoque.DefaultView.MoveNext()
                Loop
                estoque.Filter = ""

                _TotalDif = _TotalItemProc - _TotalEstoque
                If _TotalDif < 0 Then _TotalDif = CDbl(-CDec(_TotalDif))
                ' The tolerance is 0.01 in either direction; the message names the first failing
                ' item and the check stops there.
                If _TotalDif > 0.01 Then
                    retorno.Sucesso = False
                    retorno.Mensagem = "Processo de pagamento inconsistente:" & vbCrLf & vbCrLf & _
                                       " >  Empresa : " & _empresa & vbCrLf & _
                                       " >  Obra :" & _obra & vbCrLf & _
                                       " >  Processo : " & _processo & vbCrLf & _
                                       " >  Item : " & Me._itens_proc.CodInsProc_Item & vbCrLf & vbCrLf & _
                                       "O valor do item do processo está diferente com sua entrada no estoque. " & _
                                       vbCrLf & vbCrLf & _
                                       " >  Quantidade do item do processo : " & MetodosGerais.ArredN(_TotalItemProc, 2) & vbCrLf & _
                                       " >  Quantidade do estoque do item : " & MetodosGerais.ArredN(_TotalEstoque, 2) & vbCrLf & vbCrLf & _
                                       "Tente novamente, e caso persista entre em contato com o suporte!"
                    Return retorno
                End If
                Me._itens_proc.MoveNext()
            Loop
            Me._itens_proc.DefaultView.MoveFirst()
            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            retorno.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks every contract advance record against the process value, which is the net of all
    ''' installments plus the amounts already paid.
    ''' </summary>
    Private Function ValidarAdiantamentoDeContrato() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Try
            Dim _valorParcProc As Double = 0
            Do While Not Me._parc_proc.DefaultView.EOF
                _valorParcProc += Me._parc_proc.ValorParc_Proc + Me._parc_proc.AcrescParc_Proc - Me._parc_proc.DescParc_Proc
                Me._parc_proc.MoveNext()
            Loop
            Me._parc_proc.DefaultView.MoveFirst()

            Do While Not Me._contas_pagas.DefaultView.EOF
                _valorParcProc += Me._contas_pagas.ValorProc_Pag
                Me._contas_pagas.MoveNext()
            Loop
            Me._contas_pagas.DefaultView.MoveFirst()

            Dim _TotAdCont As Double = 0
            Dim _TotalDif As Double = 0

            Dim gercontratos As New GerContratos
            Dim adiantamentos As AdiantamentoContrato = gercontratos.ConsultarAdiantamentoContrato(_empresa, _obra, _processo)
            Do While Not adiantamentos.DefaultView.EOF
                ' A zero percentage or a zero total fails at once, before the difference is
                ' computed.
                If adiantamentos.Valor_AdCont = 0 Or adiantamentos.Total_AdCont = 0 Then
                    retorno.Sucesso = False
                    retorno.Mensagem = "Processo de pagamento inconsistente:" & vbCrLf & vbCrLf & _
                                       " >  Empresa : " & _empresa & vbCrLf & _
                                       " >  Obra :" & _obra & vbCrLf & _
                                       " >  Processo : " & _processo & vbCrLf & vbCrLf & _
                                       "Adiantamento de contrato foi gerado com percentual zerado ou com valor total zerado. " _
                                       & vbCrLf & vbCrLf & _
                                       "Tente novamente, e caso persista entre em contato com o suporte!"
                    Return retorno
                End If


                ' Valor_AdCont is treated as a percentage of the process value, with a 0.05
                ' tolerance. Example: a process value of 1000 at 10 percent expects 100; a total
                ' of 100.04 passes and 100.10 fails.
                _TotalDif = _valorParcProc*(adiantamentos.Valor_AdCont/100) - adiantamentos.Total_AdCont
                If _TotalDif < 0 Then _TotalDif = CDbl(-CDec(_TotalDif))
                If _TotalDif > 0.05 Then
                    retorno.Sucesso = False
                    retorno.Mensagem = "Processo de pagamento inconsistente:" & vbCrLf & vbCrLf & _
                                       " >  Empresa : " & _empresa & vbCrLf & _
                                       " >  Obra :" & _obra & vbCrLf & _
                                       " >  Processo : " & _processo & vbCrLf & vbCrLf & _
                                       "Valor do adiantamento pelo percentual não confere com o valor real do adiantamento. " _
                                       & vbCrLf & vbCrLf & _
                                       "Tente novamente, e caso persista entre em contato com o suporte!"
                    Return retorno
                End If

                _TotAdCont += adiantamentos.Total_AdCont
                adiantamentos.DefaultView.MoveNext()
            Loop

            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            retorno.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o montante total das parcelas do processo de adiantamento de contrato não é maior que o total vinculado em medição
    ''' </summary>
    ''' <returns>Retorna um registro de execução com sucesso true ou false, com mensagem se caso houver</returns>
    Public Function ValidarAdiantamentoVinculadoMedicao() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try
            Dim _valorParcProc As Double = 0
            ' This check does not reload data and relies on the constructor's load; it rewinds the
            ' installments first so it starts from the first row regardless of earlier calls.
            Me._parc_proc.DefaultView.MoveFirst()
            Do While Not Me._parc_proc.DefaultView.EOF
                _valorParcProc += Me._parc_proc.ValorParc_Proc + Me._parc_proc.AcrescParc_Proc - Me._parc_proc.DescParc_Proc
                ' Unlike ValidarTotalParcelaComProcesso, this tests the raw gross value for
                ' exactly zero, not the rounded net value.
                If Me._parc_proc.ValorParc_Proc = 0 Then
                    retorno.Sucesso = False
                    retorno.Mensagem =
                        "Não será possível realizar o acompanhamento, pois o mesmo produziu valor de parcela zerado."
                    Return retorno
                End If
                Me._parc_proc.MoveNext()
            Loop
            Me._parc_proc.DefaultView.MoveFirst()

            ' Paid amounts add to the process value here, as in ValidarAdiantamentoDeContrato.
            Do While Not Me._contas_pagas.DefaultView.EOF
                _valorParcProc += Me._contas_pagas.ValorProc_Pag
                Me._contas_pagas.MoveNext()
            Loop
            Me._contas_pagas.DefaultView.MoveFirst()

            Dim gercontratos As New GerContratos

            Dim totalVinc As Double = gercontratos.BuscarTotalVincAdiantMedicao(_empresa, _obra, _processo)

            ' Both sides are rounded half away from zero to two places and compared as Decimal,
            ' and equal values pass. Example: 500.00 against 500.004 rounds to 500.00 on both
            ' sides and passes, while 500.00 against 500.01 fails.
            If CDec(Math.Round(_valorParcProc, 2, MidpointRounding.AwayFromZero)) < CDec(Math.Round(totalVinc, 2, MidpointRounding.AwayFromZero)) Then
                retorno.Sucesso = False
                retorno.Mensagem =
                        "Não é possível realizar o acompanhamento, pois o valor vinculado em medição ficará maior do que o valor do processo de adiantamento de contrato."
                retorno.Mensagem = String.Format("Valor do processo: {0}", CDec(Math.Round(_valorParcProc, 2, MidpointRounding.AwayFromZero)).ToString("F2"))
                retorno.Mensagem = String.Format("Valor vinculado em medição: {0}", CDec(Math.Round(totalVinc, 2, MidpointRounding.AwayFromZero)).ToString("F2"))
                Return retorno

            End If

            retorno.Sucesso = True
            Return retorno


        Catch ex As Exception
            retorno.Sucesso = False
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica o processo permitindo aprovação de processos de pagamento
    ''' </summary>
    ''' <returns>Retorna um registro de execução com sucesso true ou false, com mensagem se caso houver</returns>
    Public Function Validar() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try
            ' After a successful construction the flag is already False, so the loaded data is
            ' reused.
            If _carregarDados Then CarregarDados()
            ' The order is fixed: installments against items, then SI totals and stock quantities
            ' when their flags allow, then contract advances. The first failure is returned and
            ' later checks do not run.
            retorno = ValidarTotalParcelaComProcesso()
            If Not retorno.Sucesso Then Return retorno

            If validarTotalSi Then
                ' Através dessa validação é possível se saber se algum item do processo está zerado ou tem valor unitário zerado
                retorno = ValidarTotalSiComTotalItemProcesso()
                If Not retorno.Sucesso Then Return retorno
            End If

            If Me.validarFEstoque Then
                retorno = ValidarQtdeItemComEstoque()
                If Not retorno.Sucesso Then Return retorno
            End If

            retorno = ValidarAdiantamentoDeContrato()
            If Not retorno.Sucesso Then Return retorno

            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarProcessoDividido() As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try
            If _carregarDados Then CarregarDados()
            retorno = ValidarTotalParcelaComProcesso()
            If Not retorno.Sucesso Then Return retorno
            ' This path always runs the SI check, ignoring validarTotalSi. It skips the stock and
            ' contract advance checks and finishes with the net installment check.
            retorno = ValidarTotalSiComTotalItemProcesso()
            If Not retorno.Sucesso Then Return retorno
            retorno = ValidarLiquidoParcelas()
            If Not retorno.Sucesso Then Return retorno

            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
