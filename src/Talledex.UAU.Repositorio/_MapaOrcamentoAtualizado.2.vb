' Exposes named fields of the inherited Talledex.UAU.DAL.SqlClientEntity as typed read/write
' properties on a MustInherit partial class. Every accessor follows one path: it passes a member
' of `fields` and a string naming the same field to GetField, then reads the result through
' GetDouble, GetBoolean or GetByte, or writes Value through SetDouble, SetBoolean or SetByte. The
' class adds no fields, state or validation of its own, so storage, conversion and any change
' tracking belong to the inherited helpers. The properties are independent of one another and need
' no particular order of calls.
Partial Public MustInherit Class _MapaOrcamentoAtualizado
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Class Member Declarations "
#End Region

#Region " Constructors & Destructors "

#End Region

#Region " Business Properties and Methods "

    ''' <summary>
    ''' The getter and setter name the same `fields` member and the same string, and that string
    ''' equals the property name. Renaming therefore means changing the member reference and the
    ''' literal in both accessors together; otherwise reads and writes could resolve to different
    ''' entries.
    ''' </summary>
    Public Overridable Property ValIrpjResultadoDif_moa() As Double
        Get
            ' The result is whatever GetDouble yields for the located field, returned as Double.
            ' This code applies no rounding, sign check or default.
            Return GetDouble(GetField(fields.ValIrpjResultadoDif_moa, "ValIrpjResultadoDif_moa"))
        End Get
        Set
            ' Value goes to SetDouble unchanged. Negative numbers, zero, NaN and infinities all
            ' pass through this setter, because nothing here tests them.
            SetDouble(GetField(fields.ValIrpjResultadoDif_moa, "ValIrpjResultadoDif_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This follows the same pattern as the property above. Only the `fields` member and the
    ''' matching literal differ, so copying a property to add a new field means replacing both names
    ''' in both accessors.
    ''' </summary>
    Public Overridable Property ValCSLLResultadoDif_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLResultadoDif_moa, "ValCSLLResultadoDif_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValCSLLResultadoDif_moa, "ValCSLLResultadoDif_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValPISResultadoDif_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISResultadoDif_moa, "ValPISResultadoDif_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValPISResultadoDif_moa, "ValPISResultadoDif_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This property completes a group of four Double properties ending in ResultadoDif_moa. Each
    ''' setter writes only its own field, so this class keeps no total or relation between the four.
    ''' </summary>
    Public Overridable Property ValCOFINSResultadoDif_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSResultadoDif_moa, "ValCOFINSResultadoDif_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValCOFINSResultadoDif_moa, "ValCOFINSResultadoDif_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Boolean flags use the same GetField lookup as the numeric properties. Only the typed
    ''' helper changes, GetBoolean and SetBoolean instead of the Double pair.
    ''' </summary>
    Public Overridable Property CalculaRETposHabitese_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.CalculaRETposHabitese_moa, "CalculaRETposHabitese_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.CalculaRETposHabitese_moa, "CalculaRETposHabitese_moa"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Because the property is Overridable, a derived class may replace it. Visual Basic requires
    ''' an override to keep the read/write form, so the override must supply both Get and Set.
    ''' </summary>
    Public Overridable Property CalculoAVPpeloPOC_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.CalculoAVPpeloPOC_moa, "CalculoAVPpeloPOC_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.CalculoAVPpeloPOC_moa, "CalculoAVPpeloPOC_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The name suggests a percentage, but the code sets no range. A value of 150 or -5 reaches
    ''' SetDouble as given, so any bounds must be enforced by callers.
    ''' </summary>
    Public Overridable Property PorcProvManutencao_moa() As Double
        Get
            Return GetDouble(GetField(fields.PorcProvManutencao_moa, "PorcProvManutencao_moa"))
        End Get
        Set
            SetDouble(GetField(fields.PorcProvManutencao_moa, "PorcProvManutencao_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotClienteResolucaoLongo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotClienteResolucaoLongo_moa, "ValTotClienteResolucaoLongo_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotClienteResolucaoLongo_moa, "ValTotClienteResolucaoLongo_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotCustoIncorridoJurosFinanciamento_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotCustoIncorridoJurosFinanciamento_moa, "ValTotCustoIncorridoJurosFinanciamento_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotCustoIncorridoJurosFinanciamento_moa, "ValTotCustoIncorridoJurosFinanciamento_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Accumulated totals are held as Double, so binary rounding builds up. For example, 0.1 + 0.2
    ''' evaluates to 0.30000000000000004, so an equality test against 0.3 fails, and comparisons of
    ''' such totals need a tolerance.
    ''' </summary>
    Public Overridable Property ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa, "ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa, "ValTotCustoIncorridoJurosFinanciamentoAcumulado_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Principal, juros and correcao each have their own property. Assigning one leaves the others
    ''' untouched, and this class holds no combined period total.
    ''' </summary>
    Public Overridable Property ValTotRecContrPeriodoPrincipal_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoPrincipal_moa, "ValTotRecContrPeriodoPrincipal_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoPrincipal_moa, "ValTotRecContrPeriodoPrincipal_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoJuros_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoJuros_moa, "ValTotRecContrPeriodoJuros_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoJuros_moa, "ValTotRecContrPeriodoJuros_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoCorrecao_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoCorrecao_moa, "ValTotRecContrPeriodoCorrecao_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoCorrecao_moa, "ValTotRecContrPeriodoCorrecao_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This property and ValProvMntApropriadaAcumulado_moa are separate fields. Nothing here keeps
    ''' the second below or equal to the first, because each setter writes only its own value.
    ''' </summary>
    Public Overridable Property ValProvManutAcumulado_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValProvManutAcumulado_moa, "ValProvManutAcumulado_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValProvManutAcumulado_moa, "ValProvManutAcumulado_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValProvMntApropriadaAcumulado_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValProvMntApropriadaAcumulado_moa, "ValProvMntApropriadaAcumulado_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValProvMntApropriadaAcumulado_moa, "ValProvMntApropriadaAcumulado_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This flag is read and written exactly like the other Boolean properties. Any effect it has
    ''' on a calculation comes from code that reads it, not from this accessor.
    ''' </summary>
    Public Overridable Property ConsiderarPermutaBaseImposto_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.ConsiderarPermutaBaseImposto_moa, "ConsiderarPermutaBaseImposto_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.ConsiderarPermutaBaseImposto_moa, "ConsiderarPermutaBaseImposto_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' PorcCIV_moa follows the same unchecked Double path as PorcProvManutencao_moa, so the same
    ''' rule applies: out-of-range input is stored as given.
    ''' </summary>
    Public Overridable Property PorcCIV_moa() As Double
        Get
            Return GetDouble(GetField(fields.PorcCIV_moa, "PorcCIV_moa"))
        End Get
        Set
            SetDouble(GetField(fields.PorcCIV_moa, "PorcCIV_moa"), Value)
        End Set
    End Property
    Public Overridable Property AjusteRecebimento_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.AjusteRecebimento_moa, "AjusteRecebimento_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.AjusteRecebimento_moa, "AjusteRecebimento_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The field is typed Byte, so only 0 to 255 can be assigned. With default integer overflow
    ''' checks, converting an Integer such as 300 to Byte raises OverflowException before SetByte is
    ''' reached.
    ''' </summary>
    Public Overridable Property TipoDataDeposito_moa() As Byte
        Get
            ' GetByte returns the stored code as a raw Byte. This class attaches no meaning to
            ' particular values, so callers compare numbers directly.
            Return GetByte(GetField(fields.TipoDataDeposito_moa, "TipoDataDeposito_moa"))
        End Get
        Set
            SetByte(GetField(fields.TipoDataDeposito_moa, "TipoDataDeposito_moa"), Value)
        End Set
    End Property
    Public Overridable Property UtilizarConfigRETVenda_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.UtilizarConfigRETVenda_moa, "UtilizarConfigRETVenda_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.UtilizarConfigRETVenda_moa, "UtilizarConfigRETVenda_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecebeMes_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecebeMes_moa, "ValTotRecebeMes_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecebeMes_moa, "ValTotRecebeMes_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This begins a group of four ImpCorrente_moa properties that mirror the ResultadoDif_moa
    ''' group. Each is still an independent Double with no link to its counterpart.
    ''' </summary>
    Public Overridable Property ValIrpjImpCorrente_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValIrpjImpCorrente_moa, "ValIrpjImpCorrente_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValIrpjImpCorrente_moa, "ValIrpjImpCorrente_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValCSLLImpCorrente_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCSLLImpCorrente_moa, "ValCSLLImpCorrente_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValCSLLImpCorrente_moa, "ValCSLLImpCorrente_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValPISImpCorrente_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValPISImpCorrente_moa, "ValPISImpCorrente_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValPISImpCorrente_moa, "ValPISImpCorrente_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValCOFINSImpCorrente_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValCOFINSImpCorrente_moa, "ValCOFINSImpCorrente_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValCOFINSImpCorrente_moa, "ValCOFINSImpCorrente_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This opens a run of period amounts: TaxaBoleto, Acrescimo, DescontoCusta, JurosAtraso,
    ''' Multa, CorrecaoAtraso, Desconto and DescontoCondicional. Each reads and writes its own
    ''' field, and none is derived from the others here.
    ''' </summary>
    Public Overridable Property ValTotRecContrPeriodoTaxaBoleto_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoTaxaBoleto_moa, "ValTotRecContrPeriodoTaxaBoleto_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoTaxaBoleto_moa, "ValTotRecContrPeriodoTaxaBoleto_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoAcrescimo_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoAcrescimo_moa, "ValTotRecContrPeriodoAcrescimo_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoAcrescimo_moa, "ValTotRecContrPeriodoAcrescimo_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoDescontoCusta_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoDescontoCusta_moa, "ValTotRecContrPeriodoDescontoCusta_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoDescontoCusta_moa, "ValTotRecContrPeriodoDescontoCusta_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoJurosAtraso_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoJurosAtraso_moa, "ValTotRecContrPeriodoJurosAtraso_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoJurosAtraso_moa, "ValTotRecContrPeriodoJurosAtraso_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoMulta_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoMulta_moa, "ValTotRecContrPeriodoMulta_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoMulta_moa, "ValTotRecContrPeriodoMulta_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoCorrecaoAtraso_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoCorrecaoAtraso_moa, "ValTotRecContrPeriodoCorrecaoAtraso_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoCorrecaoAtraso_moa, "ValTotRecContrPeriodoCorrecaoAtraso_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Discount fields are plain Doubles like the additions. The sign is taken as given, so whether
    ''' a discount is stored as positive or negative is up to the writer.
    ''' </summary>
    Public Overridable Property ValTotRecContrPeriodoDesconto_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoDesconto_moa, "ValTotRecContrPeriodoDesconto_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoDesconto_moa, "ValTotRecContrPeriodoDesconto_moa"), Value)
        End Set
    End Property
    Public Overridable Property ValTotRecContrPeriodoDescontoCondicional_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotRecContrPeriodoDescontoCondicional_moa, "ValTotRecContrPeriodoDescontoCondicional_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotRecContrPeriodoDescontoCondicional_moa, "ValTotRecContrPeriodoDescontoCondicional_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' This is a second Byte-coded setting with the same 0 to 255 limit as TipoDataDeposito_moa. No
    ''' code here maps codes to rules.
    ''' </summary>
    Public Overridable Property TipoRegraCurtoLongoPrazo_moa() As Byte
        Get
            Return GetByte(GetField(fields.TipoRegraCurtoLongoPrazo_moa, "TipoRegraCurtoLongoPrazo_moa"))
        End Get
        Set
            SetByte(GetField(fields.TipoRegraCurtoLongoPrazo_moa, "TipoRegraCurtoLongoPrazo_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The short-term accumulated value is stored separately from the long-term one below. This
    ''' class does not enforce that they add up to any other total.
    ''' </summary>
    Public Overridable Property ValorCurtoPrazoAcumulado_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValorCurtoPrazoAcumulado_moa, "ValorCurtoPrazoAcumulado_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValorCurtoPrazoAcumulado_moa, "ValorCurtoPrazoAcumulado_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Writing this value does not adjust ValorCurtoPrazoAcumulado_moa, so callers that move
    ''' amounts between the two must set both.
    ''' </summary>
    Public Overridable Property ValorLongoPrazoAcumulado_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValorLongoPrazoAcumulado_moa, "ValorLongoPrazoAcumulado_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValorLongoPrazoAcumulado_moa, "ValorLongoPrazoAcumulado_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Status_moa is a plain Boolean with two states. Nothing in this class changes it as a side
    ''' effect of setting any other property.
    ''' </summary>
    Public Overridable Property Status_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.Status_moa, "Status_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.Status_moa, "Status_moa"), Value)
        End Set
    End Property
    Public Overridable Property ConsiderarCurvaDeObra_moa() As Boolean
        Get
            Return GetBoolean(GetField(fields.ConsiderarCurvaDeObra_moa, "ConsiderarCurvaDeObra_moa"))
        End Get
        Set
            SetBoolean(GetField(fields.ConsiderarCurvaDeObra_moa, "ConsiderarCurvaDeObra_moa"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The casing of "ValTotiniReceitaContrato_moa" must be kept exactly as written, in both the
    ''' `fields` member and the literal. Other code names it in that form, and a changed spelling
    ''' would no longer match.
    ''' </summary>
    Public Overridable Property ValTotiniReceitaContrato_moa() As Double
        Get
            Return GetDouble(GetField(fields.ValTotiniReceitaContrato_moa, "ValTotiniReceitaContrato_moa"))
        End Get
        Set
            SetDouble(GetField(fields.ValTotiniReceitaContrato_moa, "ValTotiniReceitaContrato_moa"), Value)
        End Set
    End Property
#End Region

End Class ' Class
