' Computes IRRF for one payroll register at a time, and separately the annual PLR tax, from rate
' tables and payroll rows read through the data layer. Construtor must run first: it fixes the
' sheet month, the planned pay date, the calculation origin and the regime, and loads the tables
' and per-register data for a comma list of registers. Each CalcularIRRF call adds amounts already
' paid in the same pay month and subtracts the deductions. It then applies the bracket rate and
' the reduction band, takes off tax already withheld, and leaves the results in fields exposed by
' the Get properties. LimparPropriedades clears those results between registers.
Option Explicit On
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
'-------------------------------------------------------------------------------------------
'Classe: GerCalculoIRRF
'-------------------------------------------------------------------------------------------
<ComClass()> _
Public Class GerCalculoIRRF : Implements IDisposable
#Region " Constantes "
    ''' <summary>
    ''' Compared against the Byte origin passed to Construtor, numbered from CalculoMes = 0 to
    ''' CalculoMesAnterior = 8. The origin picks the payroll view
    ''' CarregarPropriedadesComValoresDeIRRF reads, the extra queries BuscarValoresParaRegimeCaixa
    ''' runs and the FiltroCalculo rows the regime sums take.
    ''' </summary>
    Private Enum EnTipoCalculo
        CalculoMes
        AdiantamentoQuinz
        Ferias
        Rescisao
        DecimoTerceiro
        DecimoTerceiroRes
        FeriasRescisao
        DecimoTerceiroCalcAnterior
        CalculoMesAnterior
    End Enum
    ''' <summary>
    ''' Matched against the regimeIRRF byte, where Competencia is 0 and RegimeCaixa is 1. Only
    ''' RegimeCaixa loads ListRegimeCaixa with other payments of the same pay month; any other value
    ''' takes the path that loads the quinzenal advance tax instead.
    ''' </summary>
    Private Enum EnTipoRegimeIRRF
        Competencia
        RegimeCaixa
    End Enum
#End Region
#Region " Variaveis "
    ''' <summary>
    ''' Brackets in force at the pay date, each with an inclusive lower and upper limit, a rate in
    ''' percent and a fixed deduction. Empty when no table matches, which makes every rate and
    ''' deduction lookup return 0.
    ''' </summary>
    Private ListTabIRRF As List(Of TabIRRFInfo)
    ''' <summary>
    ''' Reduction bands in force at the pay date, matched against _BaseReducaoIRRF rather than
    ''' against the net base.
    ''' </summary>
    Private ListTabReducaoIRRF As List(Of TabIRRFReducaoInfo)
    ''' <summary>
    ''' PLR brackets, loaded by the first CalcularIRRFPLR call and reused for the rest of the
    ''' instance's life.
    ''' </summary>
    Private ListTabIRRFPLR As List(Of TabIRRFInfo)
    ''' <summary>
    ''' Aggregated rows of other payments in the pay month, tagged with FiltroCalculo 0 to 3 by the
    ''' query that produced them. Created empty in Construtor and filled only under RegimeCaixa, so
    ''' under competência every sum over it is 0.
    ''' </summary>
    Private ListRegimeCaixa As List(Of RegimeCaixa)
    ''' <summary>
    ''' Register rows for every number in the constructor list; looked up by Num_CapRH for the
    ''' dependent count, extra base and tax already received.
    ''' </summary>
    Private listCapRh As List(Of CapacitacaoRHInfo)
    ''' <summary>
    ''' Company rows per register at the pay date, read only for IndicaCalculoIRRF_CapEmp, which the
    ''' calculation branches on as 0 for the normal path and 1 for the simplified one.
    ''' </summary>
    Private listCapRhEmpresa As List(Of CapRhEmpresaInfo)
    ''' <summary>
    ''' Quinzenal advance tax withheld on the sheet month, loaded only under competência and
    ''' consumed only when the origin is CalculoMes.
    ''' </summary>
    Private ListValorPagoIRRFAdiantQuinz As List(Of ValorIRRFPagoAdiantQuinzenal)
    ''' <summary>
    ''' PLR base rows and paid-tax rows of one register, rebuilt on every CalcularIRRFPLR call.
    ''' </summary>
    Private ListValoresIRRFPLR As List(Of ValoresIRRFPLR)
    ''' <summary>
    ''' Shared by Construtor and CalcularIRRFPLR for the table lookups by vigência.
    ''' </summary>
    Private _gerTabIRRF As New GerTabIRRF
    ''' <summary>
    ''' Result fields of the last calculation. CarregarPropriedadesComValoresDeIRRF sets the INSS,
    ''' gross base and pension values, and CalcularIRRFNormal or CalcularIRRFSimplificado set the
    ''' net base. CalcularIRRF_Privado sets _IRRFCalculado. They persist until the next calculation
    ''' or LimparPropriedades.
    ''' </summary>
    Private _VlrDedINSS As Double
    Private _IRRFCalculado As Double
    Private _IRRFCalculadoPLR As Double
    ''' <summary>
    ''' Indicator of the register being calculated: 0 takes the normal path with deductions and 1
    ''' the simplified discount. Any other value leaves the computed tax at 0 before the reduction
    ''' step.
    ''' </summary>
    Private _IndicaCalculoIRRF As Byte
    Private _BaseBrutaIRRF As Double
    ''' <summary>
    ''' Base for the reduction band lookup: the base passed in plus the simplified base of other
    ''' payments in ListRegimeCaixa, with no deductions taken.
    ''' </summary>
    Private _BaseReducaoIRRF As Double
    Private _VlrDedIRRFPensao As Double
    Private _VlrTotalDedIRRFDependente As Double
    Private _ValorBaseLiquidaIRRF As Double
    Private _ValorBaseLiquidaIRRFPLR As Double
    ''' <summary>
    ''' Per-dependent amount from the discount table, multiplied by the register's dependent count
    ''' in BuscarValorDedIRRFDependenteNaCapacitacaoRH.
    ''' </summary>
    Private _ValorDedIRRFDep As Double
    ''' <summary>
    ''' Simplified discount, computed once in Construtor from the lowest bracket limit and the
    ''' discount percentage.
    ''' </summary>
    Private _ValorDeducaoDescSimplificado As Double
    ''' <summary>
    ''' _MesFolha selects the sheet by DataFolha, while _DataPrevistoPagto selects the tables, the
    ''' company rows and the pay month of the regime sums.
    ''' </summary>
    Private _MesFolha As Date
    Private _DataPrevistoPagto As Date
    Private _OrigemDoCalculoDoIRRF As Byte
    ''' <summary>
    ''' Compared with 1 when building the excluded rubric list and with 0 when deciding whether
    ''' vacation payments of the month enter ListRegimeCaixa.
    ''' </summary>
    Private _ParamFolhabytBaseFeriasIRRF As Byte
    Private _ParamFolhaRegimeCaixaCompetencia As Byte
#End Region
#Region " Propriedades "

    Private ReadOnly Property GetMesFolha As Date
        Get
            Return _MesFolha
        End Get
    End Property
    Private ReadOnly Property GetDataPrevistoPagto As Date
        Get
            Return _DataPrevistoPagto
        End Get
    End Property
    ''' <summary>
    ''' The public setter lets a caller change the origin after Construtor. The regime sums and
    ''' CarregarPropriedadesComValoresDeIRRF read the current value, but ListRegimeCaixa keeps the
    ''' rows loaded for the origin given at construction.
    ''' </summary>
    Public Property GetOrigemDoCalculoDoIRRF As Byte
        Get
            Return _OrigemDoCalculoDoIRRF
        End Get
        Set(ByVal value As Byte)
            _OrigemDoCalculoDoIRRF = value
        End Set
    End Property

    Private ReadOnly Property GetParamFolhabytBaseFeriasIRRF As Byte
        Get
            Return _ParamFolhabytBaseFeriasIRRF
        End Get
    End Property

    Private ReadOnly Property GetParamFolhaRegimeCaixaCompetencia As Byte
        Get
            Return _ParamFolhaRegimeCaixaCompetencia
        End Get
    End Property

    ''' <summary>
    ''' Rate of the bracket containing the net base of the last calculation; before any calculation
    ''' that base is 0, so the bracket containing 0 is used.
    ''' </summary>
    Public ReadOnly Property GetAliquota() As Double
        Get
            Return GetListaAliquotaPorFaixa
        End Get
    End Property
    Public ReadOnly Property GetAliquotaPLR() As Double
        Get
            Return GetListaAliquotaPorFaixaPLR
        End Get
    End Property
    ''' <summary>
    ''' Not below 0 after a calculation, because CalcularIRRF_Privado floors the result.
    ''' </summary>
    Public ReadOnly Property GetIRRFCalculado() As Double
        Get
            Return _IRRFCalculado
        End Get
    End Property
    Public ReadOnly Property GetIrrfCalculadoPLR() As Double
        Get
            Return _IRRFCalculadoPLR
        End Get
    End Property
    Public ReadOnly Property GetIRRFDeducao() As Double
        Get
            Return GetListaDeducaoPorFaixa
        End Get
    End Property
    Private ReadOnly Property GetIRRFDeducaoPLR() As Double
        Get
            Return GetListaDeducaoPorFaixaPLR
        End Get
    End Property
    ''' <summary>
    ''' The getter returns the indicator of the last register calculated. The setter does not store
    ''' the number it receives: it treats it as a register number, looks that register up in
    ''' listCapRhEmpresa and stores its indicator, or 0 when the register is not found.
    ''' </summary>
    Public Property GetIndicaCalculoIRRF() As Integer
        Get
            Return CInt(_IndicaCalculoIRRF)
        End Get
        Set(ByVal value As Integer)
            _IndicaCalculoIRRF = CByte(GetListaIndicaCalculoIRRF(value))
        End Set
    End Property
    ''' <summary>
    ''' Net base after deductions of the last calculation; 0 after LimparPropriedades or when the
    ''' deductions exceed the base.
    ''' </summary>
    Public ReadOnly Property GetBaseLiquidaIRRF() As Double
        Get
            Return _ValorBaseLiquidaIRRF
        End Get
    End Property
    Private ReadOnly Property GetBaseLiquidaIRRFPLR() As Double
        Get
            Return _ValorBaseLiquidaIRRFPLR
        End Get
    End Property
    Private ReadOnly Property GetBaseReducaoIRRF() As Double
        Get
            Return _BaseReducaoIRRF
        End Get
    End Property
    ''' <summary>
    ''' Sum of the signed taxable rubrics of the sheet, filled by
    ''' CarregarPropriedadesComValoresDeIRRF.
    ''' </summary>
    Public ReadOnly Property GetBaseBrutaIRRF() As Double
        Get
            Return _BaseBrutaIRRF
        End Get
    End Property
    Public ReadOnly Property GetVlrDedINSS() As Double
        Get
            Return _VlrDedINSS
        End Get
    End Property
    Public ReadOnly Property GetVlrDedIRRFPensao() As Double
        Get
            Return _VlrDedIRRFPensao
        End Get
    End Property
    Public ReadOnly Property GetVlrTotalDedIRRFDependente() As Double
        Get
            Return _VlrTotalDedIRRFDependente
        End Get
    End Property
    ''' <summary>
    ''' Sums the regime rows of one register for the base. Under DecimoTerceiroRes only filter 3
    ''' rows count. Otherwise filter 0 and 2 rows count, and filter 1 vacation rows count unless
    ''' both NumFer and DataAnoAqFer match the vacation being calculated, so that vacation is not
    ''' added twice. Example: vacation rows 1 and 2 with numFer 2 and the matching acquisition date
    ''' keep only row 1.
    ''' </summary>
    Public ReadOnly Property GetListaValorBASEIRRFRegimeCaixa(ByVal numCapRH As Integer, Optional ByVal numFer As Integer = 0, Optional ByVal DataAnoAqFer As Date = #1/1/1900#) As Double
        Get
            Dim func As Func(Of RegimeCaixa, Boolean)
            Select Case GetOrigemDoCalculoDoIRRF
                Case EnTipoCalculo.DecimoTerceiroRes
                    func = Function(i) i.NumCapRH = numCapRH AndAlso i.FiltroCalculo = 3
                Case Else
                    func = Function(i) i.NumCapRH = numCapRH AndAlso (i.FiltroCalculo = 0 OrElse i.FiltroCalculo = 2 OrElse (i.FiltroCalculo = 1 AndAlso (i.NumFer <> numFer OrElse i.DataAnoAqFer <> DataAnoAqFer)))
            End Select

            Return ListRegimeCaixa.Where(func).ToList().Sum(Function(i)
                                                                ' Chooses the normal or the simplified base by the
                                                                ' indicator of the current register;
                                                                ' CalcularIRRF_Privado sets that indicator before
                                                                ' reading this property.
                                                                If GetIndicaCalculoIRRF = 0 Then
                                                                    Return i.ValorBase
                                                                Else
                                                                    Return i.ValorBaseSimp
                                                                End If
                                                            End Function)
        End Get
    End Property
    ''' <summary>
    ''' Tax already withheld on other payments of the month for one register. Under
    ''' DecimoTerceiroRes only filter 3 rows count; otherwise every row except filter 3, with no
    ''' vacation exclusion as in the base sum.
    ''' </summary>
    Private ReadOnly Property GetListaValorPagoIRRFRegimeCaixa(ByVal numCapRH As Integer) As Double
        Get
            Dim func As Func(Of RegimeCaixa, Boolean) = Function(i) i.NumCapRH = numCapRH
            Select Case GetOrigemDoCalculoDoIRRF
                Case EnTipoCalculo.DecimoTerceiroRes
                    func = Function(i) i.NumCapRH = numCapRH AndAlso i.FiltroCalculo = 3
                Case Else
                    func = Function(i) i.NumCapRH = numCapRH AndAlso i.FiltroCalculo <> 3
            End Select

            Return ListRegimeCaixa.Where(func).ToList().Sum(Function(i) i.ValorIRRF)
        End Get
    End Property
    ''' <summary>
    ''' Simplified base of the same rows as the paid-tax sum; CalcularIRRF_Privado adds it to the
    ''' reduction base whatever the indicator.
    ''' </summary>
    Private ReadOnly Property GetListaValorBaseSimpRegimeCaixa(ByVal numCapRH As Integer) As Double
        Get
            Dim func As Func(Of RegimeCaixa, Boolean) = Function(i) i.NumCapRH = numCapRH
            Select Case GetOrigemDoCalculoDoIRRF
                Case EnTipoCalculo.DecimoTerceiroRes
                    func = Function(i) i.NumCapRH = numCapRH AndAlso i.FiltroCalculo = 3
                Case Else
                    func = Function(i) i.NumCapRH = numCapRH AndAlso i.FiltroCalculo <> 3
            End Select

            Return ListRegimeCaixa.Where(func).ToList().Sum(Function(i) i.ValorBaseSimp)
        End Get
    End Property
    ''' <summary>
    ''' Finds the first bracket whose inclusive limits contain _ValorBaseLiquidaIRRF, so the net
    ''' base must be stored before this is read. No match gives 0, which also happens for a base
    ''' between one upper limit and the next lower limit, e.g. 2000.005 between 2000.00 and 2000.01.
    ''' </summary>
    Private ReadOnly Property GetListaAliquotaPorFaixa() As Double
        Get
            Dim lista As TabIRRFInfo = ListTabIRRF.Find(Function(i) i.ValorInferior_IR <= _ValorBaseLiquidaIRRF And i.ValorLimite_IR >= _ValorBaseLiquidaIRRF)
            If Not lista Is Nothing Then
                Return lista.Aliquota_IR
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same lookup against the PLR table and the PLR base stored by CalcularIRRFPLR.
    ''' </summary>
    Private ReadOnly Property GetListaAliquotaPorFaixaPLR() As Double
        Get
            Dim lista As TabIRRFInfo = ListTabIRRFPLR.Find(Function(i) i.ValorInferior_IR <= _ValorBaseLiquidaIRRFPLR And i.ValorLimite_IR >= _ValorBaseLiquidaIRRFPLR)
            If Not lista Is Nothing Then
                Return lista.Aliquota_IR
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Lowest limit of the table, taken as the upper limit of each zero-rate bracket and one cent
    ''' below the lower limit of each taxed bracket. With a 0 percent bracket ending at 2000.00 and
    ''' a taxed bracket starting at 2000.01, both give 2000.00. The empty case returns 0 because Min
    ''' throws on an empty sequence.
    ''' </summary>
    Private ReadOnly Property GetListaFaixaInicial() As Double
        Get
            If ListTabIRRF.Count = 0 Then
                Return 0
            End If
            Return ListTabIRRF.Min(Function(i)
                                       If i.Aliquota_IR = 0 Then
                                           Return i.ValorLimite_IR
                                       End If
                                       Return i.ValorInferior_IR - 0.01
                                   End Function)
        End Get
    End Property
    ''' <summary>
    ''' Deduction of the bracket containing the net base, found with the same test as the rate so
    ''' both come from the same row; 0 when no bracket matches.
    ''' </summary>
    Private ReadOnly Property GetListaDeducaoPorFaixa() As Double
        Get
            Dim lista As TabIRRFInfo = ListTabIRRF.Find(Function(i) i.ValorInferior_IR <= _ValorBaseLiquidaIRRF And i.ValorLimite_IR >= _ValorBaseLiquidaIRRF)
            If Not lista Is Nothing Then
                Return lista.ValorDeducao_IR
            Else
                Return 0
            End If
        End Get
    End Property
    Private ReadOnly Property GetListaDeducaoPorFaixaPLR() As Double
        Get

            Dim lista As TabIRRFInfo = ListTabIRRFPLR.Find(Function(i) i.ValorInferior_IR <= _ValorBaseLiquidaIRRFPLR And i.ValorLimite_IR >= _ValorBaseLiquidaIRRFPLR)
            If Not lista Is Nothing Then
                Return lista.ValorDeducao_IR
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Fixed amount of the band whose limits contain _BaseReducaoIRRF. When no band matches, this
    ''' and the factor are both 0, so CalcularReducaoIRRF leaves the tax unchanged.
    ''' </summary>
    Private ReadOnly Property GetListaValorReducaoPorFaixa() As Double
        Get
            Dim lista As TabIRRFReducaoInfo = ListTabReducaoIRRF.Find(Function(i) i.ValorInferior_IRRed <= _BaseReducaoIRRF And i.ValorLimite_IRRed >= _BaseReducaoIRRF)
            If Not lista Is Nothing Then
                Return lista.ValorReducao_IRRed
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Factor of the same band, multiplied by the reduction base in CalcularReducaoIRRF.
    ''' </summary>
    Private ReadOnly Property GetListaFatorReducaoPorFaixa() As Double
        Get
            Dim lista As TabIRRFReducaoInfo = ListTabReducaoIRRF.Find(Function(i) i.ValorInferior_IRRed <= _BaseReducaoIRRF And i.ValorLimite_IRRed >= _BaseReducaoIRRF)
            If Not lista Is Nothing Then
                Return lista.FatorReducao_IRRed
            Else
                Return 0
            End If
        End Get
    End Property
    Private ReadOnly Property ValorDedIRRFDep() As Double
        Get
            Return _ValorDedIRRFDep
        End Get
    End Property
    Private ReadOnly Property ValorDeducaoDescSimplificado() As Double
        Get
            Return _ValorDeducaoDescSimplificado
        End Get
    End Property
    Public ReadOnly Property GetValorDeducaoDescSimplificado() As Double
        Get
            Return _ValorDeducaoDescSimplificado
        End Get
    End Property
    ''' <summary>
    ''' Quinzenal tax paid by one register, 0 when it has no row; the list exists only after the
    ''' competência branch of Construtor.
    ''' </summary>
    Private ReadOnly Property GetValorPagoIRRFAdiantQuinz(ByVal numCapRH As Integer) As Double
        Get
            Return ListValorPagoIRRFAdiantQuinz.Where(Function(i) i.NumCapRH = numCapRH).Select(Function(list) list).Sum(Function(i) i.ValorIRRFPago)
        End Get
    End Property
    ''' <summary>
    ''' Annual PLR base of the register; rows of the paid-tax query carry 0 in this column.
    ''' </summary>
    Private ReadOnly Property GetListaValorBaseIRRFPLR(ByVal numCapRH As Integer) As Double
        Get
            Return ListValoresIRRFPLR.Where(Function(i) i.NumCapRH = numCapRH).Select(Function(list) list).Sum(Function(i) i.ValorBaseAnual)
        End Get
    End Property
    ''' <summary>
    ''' PLR tax already paid; rows of the base query carry 0 here, which lets both queries share one
    ''' list.
    ''' </summary>
    Private ReadOnly Property GetListaValorPagoIRRFPLR(ByVal numCapRH As Integer) As Double
        Get
            Return ListValoresIRRFPLR.Where(Function(i) i.NumCapRH = numCapRH).Select(Function(list) list).Sum(Function(i) i.ValorIRRFPago)
        End Get
    End Property
    ''' <summary>
    ''' Indicator of the first company row for the register, or 0 when there is none, which selects
    ''' the normal path.
    ''' </summary>
    Private ReadOnly Property GetListaIndicaCalculoIRRF(ByVal numCapRH As Integer) As Double
        Get
            Dim objCapRHEmp As CapRhEmpresaInfo = listCapRhEmpresa.Find(Function(i) i.NumCapRh_CapEmp = numCapRH)

            If (objCapRHEmp IsNot Nothing) Then
                Return objCapRHEmp.IndicaCalculoIRRF_CapEmp
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' First register row with that number, or Nothing; callers check for Nothing before reading
    ''' columns.
    ''' </summary>
    Private ReadOnly Property GetListaInfoListaCapacitacaoRh(ByVal numCapRH As Integer) As CapacitacaoRHInfo
        Get
            Dim lista As CapacitacaoRHInfo = listCapRh.Find(Function(i) i.Num_CapRH = numCapRH)
            Return lista
        End Get
    End Property
#End Region
#Region " Metodos Públicos "
    ''' <summary>
    ''' numCapRH is a comma list of register numbers placed in SQL IN lists, while later
    ''' calculations take one register at a time. Tables are chosen by dataPagto. The default
    ''' bytBaseFeriasIRRF of 1 keeps vacation rows out of ListRegimeCaixa, and numRes names the
    ''' rescission left out of the rescission queries. Each load replaces its list, so calling again
    ''' rebuilds the state for a new set of registers.
    ''' </summary>
    Public Sub Construtor(ByVal numCapRH As String, ByVal origemCalculo As Byte, ByVal regimeIRRF As Byte, ByVal mesFolha As Date, ByVal dataPagto As Date, Optional ByVal bytBaseFeriasIRRF As Byte = 1, Optional ByVal numRes As Int32 = 0)
        Dim objTabIRRF As New TabIRRF
        Dim objTabIRRFRed As New TabIRRFReducao
        Dim objCapRh As New CapacitacaoRH
        Dim objGerCapRH As New GerCapacitacao
        Dim objCapRhEmp As New CapRhEmpresa
        Dim objTabIRRFDesc As New TabIRRFDesconto
        Dim gerTabIRRFDesc As New GerTabIRRFDesconto
        Dim aliqDesc As Double

        Try
            ' Reparses each number so the list reaches the queries as plain integers; a blank or
            ' non-numeric item throws before any query runs.
            numCapRH = NormalizarListaNumCapRH(numCapRH)
            _MesFolha = mesFolha
            _DataPrevistoPagto = dataPagto
            _OrigemDoCalculoDoIRRF = origemCalculo
            _ParamFolhabytBaseFeriasIRRF = bytBaseFeriasIRRF
            _ParamFolhaRegimeCaixaCompetencia = regimeIRRF

            ' An empty result becomes an empty list, so bracket lookups return 0 instead of
            ' failing on Nothing.
            objTabIRRF = _gerTabIRRF.ConsultarTabelaIRRFPorVigencia(dataPagto)
            If (objTabIRRF.RowCount = 0) Then
                ListTabIRRF = New List(Of TabIRRFInfo)
            Else
                ListTabIRRF = objTabIRRF.GetToList(Of TabIRRFInfo)()
            End If
            objTabIRRF = Nothing

            objTabIRRFRed = _gerTabIRRF.ConsultarTabelaReducaoIRRFPorVigencia(dataPagto)

            If (objTabIRRFRed.RowCount = 0) Then
                ListTabReducaoIRRF = New List(Of TabIRRFReducaoInfo)
            Else
                ListTabReducaoIRRF = objTabIRRFRed.GetToList(Of TabIRRFReducaoInfo)()
            End If
            objTabIRRFRed = Nothing

            ' Created before the branch so the regime sums also work under competência, where they
            ' return 0.
            ListRegimeCaixa = New List(Of RegimeCaixa)()
            ' Only one of the two loads runs: under regime caixa the quinzenal list stays unset,
            ' and under competência the regime list stays empty.
            If (GetParamFolhaRegimeCaixaCompetencia = EnTipoRegimeIRRF.RegimeCaixa) Then
                BuscarValoresParaRegimeCaixa(numCapRH, numRes)
            Else
                BuscarValoresIRRFAdiantamentoQuinz(numCapRH)
            End If

            objCapRh = objGerCapRH.ConsultarCapacitacaoRHPelaChave_Varios(numCapRH)
            If objCapRh.RowCount = 0 Then
                listCapRh = New List(Of CapacitacaoRHInfo)
            Else
                listCapRh = objCapRh.GetToList(Of CapacitacaoRHInfo)()
            End If

            ' Company rows are taken at the planned pay date, not at the sheet month.
            objCapRhEmp = objGerCapRH.ConsultarIndicativoCalculoIRRFPorVariosNumCapMes(numCapRH, GetDataPrevistoPagto)

            If objCapRhEmp.RowCount = 0 Then
                listCapRhEmpresa = New List(Of CapRhEmpresaInfo)
            Else
                listCapRhEmpresa = objCapRhEmp.GetToList(Of CapRhEmpresaInfo)()
            End If

            ' Reset before the lookup, so a missing discount table leaves no dependent deduction
            ' and no simplified discount.
            _ValorDedIRRFDep = 0
            _ValorDeducaoDescSimplificado = 0

            objTabIRRFDesc = gerTabIRRFDesc.ConsultarTabIrrfDescontoPorVigencia(dataPagto)
            If objTabIRRFDesc.RowCount > 0 Then
                ' aliqDesc stays 0 when the percentage column is null, which makes the simplified
                ' discount 0.
                If Not objTabIRRFDesc.IsColumnNull("PercDescSimplificado_IRDesc") Then
                    aliqDesc = objTabIRRFDesc.PercDescSimplificado_IRDesc
                End If
                _ValorDedIRRFDep = objTabIRRFDesc.ValorDedDependente_IRDesc
                ' Runs after ListTabIRRF is loaded because it reads the lowest bracket limit.
                ' Example: a limit of 2000.00 and 25 percent give 500.00.
                _ValorDeducaoDescSimplificado = Math.Round(GetListaFaixaInicial() * (aliqDesc / 100), 2)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' _BaseReducaoIRRF and _IndicaCalculoIRRF are left as they are, since each calculation
    ''' overwrites them at its start.
    ''' </summary>
    Public Sub LimparPropriedades()
        Try
            _IRRFCalculado = 0
            _IRRFCalculadoPLR = 0
            _ValorBaseLiquidaIRRF = 0
            _BaseBrutaIRRF = 0
            _VlrDedINSS = 0
            _VlrDedIRRFPensao = 0
            _VlrTotalDedIRRFDependente = 0
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' For callers that already know the dependent deduction: it is taken as given, rounded to
    ''' cents, instead of the register's count times the table amount. Pension is passed as 0, so
    ''' the pension found in the payroll rows still counts.
    ''' </summary>
    Public Sub CalcularIRRF_ComDeducaoDependenteEINSSInformado(ByVal numCapRH As Integer, ByVal baseIRRF As Double, ByVal valINSSInformado As Double, ByVal valorDedIRRFDep As Double)
        Try
            ' Must be set before CalcularIRRF_Privado, whose normal path subtracts it.
            _VlrTotalDedIRRFDependente = Math.Round(valorDedIRRFDep, 2)
            'Calcula IRRF já considerando o valor da dedução do INSS além da Base do IRRF sem valor de dependentes e pensão
            CalcularIRRF_Privado(numCapRH, baseIRRF, 0, valINSSInformado)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Main entry point: derives the dependent deduction from the register, then calculates. A
    ''' valorPensao above 0 replaces the pension read from the payroll rows, and numFer with
    ''' dataAnoAquis identify the vacation left out of the regime base.
    ''' </summary>
    Public Sub CalcularIRRF(ByVal numCapRH As Integer,
                            ByVal baseIRRF As Double,
                            Optional ByVal valorPensao As Double = 0, Optional ByVal valINSSInformado As Double = 0, Optional ByVal numFer As Integer = 0, Optional ByVal dataAnoAquis As Date = #1/1/1900#, Optional ByVal numRes As Int32 = 0)
        Try
            ' Runs first because CalcularIRRFNormal reads _VlrTotalDedIRRFDependente.
            BuscarValorDedIRRFDependenteNaCapacitacaoRH(numCapRH)
            Me.CalcularIRRF_Privado(numCapRH, baseIRRF, valorPensao, valINSSInformado, numFer, dataAnoAquis, numRes)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Annual PLR tax of one register: base and paid tax come from the whole year of the pay date,
    ''' and rate and deduction from the PLR table; tax already paid is then subtracted. The result
    ''' is stored with no floor at 0, so a paid amount above the computed tax leaves a negative
    ''' value.
    ''' </summary>
    Public Sub CalcularIRRFPLR(ByVal numCapRH As Integer)
        Dim str As New StringBuilder
        Dim str2 As New StringBuilder
        Dim objCalc As New Calculo
        Dim objTabIRRF As New TabIRRF

        Try
            Dim vlrIRRFPago As Double

            ' Loaded once per instance, at the planned pay date fixed by Construtor.
            If IsNothing(ListTabIRRFPLR) Then
                objTabIRRF = _gerTabIRRF.ConsultarTabelaIRRFPLRPorVigencia(GetDataPrevistoPagto)
                If (objTabIRRF.RowCount = 0) Then
                    ListTabIRRFPLR = New List(Of TabIRRFInfo)()
                Else
                    ListTabIRRFPLR = objTabIRRF.GetToList(Of TabIRRFInfo)()
                End If
                objTabIRRF = Nothing
            End If

            BuscarValoresIRRFPLR(numCapRH)
            ' Stored before the bracket lookups, which read this field.
            _ValorBaseLiquidaIRRFPLR = GetListaValorBaseIRRFPLR(numCapRH)

            ' Example: a base of 10000 at 27.5 percent with a deduction of 896 gives 2750.00 - 896
            ' = 1854.00; with 1000 already paid the stored result is 854.00.
            vlrIRRFPago = CalcularValorIRRF(_ValorBaseLiquidaIRRFPLR, GetListaAliquotaPorFaixaPLR, GetIRRFDeducaoPLR)

            vlrIRRFPago -= GetListaValorPagoIRRFPLR(numCapRH)

            _IRRFCalculadoPLR = vlrIRRFPago
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Tells whether a table starting at dataVigenciaTabelaIRRF may have its start changed.
    ''' tipoIRRF 3 looks in the discount table and 1 or 2 in the bracket table of that type; the
    ''' query returns the next later start date.
    ''' </summary>
    Public Function PodeAlterarDataVigenciaTabelaIRRF(ByVal dataVigenciaTabelaIRRF As Date, ByVal tipoIRRF As Byte) As Boolean
        Dim str As New StringBuilder
        Dim objCalc As New Calculo

        Try
            If tipoIRRF = 3 Then
                str.AppendLine("SELECT TOP 1 DataInicioVig_IRDesc AS DataInicioVigencia FROM TabIRRFDesconto ")
                str.AppendLine(String.Format("WHERE DataInicioVig_IRDesc > {0}", MetodosGerais.FormatarDataBD(dataVigenciaTabelaIRRF, False)))
                str.AppendLine("ORDER BY DataInicioVig_IRDesc ")
            ElseIf tipoIRRF = 1 Or tipoIRRF = 2 Then
                str.AppendLine("SELECT TOP 1 DataInicioVig_IR AS DataInicioVigencia FROM TabIRRF ")
                str.AppendLine(String.Format("WHERE DataInicioVig_IR > {0}", MetodosGerais.FormatarDataBD(dataVigenciaTabelaIRRF, False)))
                str.AppendLine(String.Format("    AND Tipo_IR = {0}", tipoIRRF))
                str.AppendLine("ORDER BY DataInicioVig_IR ")
            End If

            objCalc.loadDefaultView(str.ToString())

            ' When a later table exists, any calculation between the two starts gives False.
            ' Otherwise, and also when no later table exists, the answer is True only if no
            ' calculation exists from the date onward with no upper bound.
            If Not objCalc.DefaultView.EOF Then
                If ExisteCalculoNaDataVigenciaTabelaIRRF(tipoIRRF, dataVigenciaTabelaIRRF, CDate(objCalc.GetColumn("DataInicioVigencia"))) Then
                    Return False
                Else
                    ' Passing Nothing makes the date Date.MinValue, which drops the upper bound in
                    ' ExisteCalculoNaDataVigenciaTabelaIRRF.
                    Return Not ExisteCalculoNaDataVigenciaTabelaIRRF(tipoIRRF, dataVigenciaTabelaIRRF, Nothing)
                End If
            Else
                Return Not ExisteCalculoNaDataVigenciaTabelaIRRF(tipoIRRF, dataVigenciaTabelaIRRF, Nothing)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region " CalculoIRRF "
    ''' <summary>
    ''' Core calculation for one register; expects Construtor to have loaded the lists and the
    ''' caller to have set the dependent deduction. The steps run in a fixed order. Indicator and
    ''' reduction base come first, then other payments of the month and register extras, then
    ''' deductions from the payroll rows. Bracket tax, reduction, tax already paid and the floor at
    ''' 0 follow.
    ''' </summary>
    Private Sub CalcularIRRF_Privado(ByVal numCapRH As Integer,
                               ByVal baseIRRF As Double,
                               Optional ByVal valorPensao As Double = 0,
                               Optional ByVal valINSSInformado As Double = 0,
                               Optional ByVal numFer As Integer = 0,
                               Optional ByVal dataAnoAquis As Date = #1/1/1900#, Optional ByVal numRes As Int32 = 0)

        Dim str As New StringBuilder
        Dim objCapRH As New CapacitacaoRHInfo
        Dim DataInicial As Date = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, GetDataPrevistoPagto)
        Dim valorIRRF As Double
        Dim vlrIRRFPago As Double

        ' Cleared before the Try so a failure leaves no result from the previous register.
        _IRRFCalculado = 0
        _ValorBaseLiquidaIRRF = 0

        Try
            ' Set before the regime base sum, which picks the normal or simplified base by this
            ' indicator.
            _IndicaCalculoIRRF = CByte(GetListaIndicaCalculoIRRF(numCapRH))
            ' Uses the simplified base of other payments under either indicator; under competência
            ' the list is empty and this equals baseIRRF.
            _BaseReducaoIRRF = baseIRRF + GetListaValorBaseSimpRegimeCaixa(numCapRH)

            ' Under regime caixa, other payments of the pay month join the base and their tax
            ' joins the amount already paid, except for DecimoTerceiro origin. The ElseIf is
            ' reached only under competência with CalculoMes origin, the only regime in which
            ' Construtor loaded the quinzenal list.
            If (GetParamFolhaRegimeCaixaCompetencia = EnTipoRegimeIRRF.RegimeCaixa) AndAlso GetOrigemDoCalculoDoIRRF <> EnTipoCalculo.DecimoTerceiro Then
                baseIRRF += GetListaValorBASEIRRFRegimeCaixa(numCapRH, numFer, dataAnoAquis)
                vlrIRRFPago += GetListaValorPagoIRRFRegimeCaixa(numCapRH)
            ElseIf GetOrigemDoCalculoDoIRRF = EnTipoCalculo.CalculoMes Then
                vlrIRRFPago = GetValorPagoIRRFAdiantQuinz(numCapRH)
            End If

            ' BaseIrrf_CapRh adds to the base and RecIrrf_CapRh to the tax already paid; null
            ' columns and unknown registers add nothing.
            objCapRH = GetListaInfoListaCapacitacaoRh(numCapRH)
            If Not objCapRH Is Nothing Then
                If Not objCapRH.IsColumnNull(objCapRH.ColumnNames().BaseIrrf_CapRh) Then
                    baseIRRF += objCapRH.BaseIrrf_CapRh
                End If
                If Not objCapRH.IsColumnNull(objCapRH.ColumnNames().RecIrrf_CapRh) Then
                    vlrIRRFPago += objCapRH.RecIrrf_CapRh
                End If
            End If

            ' Loads INSS, gross base and pension before the bracket step, which subtracts them.
            CarregarPropriedadesComValoresDeIRRF(numCapRH, valorPensao, numRes)


            'Calcular IRRF
            Select Case GetIndicaCalculoIRRF
                Case 0
                    'Normal
                    valorIRRF = CalcularIRRFNormal(baseIRRF, valINSSInformado)
                Case 1
                    'Simplificado
                    valorIRRF = CalcularIRRFSimplificado(baseIRRF)
            End Select

            'Calcular Redução
            valorIRRF = CalcularReducaoIRRF(valorIRRF)

            'Diminuir IRRF Pago na folha
            valorIRRF -= vlrIRRFPago

            ' Example on the normal path: a base of 5000 with INSS 500 and no other deduction
            ' leaves 4500. At 22.5 percent with a deduction of 662.77 that gives 1012.50 - 662.77
            ' = 349.73. With no reduction band and 100 already paid, 249.73 is stored. A negative
            ' result is stored as 0.
            _IRRFCalculado = IIf(valorIRRF < 0, 0, valorIRRF)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Subtracts the band amount less the factor times the reduction base, rounded to cents.
    ''' Example: tax 300, band amount 900, factor 0.1 and base 5000 give 900 - 500 = 400 and a
    ''' result of -100, which the caller floors at 0.
    ''' </summary>
    Private Function CalcularReducaoIRRF(ByVal valorIRRF As Double) As Double
        Try
            Return valorIRRF - (GetListaValorReducaoPorFaixa - MetodosGerais.ArredN(GetListaFatorReducaoPorFaixa * GetBaseReducaoIRRF, 2))
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Dependent deduction: the register's dependent count times the per-dependent table value,
    ''' rounded to cents, e.g. 2 times 189.59 gives 379.18. A missing register, a null count or a
    ''' count of 0 leaves 0.
    ''' </summary>
    Private Sub BuscarValorDedIRRFDependenteNaCapacitacaoRH(ByVal numCapRH As Integer)

        Dim objCapRH As CapacitacaoRHInfo
        ' Declared Integer, so the dependent count is converted to a whole number when assigned.
        Dim vlrIRRFDep As Integer = 0

        objCapRH = GetListaInfoListaCapacitacaoRh(numCapRH)
        If (Not objCapRH Is Nothing) Then
            If (Not objCapRH.IsColumnNull(objCapRH.ColumnNames.DepIrrf_CapRh)) Then
                vlrIRRFDep = objCapRH.DepIrrf_CapRh
            End If
        End If

        _VlrTotalDedIRRFDependente = 0
        If vlrIRRFDep > 0 Then
            _VlrTotalDedIRRFDependente = Math.Round(vlrIRRFDep * ValorDedIRRFDep, 2)
        End If
    End Sub
    ''' <summary>
    ''' True when any calculation exists with a planned pay date on or after dataVigencia, and
    ''' before dataVigenciaPosterior when that date is above Date.MinValue. Type 2 counts only
    ''' calculations with rubrics matching the filters BuscarValoresIRRFPLR uses for PLR base and
    ''' paid tax; other types take their SQL from GerCalculoFolha.
    ''' </summary>
    Private Function ExisteCalculoNaDataVigenciaTabelaIRRF(ByVal tipoIRRF As Byte, ByVal dataVigencia As Date, Optional ByVal dataVigenciaPosterior As Date = Nothing) As Boolean
        Dim str As New StringBuilder
        Dim objCalc As New Calculo
        ' Nothing for a Date parameter is Date.MinValue, so the flag is False when no later start
        ' is given.
        Dim calculoSoft8001 As Boolean = dataVigenciaPosterior > Date.MinValue
        Dim gerCalcFolha As New GerCalculoFolha
        Try

            If tipoIRRF = 2 Then
                str.AppendLine(" SELECT DataPgto_PDCM FROM VwProvDescCalcMes")
                str.AppendLine("    INNER JOIN CalculoMes On NumCapRH_CalM = VwProvDescCalcMes.NumCapRH_PDCM ")
                str.AppendLine("             And CalculoMes.DataFolha_CalM = VwProvDescCalcMes.DataFolha_PDCM")
                str.AppendLine("   WHERE ((BaseCalculo_PD = 6 AND CredDeb_PDCM = 'C') OR (VerbaIrrfPlr_PD = 0 AND CredDeb_PDCM = 'D')) ")
                str.AppendLine(String.Format("      AND DataPrevistaPgto_CalM >= {0}", MetodosGerais.FormatarDataBD(dataVigencia, False)))
                If calculoSoft8001 Then
                    str.AppendLine(String.Format("   AND DataPrevistaPgto_CalM < {0}", MetodosGerais.FormatarDataBD(dataVigenciaPosterior, False)))
                End If
                ' UNION ALL keeps rows from both the monthly and the current sheets; a single row
                ' is enough for True.
                str.AppendLine(" UNION ALL")
                str.AppendLine(" SELECT DataPgto_PDC FROM VwProvDescCalc ")
                str.AppendLine("    INNER JOIN Calculo On NumCapRH_Cal = VwProvDescCalc.NumCapRH_PDC ")
                str.AppendLine("             And Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
                str.AppendLine("    WHERE ((BaseCalculo_PD = 6 AND CredDeb_PDC = 'C') OR (VerbaIrrfPlr_PD = 0 AND CredDeb_PDC = 'D'))")
                str.AppendLine(String.Format("      AND DataPrevistaPgto_Cal >= {0}", MetodosGerais.FormatarDataBD(dataVigencia, False)))
                If calculoSoft8001 Then
                    str.AppendLine(String.Format("   AND DataPrevistaPgto_Cal < {0}", MetodosGerais.FormatarDataBD(dataVigenciaPosterior, False)))
                End If
            Else
                str.AppendLine(gerCalcFolha.ConsultaCalculosPorDataPrevistaPgto(dataVigencia, dataVigenciaPosterior))
            End If
            objCalc.loadDefaultView(str.ToString())

            Return objCalc.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Normal path: subtracts dependents, pension, payroll INSS and the informed INSS, flooring a
    ''' negative net base at 0 before the bracket lookup.
    ''' </summary>
    Private Function CalcularIRRFNormal(ByVal baseIRRF As Double, ByVal valINSSInformado As Double) As Double
        Try
            baseIRRF -= GetVlrTotalDedIRRFDependente

            baseIRRF -= GetVlrDedIRRFPensao + GetVlrDedINSS + valINSSInformado

            If baseIRRF < 0 Then
                baseIRRF = 0
            End If

            ' Stored before the lookups below, which find the bracket from this field.
            _ValorBaseLiquidaIRRF = baseIRRF

            Return CalcularValorIRRF(baseIRRF, GetListaAliquotaPorFaixa, GetIRRFDeducao)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Simplified path: only the fixed simplified discount is subtracted; dependents, pension and
    ''' INSS are left out.
    ''' </summary>
    Private Function CalcularIRRFSimplificado(ByVal baseIRRF As Double) As Double
        Try
            baseIRRF -= ValorDeducaoDescSimplificado

            If baseIRRF < 0 Then
                baseIRRF = 0
            End If

            _ValorBaseLiquidaIRRF = baseIRRF

            Return CalcularValorIRRF(baseIRRF, GetListaAliquotaPorFaixa, GetIRRFDeducao)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The rate is in percent. Only the product is rounded before the bracket deduction is taken
    ''' off. Example: 3000 at 15 percent with a deduction of 354.80 gives 450.00 - 354.80 = 95.20.
    ''' </summary>
    Private Function CalcularValorIRRF(ByVal baseIRRF As Double, ByVal aliquota As Double, ByVal deducao As Double) As Double
        Try
            Return Math.Round(baseIRRF * aliquota / 100, 2) - deducao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Fills ListRegimeCaixa with one row per register and source for payments whose planned pay
    ''' date falls in the month and year of GetDataPrevistoPagto. Sources are current sheets,
    ''' earlier monthly sheets, vacations, quinzenal advances and, for rescission origin, other
    ''' rescissions split by the DecTerceiro_PD flag. Each row carries tax withheld, normal base and
    ''' simplified base, and its FiltroCalculo tells the sum properties which rows to take.
    ''' </summary>
    Private Sub BuscarValoresParaRegimeCaixa(ByVal numCapRH As String, ByVal numRes As Int32)
        Dim str As New StringBuilder
        Dim objCalc As New Calculo
        Dim objTabIRRF As New TabIRRF
        Dim objProvDesc As New GerProventoDesconto
        Dim listCalc As New List(Of RegimeCaixa)
        ' Codes dropped entirely from the sheet queries: the fixed events of type
        ' RubFixaNaoConsiderarCalcIrrfSimpl plus, when bytBaseFeriasIRRF is 1, the DifInssFerias
        ' and DifIrrfFerias codes.
        Dim listDesconsiderarRubSimplificado As String = objProvDesc.GetEventosFixos(LerParametroBancoInterior.enmTipoEvento.RubFixaNaoConsiderarCalcIrrfSimpl, False, ",") & _
            If(GetParamFolhabytBaseFeriasIRRF = 1,
            "," & New EnProventoDesconto().DifInssFerias.Codigo.GetHashCode() & "," & New EnProventoDesconto().DifIrrfFerias.Codigo.GetHashCode(), "")

        Try
            'Mês Atual
            str.AppendLine(String.Format(
" SELECT 0 AS FiltroCalculo, NumCapRH_Cal AS NumCapRH, (SUM(Coalesce(Proventos.ValorIRRFDesc,0)) - SUM(Coalesce(ValorIRRFProv,0))) AS ValorIRRF, 
                                 (SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDesc,0) + Coalesce(ValorBaseDescINSS,0))) AS ValorBase,
                                 SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDescSimp,0)) AS ValorBaseSimp,
                                 0 AS NumFer, '01/01/1900' AS DataAnoAqFer 
                                 FROM Calculo  
                                 LEFT JOIN (SELECT TabRes.NumCapRH_PDC, TabRes.DataFolha_PDC, TabRes.CodProvDesc_PD, TabRes.Irrf_PD, TabRes.Rescisao_PD,  
                                            TabRes.DecTerceiro_PD, TabRes.Ferias_PD, TabRes.BaseAdtoQuinz_PD,  
                                            CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PDC ELSE 0 END AS ValorIRRFDesc,    
                                            CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PDC ELSE 0 END AS ValorIRRFProv, 
                                            CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 0 THEN TabRes.Valor_PDC ELSE 0 END AS ValorBaseDescINSS, 
                                            CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' THEN TabRes.Valor_PDC ELSE 0 END AS ValorBaseDesc,
                                            CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' AND TabRes.CodProvDesc_PD NOT IN ({0}) THEN TabRes.Valor_PDC ELSE 0 END AS ValorBaseDescSimp,
                                            CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' THEN TabRes.Valor_PDC ELSE 0 END AS ValorBaseProv   
                                            FROM VwProvDescCalc AS TabRes   
                                            WHERE CodProvDesc_PDC NOT IN ({1})
                                 ) AS Proventos 
                                 ON Proventos.NumCapRH_PDC = Calculo.NumCapRH_Cal AND Calculo.DataFolha_Cal = Proventos.DataFolha_PDC 
                              WHERE Calculo.NumCapRH_Cal IN ({2})
                              AND MONTH(DataPrevistaPgto_Cal) = {3} AND YEAR(DataPrevistaPgto_Cal) = {4} 
                              GROUP BY  NumCapRH_Cal", RetornarRubricasDePensao, listDesconsiderarRubSimplificado, numCapRH, Month(GetDataPrevistoPagto), Year(GetDataPrevistoPagto)))


            ' Current sheets: ValorIRRF is debits minus credits of rubrics with VerbaIrrf_PD 0,
            ' Ferias_PD 1 and Irrf_PD 'N'. ValorBase is earnings with Irrf_PD 'S' minus matching
            ' discounts and discounts with VerbaInss_PD 0, and ValorBaseSimp leaves the pension
            ' codes out of the discounts. Coalesce turns sheets with no rubric rows from the LEFT
            ' JOIN into zeros.
            objCalc.loadDefaultView(str.ToString())

            With objCalc
                If .RowCount > 0 Then
                    listCalc = .GetToList(Of RegimeCaixa)
                    ' Rows are appended to what earlier sources added, so each source contributes
                    ' its own row per register.
                    ListRegimeCaixa.AddRange(listCalc.ToArray())
                End If
            End With
            objCalc.Dispose()
            str.Clear()

            'Mês Anterior
            str.AppendLine(String.Format(
"  SELECT 0 AS FiltroCalculo, NumCapRH_CalM AS NumCapRH, 
                                  (SUM(Coalesce(Proventos.ValorIRRFDesc,0)) - SUM(Coalesce(ValorIRRFProv,0))) AS ValorIRRF, 
                                  (SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDesc,0) + Coalesce(ValorBaseDescINSS,0))) AS ValorBase, 
                                  SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDescSimp,0)) AS ValorBaseSimp,
                                  0 AS NumFer, '01/01/1900' AS DataAnoAqFer 
                                  FROM CalculoMes 
                                  LEFT JOIN (SELECT TabRes.NumCapRH_PDCM, TabRes.DataFolha_PDCM, TabRes.CodProvDesc_PD, TabRes.Irrf_PD, TabRes.Rescisao_PD,   
                                             TabRes.DecTerceiro_PD, TabRes.Ferias_PD, TabRes.BaseAdtoQuinz_PD,   
                                             CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PDCM ELSE 0 END AS ValorIRRFDesc,     
                                             CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PDCM ELSE 0 END AS ValorIRRFProv,  
                                             CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 0 THEN TabRes.Valor_PDCM ELSE 0 END AS ValorBaseDescINSS,  
                                             CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' THEN TabRes.Valor_PDCM ELSE 0 END  AS ValorBaseDesc,  
                                             CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' AND TabRes.CodProvDesc_PD NOT IN ({0}) THEN TabRes.Valor_PDCM ELSE 0 END AS ValorBaseDescSimp,
                                             CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' THEN TabRes.Valor_PDCM ELSE 0 END AS ValorBaseProv    
                                             FROM VwProvDescCalcMes AS TabRes    
                                             WHERE CodProvDesc_PDCM NOT IN ({1})) AS Proventos  
                                  ON Proventos.NumCapRH_PDCM = CalculoMes.NumCapRH_CalM AND CalculoMes.DataFolha_CalM = Proventos.DataFolha_PDCM  
                               WHERE CalculoMes.NumCapRH_CalM IN ({2})", RetornarRubricasDePensao, listDesconsiderarRubSimplificado, numCapRH))

            ' With CalculoMes origin, the sheet dated the first day of GetMesFolha's month is the
            ' one being calculated, so it is not counted again as an earlier payment.
            If GetOrigemDoCalculoDoIRRF = EnTipoCalculo.CalculoMes Then
                str.AppendLine(String.Format(
                        " AND DataFolha_CalM <> {0}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, GetMesFolha), False)))
            End If

            str.AppendLine(String.Format(
                        " AND MONTH(DataPrevistaPgto_CalM) = {0}  AND YEAR(DataPrevistaPgto_CalM) = {1}
                              GROUP BY NumCapRH_CalM", Month(GetDataPrevistoPagto), Year(GetDataPrevistoPagto)))

            ' Earlier monthly sheets of the same pay month, using the same column rules as the
            ' current sheets and FiltroCalculo 0.
            objCalc.loadDefaultView(str.ToString())

            With objCalc
                If .RowCount > 0 Then
                    listCalc = .GetToList(Of RegimeCaixa)
                    ListRegimeCaixa.AddRange(listCalc.ToArray())
                End If
            End With
            objCalc.Dispose()

            str.Clear()

            ' Vacation rows enter only when bytBaseFeriasIRRF is 0 and the origin is not
            ' AdiantamentoQuinz. Each keeps NumFer and DataAnoAq so the base sum can skip the
            ' vacation being calculated. Pay dates run from the first of the month to the planned
            ' pay date inclusive, and the RubFixaFeriasAdiantadas events are excluded.
            If GetParamFolhabytBaseFeriasIRRF = 0 And Not GetOrigemDoCalculoDoIRRF = EnTipoCalculo.AdiantamentoQuinz Then
                'Férias
                str.AppendLine(String.Format(
"  SELECT 1 AS FiltroCalculo, TabFer.NumCapRH_PDFer AS NumCapRH, TabFer.ValIrrf_Fer AS ValorIRRF, (SUM(valor_prov) - SUM(valor_desc)) AS ValorBase, SUM(valor_prov) AS ValorBaseSimp, NumFer_PDFer AS NumFer, DataAnoAq_PDFer AS DataAnoAqFer
                               FROM (SELECT Empresa_Fer,Ferias.Obra_Fer, Ferias.NumCapRH_Fer, Ferias.DataPgto_Fer, ProvDesc.NumCapRH_PDFer,  
                                        CASE WHEN ProvDesc.Tipo_PD = 'P' AND ProvDesc.Irrf_PD = 'F' then ProvDesc.Valor_PDFer ELSE 0 END as valor_prov,  
                                        CASE WHEN ProvDesc.Tipo_PD = 'D' AND ProvDesc.VerbaInss_PD = 0 then ProvDesc.Valor_PDFer ELSE 0 END as valor_desc, Ferias.ValIrrf_Fer, 
                                        ProvDesc.NumFer_PDFer, ProvDesc.DataAnoAq_PDFer
                                        FROM Ferias  
                                        INNER JOIN VwProvDescFerias AS ProvDesc  
                                        ON ProvDesc.NumCapRH_PDFer = Ferias.NumCapRH_Fer AND ProvDesc.DataAnoAq_PDFer = Ferias.DataAnoAq_Fer AND ProvDesc.NumFer_PDFer = Ferias.NumFer_Fer 
                                        WHERE ferias.NumCapRH_Fer IN ({0}) AND ProvDesc.VerbaIrrf_PD <> 0
                                        AND DataPgto_Fer >= {1} 
                                        AND DataPgto_Fer <= {2}
                                        AND ProvDesc.CodProvDesc_PDFer Not IN ({3})", numCapRH, MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, GetDataPrevistoPagto), False), MetodosGerais.FormatarDataBD(GetDataPrevistoPagto, False), objProvDesc.GetEventosFixos(LerParametroBancoInterior.enmTipoEvento.RubFixaFeriasAdiantadas, False, ",")
                                               ))
                ' Closes the derived table; grouping by ValIrrf_Fer takes the vacation tax once
                ' per vacation instead of once per rubric.
                str.AppendLine(
                                                                        " ) AS TabFer  
                             GROUP BY TabFer.NumCapRH_PDFer, TabFer.ValIrrf_Fer, NumFer_PDFer , DataAnoAq_PDFer")

                objCalc.loadDefaultView(str.ToString())

                With objCalc
                    If .RowCount > 0 Then
                        listCalc = .GetToList(Of RegimeCaixa)
                        ListRegimeCaixa.AddRange(listCalc.ToArray())
                    End If
                End With
                objCalc.Dispose()

                str.Clear()
            End If

            'Adiantamento Quinz
            str.AppendLine(String.Format(
"  SELECT 0 AS FiltroCalculo, TabAdq.NumCapRH_AdQ AS NumCapRH, SUM(ValorIRRF) AS ValorIRRF, (SUM(TabAdq.ValorBaseProvIRRF)- SUM(ValorBaseDescIRRF)) AS ValorBase, SUM(TabAdq.ValorBaseProvIRRF) AS ValorBaseSimp, 0 AS NumFer, '01/01/1900' AS DataAnoAqFer    
                               FROM (SELECT DataPgto_AdQ, NumCapRH_AdQ, ValTribIrrf_AdQ,  
                                        CASE WHEN VerbaIrrf_PD = 0 THEN ProvDesc.Valor_PDAdq ELSE 0 END ValorIRRF,  
                                        CASE WHEN ProvDesc.Irrf_PD = 'S' AND ProvDesc.Tipo_PD = 'P' THEN ProvDesc.Valor_PdAdQ ELSE 0 END ValorBaseProvIRRF, 
                                        CASE WHEN ProvDesc.Irrf_PD = 'S' AND ProvDesc.Tipo_PD = 'D' THEN ProvDesc.Valor_PdAdQ ELSE 0 END ValorBaseDescIRRF 
                                        FROM AdiantamentoQuinz  
                                        LEFT JOIN VwProvDescAdiantQuinz  AS ProvDesc  
                                        ON ProvDesc.NumCapRH_PdAdQ = AdiantamentoQuinz.NumCapRH_AdQ  
                                        AND AdiantamentoQuinz.DataFolha_AdQ = ProvDesc.DataFolha_PdAdQ
                               WHERE AdiantamentoQuinz.NumCapRH_AdQ IN ({0})
                                 AND MONTH(DataPrevistaPgto_AdQ) = {1} 
                                 AND YEAR(DataPrevistaPgto_AdQ) = {2}", numCapRH, Month(GetDataPrevistoPagto), Year(GetDataPrevistoPagto)))
            If GetOrigemDoCalculoDoIRRF = EnTipoCalculo.AdiantamentoQuinz Then
                'Não adicionar adiantamento quinz do próprio cálculo para a folha.
                str.AppendLine(String.Format(
                                        " AND DataFolha_AdQ <> {0}", MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, GetMesFolha), False)))
            End If
            ' Closes the advance query. ValorIRRF sums rubrics with VerbaIrrf_PD 0, the base
            ' columns use rubrics with Irrf_PD 'S', and FiltroCalculo 0 groups advances with the
            ' sheets.
            str.AppendLine(
                                        " ) AS TabAdq  
                             GROUP BY TabAdq.NumCapRH_AdQ")

            objCalc.loadDefaultView(str.ToString())

            With objCalc
                If .RowCount > 0 Then
                    listCalc = .GetToList(Of RegimeCaixa)
                    ListRegimeCaixa.AddRange(listCalc.ToArray())
                End If
            End With
            objCalc.Dispose()

            str.Clear()

            'Rescisão com 13º != 1 e Rescisão 13º == 1
            If GetOrigemDoCalculoDoIRRF = EnTipoCalculo.Rescisao Then
                'Rescisão 13º = 1
                str.AppendLine(String.Format(
"SELECT 2 AS FiltroCalculo, NumCapRH_Res AS NumCapRH, 
                                    (SUM(Coalesce(Proventos.ValorIRRFDesc,0)) - SUM(Coalesce(ValorIRRFProv,0))) AS ValorIRRF, 
                                    (SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDesc,0) + Coalesce(ValorBaseDescINSS,0))) AS ValorBase, 
                                    SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDescSimp,0)) AS ValorBaseSimp,
                                    0 AS NumFer, '01/01/1900' AS DataAnoAqFer 
                                    FROM Rescisao 
                                    LEFT JOIN (SELECT TabRes.NumCapRH_PdRes, TabRes.NumRes_PdRes, TabRes.CodProvDesc_PD, TabRes.Irrf_PD, TabRes.Rescisao_PD,   
                                                TabRes.DecTerceiro_PD, TabRes.Ferias_PD, TabRes.BaseAdtoQuinz_PD,   
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.DecTerceiro_PD = 1 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PdRes ELSE 0 END AS ValorIRRFDesc,     
                                                CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.DecTerceiro_PD = 1 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PdRes ELSE 0 END AS ValorIRRFProv,  
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 0 AND TabRes.DecTerceiro_PD = 1 THEN TabRes.Valor_PdRes ELSE 0 END AS ValorBaseDescINSS,  
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' THEN TabRes.Valor_PdRes ELSE 0 END  AS ValorBaseDesc,
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' AND TabRes.CodProvDesc_PD NOT IN ({0}) THEN TabRes.Valor_PdRes ELSE 0 END AS ValorBaseDescSimp,
                                                CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'S' THEN TabRes.Valor_PdRes ELSE 0 END AS ValorBaseProv    
                                                FROM VwProvDescRescisao AS TabRes
											    ) AS Proventos  
                                    ON Proventos.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND Proventos.NumRes_PdRes = Rescisao.Num_Res
                                 WHERE Rescisao.NumCapRH_Res IN ({1}) AND Rescisao.Num_Res <> {2}
                                    AND MONTH(DataPrevistaPgto_Res) = {3}  AND YEAR(DataPrevistaPgto_Res) = {4}
                                 GROUP BY NumCapRH_Res", RetornarRubricasDePensao, numCapRH, numRes, Month(GetDataPrevistoPagto), Year(GetDataPrevistoPagto)))

                ' Other rescissions of the register in the pay month, excluding numRes. The tax
                ' and INSS columns take rubrics with DecTerceiro_PD 1, and the base columns take
                ' rubrics with Irrf_PD 'S'. Stored as FiltroCalculo 2, which every origin except
                ' DecimoTerceiroRes adds to the base.
                objCalc.loadDefaultView(str.ToString())

                With objCalc
                    If .RowCount > 0 Then
                        listCalc = .GetToList(Of RegimeCaixa)
                        ListRegimeCaixa.AddRange(listCalc.ToArray())
                    End If
                End With
                objCalc.Dispose()

                str.Clear()

                'Rescisão 13º != 1
                str.AppendLine(String.Format(
"SELECT 3 AS FiltroCalculo, NumCapRH_Res AS NumCapRH, 
                                    (SUM(Coalesce(Proventos.ValorIRRFDesc,0)) - SUM(Coalesce(ValorIRRFProv,0))) AS ValorIRRF, 
                                    (SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDesc,0) + Coalesce(ValorBaseDescINSS,0))) AS ValorBase, 
                                    SUM(Coalesce(Proventos.ValorBaseProv,0)) - SUM(Coalesce(ValorBaseDescSimp,0)) AS ValorBaseSimp,
                                    0 AS NumFer, '01/01/1900' AS DataAnoAqFer 
                                    FROM Rescisao 
                                    LEFT JOIN (SELECT TabRes.NumCapRH_PdRes, TabRes.NumRes_PdRes, TabRes.CodProvDesc_PD, TabRes.Irrf_PD, TabRes.Rescisao_PD,   
                                                TabRes.DecTerceiro_PD, TabRes.Ferias_PD, TabRes.BaseAdtoQuinz_PD,   
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.DecTerceiro_PD = 0 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PdRes ELSE 0 END AS ValorIRRFDesc,     
                                                CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 0 AND TabRes.Ferias_PD = 1 AND TabRes.DecTerceiro_PD = 0 AND TabRes.Irrf_PD = 'N' THEN TabRes.Valor_PdRes ELSE 0 END AS ValorIRRFProv,  
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 0 AND TabRes.DecTerceiro_PD = 0 THEN TabRes.Valor_PdRes ELSE 0 END AS ValorBaseDescINSS,  
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'D' THEN TabRes.Valor_PdRes ELSE 0 END  AS ValorBaseDesc,  
                                                CASE WHEN TabRes.Tipo_PD = 'D' AND TabRes.VerbaInss_PD = 1 AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'D' AND TabRes.CodProvDesc_PD NOT IN ({0}) THEN TabRes.Valor_PdRes ELSE 0 END AS ValorBaseDescSimp,
                                                CASE WHEN TabRes.Tipo_PD = 'P' AND TabRes.VerbaIrrf_PD = 1 AND TabRes.Irrf_PD = 'D' THEN TabRes.Valor_PdRes ELSE 0 END AS ValorBaseProv    
                                                FROM VwProvDescRescisao AS TabRes
											    ) AS Proventos  
                                    ON Proventos.NumCapRH_PdRes = Rescisao.NumCapRH_Res AND Proventos.NumRes_PdRes = Rescisao.Num_Res
                                 WHERE Rescisao.NumCapRH_Res IN ({1}) AND Rescisao.Num_Res <> {2}
                                    AND MONTH(DataPrevistaPgto_Res) = {3}  AND YEAR(DataPrevistaPgto_Res) = {4}
                                 GROUP BY NumCapRH_Res", RetornarRubricasDePensao, numCapRH, numRes, Month(GetDataPrevistoPagto), Year(GetDataPrevistoPagto)))

                ' The same rescissions with DecTerceiro_PD 0 for the tax and INSS columns and
                ' Irrf_PD 'D' for the base columns, stored as FiltroCalculo 3. They are loaded
                ' only under Rescisao origin but read only under DecimoTerceiroRes, so they count
                ' only if the origin property is changed after Construtor.
                objCalc.loadDefaultView(str.ToString())

                With objCalc
                    If .RowCount > 0 Then
                        listCalc = .GetToList(Of RegimeCaixa)
                        ListRegimeCaixa.AddRange(listCalc.ToArray())
                    End If
                End With
                objCalc.Dispose()

                str.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads, for each listed register, the tax withheld on the quinzenal advance of the sheet
    ''' month, summing rubrics with VerbaIrrf_PD 0. A register with no advance gets no row, and so 0
    ''' from GetValorPagoIRRFAdiantQuinz.
    ''' </summary>
    Private Function BuscarValoresIRRFAdiantamentoQuinz(ByVal numCapRH As String) As Double
        Dim str As New StringBuilder
        Dim objCalc As New Calculo
        Dim listIRRFAdQ As New List(Of ValorIRRFPagoAdiantQuinzenal)

        Try
            ' Replaced on each call so values from an earlier register list do not remain.
            ListValorPagoIRRFAdiantQuinz = New List(Of ValorIRRFPagoAdiantQuinzenal)

            'Adiantamento Quinz
            str.AppendLine(String.Format(
" SELECT NumCapRH_AdQ AS NumCapRH, SUM(CASE WHEN VerbaIrrf_PD = 0 THEN ProvDesc.Valor_PDAdq ELSE 0 END) AS ValorIRRFPago 
                                     FROM AdiantamentoQuinz 
                                     LEFT JOIN VwProvDescAdiantQuinz AS ProvDesc 
                                     ON ProvDesc.NumCapRH_PdAdQ = AdiantamentoQuinz.NumCapRH_AdQ AND AdiantamentoQuinz.DataFolha_AdQ = ProvDesc.DataFolha_PdAdQ 
                                  WHERE AdiantamentoQuinz.NumCapRH_AdQ IN ({0})
                                  AND AdiantamentoQuinz.DataFolha_AdQ  = {1}
                                  GROUP BY NumCapRH_AdQ", numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False)))

            objCalc.loadDefaultView(str.ToString())

            With objCalc
                If .RowCount > 0 Then
                    listIRRFAdQ = .GetToList(Of ValorIRRFPagoAdiantQuinzenal)

                    ListValorPagoIRRFAdiantQuinz.AddRange(listIRRFAdQ.ToArray())
                Else
                    ListValorPagoIRRFAdiantQuinz = New List(Of ValorIRRFPagoAdiantQuinzenal)
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Builds the PLR rows of one register from current sheets, monthly sheets and rescissions
    ''' dated in the year of the planned pay date. str holds the shared union and its filters, while
    ''' strProventos and strDescontos change between two queries: the first gives base rows and the
    ''' second paid-tax rows.
    ''' </summary>
    Private Function BuscarValoresIRRFPLR(ByVal numCapRH As Integer) As Double
        Dim str As New StringBuilder

        Dim strProventos As New StringBuilder
        Dim strDescontos As New StringBuilder

        Dim objCalc As New Calculo
        Dim objListCalcReg As New List(Of ValoresIRRFPLR)

        Try
            ListValoresIRRFPLR = New List(Of ValoresIRRFPLR)

            strProventos.AppendLine("Select NumCapRH, Valor AS ValorBaseAnual, 0 AS ValorIRRFPago FROM (")

            ' UNION discards rows that are identical in every selected column across the three
            ' sources.
            str.AppendLine("      Select Valor_PDC As Valor, Calculo.DataPrevistaPgto_Cal As DataFolha, CodProvDesc_PDC As CodProvDesc, CredDeb_PDC As CredDeb, NumCapRH_PDC As NumCapRH, BaseCalculo_PD, VerbaIrrfPlr_PD FROM VwProvDescCalc")
            str.AppendLine("      INNER JOIN Calculo On NumCapRH_Cal = VwProvDescCalc.NumCapRH_PDC And Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            str.AppendLine("      UNION")
            str.AppendLine("      Select Valor_PDCM As Valor, CalculoMes.DataPrevistaPgto_CalM As DataFolha, CodProvDesc_PDCM As CodProvDesc, CredDeb_PDCM As CredDeb, NumCapRH_PDCM As NumCapRH, BaseCalculo_PD, VerbaIrrfPlr_PD FROM VwProvDescCalcMes")
            str.AppendLine("      INNER JOIN CalculoMes On NumCapRH_CalM = VwProvDescCalcMes.NumCapRH_PDCM And CalculoMes.DataFolha_CalM = VwProvDescCalcMes.DataFolha_PDCM")
            str.AppendLine("      UNION")
            str.AppendLine("      Select Valor_PdRes As Valor, DataPrevistaPgto_Res As DataFolha, CodProvDesc_PdRes As CodProvDesc, CredDeb_PdRes As CredDeb, NumCapRH_PdRes As NumCapRH, BaseCalculo_PD, VerbaIrrfPlr_PD FROM VwProvDescRescisao")
            str.AppendLine("      INNER JOIN Rescisao On NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes And Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes")
            str.AppendLine("   ) As Tab")
            str.AppendLine(String.Format("  WHERE Tab.NumCapRH = {0}", numCapRH))
            str.AppendLine(String.Format("  AND YEAR(Tab.DataFolha) = {0}", Year(GetDataPrevistoPagto)))

            ' Base rows take credits with BaseCalculo_PD 6 and leave out codes 700 to 799.
            strDescontos.AppendLine(" AND Tab.BaseCalculo_PD = 6 And Tab.CredDeb = 'C'")
            strDescontos.AppendLine(" AND NOT Tab.CodProvDesc BETWEEN 700 AND 799")

            objCalc.loadDefaultView(strProventos.ToString() & str.ToString() & strDescontos.ToString())

            With objCalc
                If .RowCount > 0 Then
                    objListCalcReg = .GetToList(Of ValoresIRRFPLR)

                    ListValoresIRRFPLR.AddRange(objListCalcReg.ToArray())
                End If
            End With
            objCalc.Dispose()

            strProventos.Clear()
            strDescontos.Clear()

            ' The second query reuses str unchanged, moves the value into ValorIRRFPago and
            ' switches the filter to debits with VerbaIrrfPlr_PD 0.
            strProventos.AppendLine("Select NumCapRH, 0 AS ValorBaseAnual, Valor AS ValorIRRFPago FROM (")

            strDescontos.AppendLine(" AND Tab.VerbaIrrfPlr_PD = 0 AND Tab.CredDeb = 'D'")

            objCalc.loadDefaultView(strProventos.ToString() & str.ToString() & strDescontos.ToString())

            With objCalc
                If .RowCount > 0 Then
                    objListCalcReg = .GetToList(Of ValoresIRRFPLR)

                    ListValoresIRRFPLR.AddRange(objListCalcReg.ToArray())
                End If
            End With
            objCalc.Dispose()

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads INSS, gross base and pension of the register from the payroll view matching the
    ''' origin. Each inner query negates debits, so the INSS and pension sums come out negative and
    ''' are made positive at the end, and the gross base is earnings minus taxable discounts.
    ''' Rescission views are limited to numRes and to rescission dates from GetMesFolha to the end
    ''' of its month.
    ''' </summary>
    Private Sub CarregarPropriedadesComValoresDeIRRF(ByVal numCapRH As Integer, ByVal vlrPensao As Double, ByVal numRes As Int32)
        Dim str As New StringBuilder
        Dim objCalc As New Calculo
        Dim gerCap As New GerCapacitacao

        Try
            Select Case GetOrigemDoCalculoDoIRRF
                Case EnTipoCalculo.CalculoMes, EnTipoCalculo.CalculoMesAnterior 'Calculo Mes
                    Dim condicaoValINSS As String
                    ' Only the current monthly sheet deducts its INSS here; CalculoMesAnterior
                    ' gets a literal 0.
                    condicaoValINSS = If(GetOrigemDoCalculoDoIRRF = EnTipoCalculo.CalculoMes,
                                                         "SUM(CASE WHEN VerbaInss_PD = 0 AND Ferias_PD = 1 THEN Valor_PDCM ELSE 0 END)",
                                                         "0")

                    ' The gross base leaves out the pension codes, which are summed separately as
                    ' the pension deduction; both read the sheet of GetMesFolha.
                    str.AppendLine(String.Format(
                          " SELECT NumCapRH_PDCM,
                                         {0} AS VlrINSS,
                                         SUM(CASE WHEN Irrf_PD = 'S' 
                                                   AND VerbaInss_PD = 1 AND CodProvDesc_PDCM NOT IN ({1}) 
                                                   THEN Valor_PDCM ELSE 0 END) AS VlrBaseBrutaIRRF,
                                         SUM(CASE WHEN Irrf_PD = 'S' 
                                                   AND CodProvDesc_PDCM IN ({2}) 
                                             THEN Valor_PDCM ELSE 0 END) AS VlrPensao
                                         FROM (
                                                 SELECT NumCapRH_PDCM, CodProvDesc_PDCM, Irrf_PD, VerbaInss_PD, VerbaIrrf_PD, Ferias_PD,
                                                 CASE WHEN CredDeb_PDCM = 'D' THEN Valor_PDCM * -1 ELSE Valor_PDCM END AS Valor_PDCM
                                                 FROM VwProvDescCalcMes	                                             
	                                             WHERE NumCapRH_PDCM = {3}
                                                     AND DataFolha_PDCM = {4}
                                             ) AS RubricasIRRF
                                       GROUP BY NumCapRH_PDCM",
                                        condicaoValINSS, RetornarRubricasDePensao, RetornarRubricasDePensao, numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False)))

                Case EnTipoCalculo.AdiantamentoQuinz 'Adiantamento Quinz
                    ' INSS and pension are fixed at 0, and rubrics with Irrf_PD 'S' or 'F' form
                    ' the gross base; the VlrPlanoSaude column is not read.
                    str.AppendLine(String.Format(
                          " SELECT NumCapRH_PdAdQ,
                                         0 AS VlrINSS,
                                         SUM(CASE WHEN Irrf_PD IN ('S', 'F') 
                                                 AND VerbaInss_PD = 1 THEN Valor_PdAdQ ELSE 0 END) AS VlrBaseBrutaIRRF,
                                         0 AS VlrPlanoSaude,
                                         0 AS VlrPensao
                                         FROM (
                                                 SELECT NumCapRH_PdAdQ, CodProvDesc_PdAdQ, Irrf_PD, VerbaInss_PD, VerbaIrrf_PD, 
                                                 CASE WHEN CredDeb_PdAdQ = 'D' THEN Valor_PdAdQ * -1 ELSE Valor_PdAdQ END AS Valor_PdAdQ
                                                 FROM VwProvDescAdiantQuinz	                                             
	                                             WHERE NumCapRH_PdAdQ = {0}
                                                     AND DataFolha_PdAdQ = {1}
                                             ) AS RubricasIRRF
                                       GROUP BY NumCapRH_PdAdQ", numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False)))

                Case EnTipoCalculo.Rescisao 'Rescisao
                    ' The gross base leaves out the full pension list, while the pension deduction
                    ' sums only the RubricaPensionista events.
                    str.AppendLine(String.Format(
                      " SELECT NumCapRH_PdRes,
                                         SUM(CASE WHEN VerbaInss_PD = 0 AND Decterceiro_PD = 1 AND Ferias_PD = 1 THEN Valor_PdRes ELSE 0 END) AS VlrINSS,
                                         SUM(CASE WHEN Irrf_PD = 'S' 
                                                 AND VerbaInss_PD = 1 AND CodProvDesc_PdRes NOT IN ({0}) 
                                                 THEN Valor_PdRes ELSE 0 END) AS VlrBaseBrutaIRRF,
                                         SUM(CASE WHEN Irrf_PD = 'S' 
                                                 AND CodProvDesc_PdRes IN ({1}) 
                                             THEN Valor_PdRes ELSE 0 END) AS VlrPensao
                                         FROM (
                                                 SELECT NumCapRH_PdRes, CodProvDesc_PdRes, Irrf_PD, VerbaInss_PD, VerbaIrrf_PD, DecTerceiro_PD, Ferias_PD,
                                                 CASE WHEN CredDeb_PdRes = 'D' THEN Valor_PdRes * -1 ELSE Valor_PdRes END AS Valor_PdRes                                                     
                                                 FROM VwProvDescRescisao	                                             
                                                 INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes
                                                 AND Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes
	                                             WHERE NumCapRH_PdRes = {2}
                                                     AND DataRescisao_Res BETWEEN {3} AND {4}
                                                     AND Num_Res = {5}
                                             ) AS RubricasIRRF
                                       GROUP BY NumCapRH_PdRes",
                        RetornarRubricasDePensao, New GerProventoDesconto().GetEventosFixos(LerParametroBancoInterior.enmTipoEvento.RubricaPensionista, False, ","), numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, GetMesFolha), False), numRes))

                Case EnTipoCalculo.DecimoTerceiroRes 'D.Terceiro Rescisao
                    ' The single PensaoAlimenticia13Sal code is excluded from the base and summed
                    ' as pension; INSS takes rows with DecTerceiro_PD 0.
                    str.AppendLine(String.Format(
                      " SELECT NumCapRH_PdRes,
                                         SUM(CASE WHEN VerbaInss_PD = 0 AND Decterceiro_PD = 0 THEN Valor_PdRes ELSE 0 END) AS VlrINSS,
                                         SUM(CASE WHEN Irrf_PD = 'D'
                                                 AND VerbaInss_PD = 1 AND CodProvDesc_PdRes <> {0} 
                                                 THEN Valor_PdRes ELSE 0 END) AS VlrBaseBrutaIRRF,
                                         SUM(CASE WHEN Irrf_PD = 'D'
                                                 AND CodProvDesc_PdRes = {1}
                                             THEN Valor_PdRes ELSE 0 END) AS VlrPensao
                                         FROM (
                                                 SELECT NumCapRH_PdRes, CodProvDesc_PdRes, Irrf_PD, VerbaInss_PD, VerbaIrrf_PD, DecTerceiro_PD,
                                                 CASE WHEN CredDeb_PdRes = 'D' THEN Valor_PdRes * -1 ELSE Valor_PdRes END AS Valor_PdRes                                                     
                                                 FROM VwProvDescRescisao	                                             
                                                 INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes
                                                 AND Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes
	                                             WHERE NumCapRH_PdRes = {2}
                                                     AND DataRescisao_Res BETWEEN {3} AND {4}
                                                     AND Num_Res = {5}
                                             ) AS RubricasIRRF
                                       GROUP BY NumCapRH_PdRes",
                        New EnProventoDesconto().PensaoAlimenticia13Sal.Codigo, New EnProventoDesconto().PensaoAlimenticia13Sal.Codigo, numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, GetMesFolha), False), numRes))

                Case EnTipoCalculo.DecimoTerceiro
                    'Verificando se a tabela temporária foi criada.
                    Dim objCalcTabela As New Calculo

                    ' SQL Server lists a local temporary table in tempdb under its name padded
                    ' with a suffix, so LIKE with a trailing % finds a #TabProvDescDTer table if
                    ' one exists.
                    str.AppendLine(String.Format("SELECT TABLE_NAME FROM tempdb.INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME LIKE '{0}%'", "#TabProvDescDTer"))
                    objCalcTabela.loadDefaultView(str.ToString())
                    str.Clear()

                    If objCalcTabela.RowCount > 0 Then 'D.Terceiro Mensal 
                        ' Rubric flags come from the register-specific VwProvDesc row when
                        ' present, otherwise from the company row with NumCapRH_PDFunc 0; the
                        ' company comes from the CapRhEmpresa SQL for the sheet month, joined on
                        ' register and sheet date.
                        str.AppendLine(String.Format(
                      "SELECT NumCapRH_DTer,
                                            SUM(CASE WHEN VerbaInss_PD = 0 THEN Valor_DTer ELSE 0 END) AS VlrINSS,
                                            SUM(CASE WHEN Irrf_PD = 'D'
                                                    AND VerbaInss_PD = 1 AND CodProvDesc_DTer <> {0} 
                                                    THEN Valor_DTer ELSE 0 END) AS VlrBaseBrutaIRRF,
                                            SUM(CASE WHEN Irrf_PD = 'D'
                                                    AND CodProvDesc_DTer = {1}
                                                THEN Valor_DTer ELSE 0 END) AS VlrPensao
                                            FROM (
                                                    SELECT NumCapRH_Temp AS NumCapRH_DTer, CodProvDesc_Temp AS CodProvDesc_DTer, CASE WHEN PDF.Irrf_PD IS NULL THEN PDE.Irrf_PD ELSE PDF.Irrf_PD END AS Irrf_PD, 
                                                    											 CASE WHEN PDF.VerbaInss_PD IS NULL THEN PDE.VerbaInss_PD ELSE PDF.VerbaInss_PD END AS VerbaInss_PD, 
                                                    											 CASE WHEN PDF.VerbaIrrf_PD IS NULL THEN PDE.VerbaIrrf_PD ELSE PDF.VerbaIrrf_PD END AS VerbaIrrf_PD,
                                                    CASE WHEN CredDeb_Temp = 'D' THEN Valor_Temp * -1 ELSE Valor_Temp END AS Valor_DTer
                                                    FROM {2}
							                                INNER JOIN (
                                                        {3}
                                                    ) AS  CapRHEmpresa                                                 
                                                        ON CapRHEmpresa.NumCapRh_CapEmp = {4}.NumCapRH_Temp
							                                    AND CapRHEmpresa.DataFolha_CapEmp = {5}.DataFolha_Temp
							                                LEFT JOIN VwProvDesc PDE ON PDE.CodProvDesc_PD = CodProvDesc_Temp 
                                                               AND PDE.CodEmp_PDEmp = Empresa_CapEmp 
                                                               AND PDE.NumCapRH_PDFunc = 0  
                                                               AND PDE.AtInat_PD = 0
                                                    LEFT JOIN VwProvDesc PDF ON PDF.CodProvDesc_PD = CodProvDesc_Temp 
                                                               AND PDF.CodEmp_PDEmp = Empresa_CapEmp 
                                                               AND PDF.NumCapRH_PDFunc = NumCapRH_Temp 
							                                               AND PDF.AtInat_PD = 0
	                                                WHERE NumCapRH_Temp = {6}                                
                                                ) AS RubricasIRRF
                                        GROUP BY NumCapRH_DTer",
                    New EnProventoDesconto().PensaoAlimenticia13Sal.Codigo, New EnProventoDesconto().PensaoAlimenticia13Sal.Codigo, "#TabProvDescDTer", gerCap.RetornarSQLCapRHEmpresaPorVariosNumCapMes(CStr(numCapRH), GetMesFolha), "#TabProvDescDTer", "#TabProvDescDTer", numCapRH))
                    Else
                        ' A query that returns no rows, so all three values fall to 0 when the
                        ' temporary table is missing.
                        str.AppendLine(" SELECT NumCapRH_DTer FROM VwDecimoTerceiro WHERE 0=1")
                    End If

                Case EnTipoCalculo.DecimoTerceiroCalcAnterior 'D.Terceiro Anterior
                    ' Reads the VwProvDescDTer sheet of GetMesFolha; rubrics with Irrf_PD 'D' form
                    ' the base, and the pension codes form the pension deduction.
                    str.AppendLine(String.Format(
                      " SELECT NumCapRH_PDDTer,
                                         SUM(CASE WHEN VerbaInss_PD = 0 THEN Valor_PDDTer ELSE 0 END) AS VlrINSS,
                                         SUM(CASE WHEN Irrf_PD = 'D' 
                                                   AND VerbaInss_PD = 1 AND CodProvDesc_PDDTer NOT IN ({0}) 
                                                   THEN Valor_PDDTer ELSE 0 END) AS VlrBaseBrutaIRRF,
                                         SUM(CASE WHEN Irrf_PD = 'D' 
                                                   AND CodProvDesc_PDDTer IN ({1}) 
                                             THEN Valor_PDDTer ELSE 0 END) AS VlrPensao
                                         FROM (
                                                 SELECT NumCapRH_PDDTer, CodProvDesc_PDDTer, Irrf_PD, VerbaInss_PD, VerbaIrrf_PD,
                                                 CASE WHEN CredDeb_PDDTer = 'D' THEN Valor_PDDTer * -1 ELSE Valor_PDDTer END AS Valor_PDDTer
                                                 FROM VwProvDescDTer	                                             
	                                             WHERE NumCapRH_PDDTer = {2}
                                                     AND DataFolha_PDDTer = {3}
                                             ) AS RubricasIRRF
                                       GROUP BY NumCapRH_PDDTer",
                        RetornarRubricasDePensao, RetornarRubricasDePensao, numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False)))

                Case EnTipoCalculo.FeriasRescisao 'Ferias da Rescisao
                    ' Rubrics with Irrf_PD 'F' form the base. The pension deduction is the single
                    ' PensaoAlimenticiaFeriasFolha code while the base excludes the full pension
                    ' list, and INSS takes rows with Ferias_PD 0.
                    str.AppendLine(String.Format(
                      " SELECT NumCapRH_PdRes,
                                         SUM(CASE WHEN VerbaInss_PD = 0 AND Ferias_PD = 0 THEN Valor_PdRes ELSE 0 END) AS VlrINSS,
                                         SUM(CASE WHEN Irrf_PD = 'F'
                                                 AND VerbaInss_PD = 1 AND CodProvDesc_PdRes NOT IN ({0})
                                                 THEN Valor_PdRes ELSE 0 END) AS VlrBaseBrutaIRRF,
                                         SUM(CASE WHEN Irrf_PD = 'F'
                                                 AND CodProvDesc_PdRes = {1}
                                             THEN Valor_PdRes ELSE 0 END) AS VlrPensao
                                         FROM (
                                                 SELECT NumCapRH_PdRes, CodProvDesc_PdRes, Irrf_PD, VerbaInss_PD, VerbaIrrf_PD, Ferias_PD,
                                                 CASE WHEN CredDeb_PdRes = 'D' THEN Valor_PdRes * -1 ELSE Valor_PdRes END AS Valor_PdRes                                                     
                                                 FROM VwProvDescRescisao	                                             
                                                 INNER JOIN Rescisao ON Rescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes
                                                 AND Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes
	                                             WHERE NumCapRH_PdRes = {2}
                                                     AND DataRescisao_Res BETWEEN {3} AND {4}
                                                     AND Num_Res = {5}
                                             ) AS RubricasIRRF
                                       GROUP BY NumCapRH_PdRes",
                        RetornarRubricasDePensao, New EnProventoDesconto().PensaoAlimenticiaFeriasFolha.Codigo, numCapRH, MetodosGerais.FormatarDataBD(GetMesFolha, False), MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, GetMesFolha), False), numRes))

                Case EnTipoCalculo.Ferias 'Ferias 
                    'Verificando se a tabela temporária foi criada.
                    Dim objCalcTabela As New Calculo

                    ' Same existence check, for #TabProvDescFerias.
                    str.AppendLine(String.Format("SELECT TABLE_NAME FROM tempdb.INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME LIKE '{0}%'", "#TabProvDescFerias"))
                    objCalcTabela.loadDefaultView(str.ToString())
                    str.Clear()

                    If objCalcTabela.RowCount > 0 Then
                        ' Unlike the DecimoTerceiro query, the company join matches the register
                        ' only, not the sheet date.
                        str.AppendLine(String.Format(
                    "SELECT NumCapRH_PDFer,
                                            SUM(CASE WHEN VerbaInss_PD = 0 THEN Valor_PDFer ELSE 0 END) AS VlrINSS,
                                            SUM(CASE WHEN Irrf_PD = 'F'
                                                    AND VerbaInss_PD = 1 AND CodProvDesc_PDFer NOT IN ({0})
                                                    THEN Valor_PDFer ELSE 0 END) AS VlrBaseBrutaIRRF,
                                            SUM(CASE WHEN Irrf_PD = 'F'
                                                    AND CodProvDesc_PDFer IN ({1}) 
                                                THEN Valor_PDFer ELSE 0 END) AS VlrPensao
                                            FROM (
                                                    SELECT NumCapRHPD_Temp AS NumCapRH_PDFer, CodProvDescPD_Temp AS CodProvDesc_PDFer, CASE WHEN PDF.Irrf_PD IS NULL THEN PDE.Irrf_PD ELSE PDF.Irrf_PD END AS Irrf_PD, 
                                                    											 CASE WHEN PDF.VerbaInss_PD IS NULL THEN PDE.VerbaInss_PD ELSE PDF.VerbaInss_PD END AS VerbaInss_PD, 
                                                    											 CASE WHEN PDF.VerbaIrrf_PD IS NULL THEN PDE.VerbaIrrf_PD ELSE PDF.VerbaIrrf_PD END AS VerbaIrrf_PD,
                                                    CASE WHEN CredDebPD_Temp = 'D' THEN ValorPD_Temp * -1 ELSE ValorPD_Temp END AS Valor_PDFer
                                                    FROM {2}
							                                INNER JOIN (
                                                        {3}
                                                    ) AS  CapRHEmpresa                                                     
                                                        ON CapRHEmpresa.NumCapRh_CapEmp = {4}.NumCapRHPD_Temp
							                                LEFT JOIN VwProvDesc PDE ON PDE.CodProvDesc_PD = CodProvDescPD_Temp 
                                                               AND PDE.CodEmp_PDEmp = Empresa_CapEmp 
                                                               AND PDE.NumCapRH_PDFunc = 0  
                                                               AND PDE.AtInat_PD = 0
                                                    LEFT JOIN VwProvDesc PDF ON PDF.CodProvDesc_PD = CodProvDescPD_Temp 
                                                               AND PDF.CodEmp_PDEmp = Empresa_CapEmp 
                                                               AND PDF.NumCapRH_PDFunc = NumCapRHPD_Temp 
							                                               AND PDF.AtInat_PD = 0
	                                                WHERE NumCapRHPD_Temp = {5}                                
                                                ) AS RubricasIRRF
                                        GROUP BY NumCapRH_PDFer",
                    RetornarRubricasDePensao, RetornarRubricasDePensao, "#TabProvDescFerias",
                                                                                                                                                                                             gerCap.RetornarSQLCapRHEmpresaPorVariosNumCapMes(CStr(numCapRH), GetMesFolha), "#TabProvDescFerias", numCapRH))
                    Else
                        ' A query with no rows, which zeroes all three values.
                        str.AppendLine(" SELECT NumCapRH_PDFer FROM ProvDescFerias WHERE 0=1")
                    End If
            End Select

            ' Only the first row is read; each query groups by the single register, so at most one
            ' row comes back.
            objCalc.loadDefaultView(str.ToString())

            With objCalc
                If .RowCount > 0 Then

                    ' Debits were negated in the inner query, so multiplying by -1 gives positive
                    ' deductions. Example: an INSS debit of 500 sums to -500 and becomes 500.
                    _VlrDedINSS = .GetColumn("VlrINSS") * (-1)
                    _BaseBrutaIRRF = CDbl(.GetColumn("VlrBaseBrutaIRRF"))
                    _VlrDedIRRFPensao = .GetColumn("VlrPensao") * (-1)
                Else
                    _VlrDedINSS = 0
                    _BaseBrutaIRRF = 0
                    _VlrDedIRRFPensao = 0
                End If
            End With

            ' A positive pension from the caller replaces the amount read from the payroll rows; 0
            ' or less keeps it.
            If vlrPensao > 0 Then _VlrDedIRRFPensao = vlrPensao
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Example: ' 12, 007' becomes '12,7'. Nothing is returned as is. An empty item, non-integer
    ''' text or a value beyond Int32 throws.
    ''' </summary>
    Private Shared Function NormalizarListaNumCapRH(ByVal numCapRH As String) As String
        If numCapRH Is Nothing Then Return numCapRH
        Return String.Join(",", numCapRH.Split(","c).Select(Function(n) Int32.Parse(n.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Pension codes as a comma list: the RubricaPensionista fixed events plus the
    ''' PensaoAlimenticiaFerias code. Rebuilt on each call and used in several IN and NOT IN
    ''' clauses.
    ''' </summary>
    Private Function RetornarRubricasDePensao() As String
        Dim str As New StringBuilder
        Dim objCalc As New Calculo
        Dim listPensoes As String

        Try
            listPensoes = New GerProventoDesconto().GetEventosFixos(LerParametroBancoInterior.enmTipoEvento.RubricaPensionista, False, ",") & "," & New EnProventoDesconto().PensaoAlimenticiaFerias.Codigo.GetHashCode

        Catch ex As Exception
            Throw
        End Try

        Return listPensoes
    End Function
#End Region
#Region " Dispose "
    'IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held, so disposing only sets the flag.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub
    Private disposedValue As Boolean
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#Region " Classes "
    ''' <summary>
    ''' One aggregated row per register and source, filled by column name from the
    ''' BuscarValoresParaRegimeCaixa queries. FiltroCalculo 0 covers sheets and advances, 1
    ''' vacations, and 2 and 3 the two rescission splits.
    ''' </summary>
    Private Class RegimeCaixa
        Property NumCapRH As Int32
        Property ValorIRRF As Double
        Property ValorBase As Double
        Property ValorBaseSimp As Double
        Property NumFer As Int32
        Property DataAnoAqFer As Date
        Property FiltroCalculo As Byte
    End Class
    ''' <summary>
    ''' Advance tax per register, filled from BuscarValoresIRRFAdiantamentoQuinz.
    ''' </summary>
    Private Class ValorIRRFPagoAdiantQuinzenal
        Property NumCapRH As Int32
        Property ValorIRRFPago As Double
    End Class
    ''' <summary>
    ''' Each row holds either a base or a paid amount, with the other column at 0, depending on
    ''' which PLR query produced it.
    ''' </summary>
    Private Class ValoresIRRFPLR
        Property NumCapRH As Int32
        Property ValorBaseAnual As Double
        Property ValorIRRFPago As Double
    End Class
#End Region
End Class
