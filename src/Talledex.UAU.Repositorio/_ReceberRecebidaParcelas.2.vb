' Exposes one row of receivable-installment data as typed, overridable properties built on
' SqlClientEntity. Every property follows the same path. Its getter passes the matching member of
' Me.fields together with the column name as a literal string to MyBase.GetField. It then hands
' the result to a type-specific reader such as GetDouble or GetString. Its setter resolves the
' field the same way and passes the value to the matching writer. No property keeps a backing
' variable of its own, so all reads and writes go through MyBase. The class is MustInherit and
' each property is Overridable, so it is used through a derived type that may replace any
' accessor.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ReceberRecebidaParcelas
   Inherits SqlClientEntity

#Region "Properties of the Entity's Table or View"

   Public Overridable Property ValJurosReal_PrcVenda() As Double
      Get
         ' The getter does no work of its own: it resolves the field from
         ' Me.fields.ValJurosReal_PrcVenda plus the literal column name, and GetDouble converts
         ' that to a Double. The same two-argument GetField call is repeated in every accessor
         ' below, so renaming a column means changing both the fields member and the string, in
         ' the getter and the setter alike.
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValJurosReal_PrcVenda, "ValJurosReal_PrcVenda"))
      End Get
      Set(ByVal value As Double)
         ' The setter repeats the getter's exact lookup; if the arguments differed between the
         ' two, reads and writes would address different fields.
         MyBase.SetDouble(MyBase.GetField(Me.fields.ValJurosReal_PrcVenda, "ValJurosReal_PrcVenda"), value)
      End Set
   End Property

   Public Overridable Property Cliente_Prc() As Integer
      Get
         ' Integer covers -2,147,483,648 to 2,147,483,647, and the value reaches SetInteger as
         ' given, with no range check in this accessor.
         Return MyBase.GetInteger(MyBase.GetField(Me.fields.Cliente_Prc, "Cliente_Prc"))
      End Get
      Set(ByVal value As Integer)
         MyBase.SetInteger(MyBase.GetField(Me.fields.Cliente_Prc, "Cliente_Prc"), value)
      End Set
   End Property

   Public Overridable Property NomeCliente_ven() As String
      Get
         ' String is a reference type, so whether this can return Nothing depends on GetString. In
         ' Visual Basic, Nothing = "" evaluates to True while Nothing.Length throws, so the =
         ' operator or String.IsNullOrEmpty is the safer test here.
         Return MyBase.GetString(MyBase.GetField(Me.fields.NomeCliente_ven, "NomeCliente_ven"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.NomeCliente_ven, "NomeCliente_ven"), value)
      End Set
   End Property

   Public Overridable Property Calculado_ven() As Byte
      Get
         ' Calculado_ven is a Byte, not a Boolean, so it can hold any value from 0 to 255; the
         ' accessor does not restrict it to 0 and 1.
         Return MyBase.GetByte(MyBase.GetField(Me.fields.Calculado_ven, "Calculado_ven"))
      End Get
      Set(ByVal value As Byte)
         MyBase.SetByte(MyBase.GetField(Me.fields.Calculado_ven, "Calculado_ven"), value)
      End Set
   End Property

   Public Overridable Property TIPO_ven() As Byte
      Get
         Return MyBase.GetByte(MyBase.GetField(Me.fields.TIPO_ven, "TIPO_ven"))
      End Get
      Set(ByVal value As Byte)
         ' A caller narrowing a wider number with CByte gets an OverflowException for anything
         ' outside 0 to 255, for example CByte(300), before SetByte is ever reached.
         MyBase.SetByte(MyBase.GetField(Me.fields.TIPO_ven, "TIPO_ven"), value)
      End Set
   End Property

   Public Overridable Property Cap_Prc() As String
      Get
         ' Cap_Prc and the Cap*_Prc properties that follow are all Strings passed through
         ' unchanged; nothing in these accessors parses or validates their content.
         Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_Prc, "Cap_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.Cap_Prc, "Cap_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapCorrecaoAtr_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapCorrecaoAtr_Prc, "CapCorrecaoAtr_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapJuros_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapJuros_Prc, "CapJuros_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapJuros_Prc, "CapJuros_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapCorrecao_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapCorrecao_Prc, "CapCorrecao_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapCorrecao_Prc, "CapCorrecao_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapMulta_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapMulta_Prc, "CapMulta_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapMulta_Prc, "CapMulta_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapJurosAtr_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapJurosAtr_Prc, "CapJurosAtr_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapAcrescimo_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapAcrescimo_Prc, "CapAcrescimo_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapDesconto_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapDesconto_Prc, "CapDesconto_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapDesconto_Prc, "CapDesconto_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapDescontoAntec_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapDescontoAntec_Prc, "CapDescontoAntec_Prc"), value)
      End Set
   End Property

   Public Overridable Property CapTaxaBol_prc() As String
      Get
         ' The literal repeats the lower-case _prc spelling of the property name, and the
         ' Me.fields member uses the same spelling.
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapTaxaBol_prc, "CapTaxaBol_prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapTaxaBol_prc, "CapTaxaBol_prc"), value)
      End Set
   End Property

   Public Overridable Property CapDescontoCusta_prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapDescontoCusta_prc, "CapDescontoCusta_prc"), value)
      End Set
   End Property

   Public Overridable Property ObraFiscal_Ven() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.ObraFiscal_Ven, "ObraFiscal_Ven"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.ObraFiscal_Ven, "ObraFiscal_Ven"), value)
      End Set
   End Property

   Public Overridable Property ValorTot_Ven() As Double
      Get
         ' Money amounts such as ValorTot_Ven are Doubles, so arithmetic on them carries binary
         ' rounding: 0.1 + 0.2 yields 0.30000000000000004, not 0.3. Equality checks on these
         ' values need a tolerance or Math.Round.
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTot_Ven, "ValorTot_Ven"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTot_Ven, "ValorTot_Ven"), value)
      End Set
   End Property

   ''' <summary>
   ''' Soma as parcelas do fluxo de contas a receber
   ''' </summary>
   Public Overridable Property VlrVendLiq_Ven() As Double
      Get
         ' The getter itself adds nothing up: it returns whatever GetDouble yields for this field.
         ' For the sum described above to be seen here, it has to be stored through the setter.
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrVendLiq_Ven, "VlrVendLiq_Ven"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.VlrVendLiq_Ven, "VlrVendLiq_Ven"), value)
      End Set
   End Property

   Public Overridable Property ValorDeposito_Venda() As Double
      Get
         ' The suffix here is _Venda rather than _Ven, and both the fields member and the literal
         ' use that spelling.
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorDeposito_Venda, "ValorDeposito_Venda"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.ValorDeposito_Venda, "ValorDeposito_Venda"), value)
      End Set
   End Property

   Public Overridable Property AntecipaJurosLinear_ven() As Boolean
      Get
         ' Boolean flags such as AntecipaJurosLinear_ven go through GetBoolean and SetBoolean,
         ' unlike the Byte-typed Calculado_ven, TIPO_ven and JurosAnual_ven. The declared property
         ' type alone decides which helper converts the column.
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AntecipaJurosLinear_ven, "AntecipaJurosLinear_ven"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.AntecipaJurosLinear_ven, "AntecipaJurosLinear_ven"), value)
      End Set
   End Property

   Public Overridable Property PeriodoMesReajuste_ven() As Short
      Get
         ' Short spans -32,768 to 32,767, so a period larger than 32,767 cannot be assigned
         ' through this property.
         Return MyBase.GetShort(MyBase.GetField(Me.fields.PeriodoMesReajuste_ven, "PeriodoMesReajuste_ven"))
      End Get
      Set(ByVal value As Short)
         MyBase.SetShort(MyBase.GetField(Me.fields.PeriodoMesReajuste_ven, "PeriodoMesReajuste_ven"), value)
      End Set
   End Property

   Public Overridable Property ZerarCorrecaoNegativa_ven() As Boolean
      Get
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ZerarCorrecaoNegativa_ven, "ZerarCorrecaoNegativa_ven"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.ZerarCorrecaoNegativa_ven, "ZerarCorrecaoNegativa_ven"), value)
      End Set
   End Property

   Public Overridable Property JuroAtrasoMensal_ven() As Boolean
      Get
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.JuroAtrasoMensal_ven, "JuroAtrasoMensal_ven"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.JuroAtrasoMensal_ven, "JuroAtrasoMensal_ven"), value)
      End Set
   End Property

   Public Overridable Property CapRepasse_Prc() As String
      Get
         Return MyBase.GetString(MyBase.GetField(Me.fields.CapRepasse_Prc, "CapRepasse_Prc"))
      End Get
      Set(ByVal value As String)
         MyBase.SetString(MyBase.GetField(Me.fields.CapRepasse_Prc, "CapRepasse_Prc"), value)
      End Set
   End Property

   Public Overridable Property CorrecaoCrescente_ven() As Boolean
      Get
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CorrecaoCrescente_ven, "CorrecaoCrescente_ven"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.CorrecaoCrescente_ven, "CorrecaoCrescente_ven"), value)
      End Set
   End Property

   Public Overridable Property Data_Dep() As DateTime
      Get
         ' DateTime is a value type and cannot be Nothing, so an unset date cannot be detected by
         ' testing for Nothing; what comes back for an empty column is decided by GetDateTime.
         Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_Dep, "Data_Dep"))
      End Get
      Set(ByVal value As DateTime)
         MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_Dep, "Data_Dep"), value)
      End Set
   End Property

   Public Overridable Property SPEDPisCofins_ven() As Boolean
      Get
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.SPEDPisCofins_ven, "SPEDPisCofins_ven"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.SPEDPisCofins_ven, "SPEDPisCofins_ven"), value)
      End Set
   End Property

   Public Overridable Property ValProvisaoCurto_Ven() As Double
      Get
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_Ven, "ValProvisaoCurto_Ven"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_Ven, "ValProvisaoCurto_Ven"), value)
      End Set
   End Property

   Public Overridable Property ValProvisaoLongo_Ven() As Double
      Get
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_Ven, "ValProvisaoLongo_Ven"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_Ven, "ValProvisaoLongo_Ven"), value)
      End Set
   End Property

   Public Overridable Property CorrecaoAtrasoPerson_ven() As Boolean
      Get
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CorrecaoAtrasoPerson_ven, "CorrecaoAtrasoPerson_ven"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.CorrecaoAtrasoPerson_ven, "CorrecaoAtrasoPerson_ven"), value)
      End Set
   End Property

   Public Overridable Property VlrPrincipal_PrcVenda() As Double
      Get
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrPrincipal_PrcVenda, "VlrPrincipal_PrcVenda"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.VlrPrincipal_PrcVenda, "VlrPrincipal_PrcVenda"), value)
      End Set
   End Property

   Public Overridable Property PorcSegJuros_prc() As Double
      Get
         ' PorcSegJuros_prc and DataSegJuros_prc are separate fields; nothing in these accessors
         ' ties one to the other or checks them together.
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcSegJuros_prc, "PorcSegJuros_prc"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.PorcSegJuros_prc, "PorcSegJuros_prc"), value)
      End Set
   End Property

   Public Overridable Property DataSegJuros_prc() As DateTime
      Get
         Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataSegJuros_prc, "DataSegJuros_prc"))
      End Get
      Set(ByVal value As DateTime)
         MyBase.SetDateTime(MyBase.GetField(Me.fields.DataSegJuros_prc, "DataSegJuros_prc"), value)
      End Set
   End Property

   Public Overridable Property CarenciaAtraso_prc() As Short
      Get
         ' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc are independent Short fields; setting
         ' one leaves the other as it was.
         Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"))
      End Get
      Set(ByVal value As Short)
         MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtraso_prc, "CarenciaAtraso_prc"), value)
      End Set
   End Property

   Public Overridable Property CarenciaAtrasoCorrecao_prc() As Short
      Get
         Return MyBase.GetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"))
      End Get
      Set(ByVal value As Short)
         MyBase.SetShort(MyBase.GetField(Me.fields.CarenciaAtrasoCorrecao_prc, "CarenciaAtrasoCorrecao_prc"), value)
      End Set
   End Property

   Public Overridable Property CobrarJurosProRata_prc() As Short
      Get
         ' CobrarJurosProRata_prc is a Short while CobrarJurosProRataPrimeiroMes_prc below is a
         ' Boolean, so this accessor does not limit the first to two states.
         Return MyBase.GetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"))
      End Get
      Set(ByVal value As Short)
         MyBase.SetShort(MyBase.GetField(Me.fields.CobrarJurosProRata_prc, "CobrarJurosProRata_prc"), value)
      End Set
   End Property

   Public Overridable Property CobrarJurosProRataPrimeiroMes_prc() As Boolean
      Get
         Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"))
      End Get
      Set(ByVal value As Boolean)
         MyBase.SetBoolean(MyBase.GetField(Me.fields.CobrarJurosProRataPrimeiroMes_prc, "CobrarJurosProRataPrimeiroMes_prc"), value)
      End Set
   End Property

   Public Overridable Property StatusVenda_ven() As Byte
      Get
         Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusVenda_ven, "StatusVenda_ven"))
      End Get
      Set(ByVal value As Byte)
         MyBase.SetByte(MyBase.GetField(Me.fields.StatusVenda_ven, "StatusVenda_ven"), value)
      End Set
   End Property

   Public Overridable Property JurosAnual_ven() As Byte
      Get
         ' JurosAnual_ven is a Byte rather than a Boolean, so any value from 0 to 255 passes
         ' through unchanged.
         Return MyBase.GetByte(MyBase.GetField(Me.fields.JurosAnual_ven, "JurosAnual_ven"))
      End Get
      Set(ByVal value As Byte)
         MyBase.SetByte(MyBase.GetField(Me.fields.JurosAnual_ven, "JurosAnual_ven"), value)
      End Set
   End Property

   Public Overridable Property PeriodoMesJuros_ven() As Short
      Get
         Return MyBase.GetShort(MyBase.GetField(Me.fields.PeriodoMesJuros_ven, "PeriodoMesJuros_ven"))
      End Get
      Set(ByVal value As Short)
         MyBase.SetShort(MyBase.GetField(Me.fields.PeriodoMesJuros_ven, "PeriodoMesJuros_ven"), value)
      End Set
   End Property

   Public Overridable Property ParcelaReceberExcluidaVendaCancelada_prc() As Byte
      Get
         ' This is also a Byte, and the accessor imposes no range narrower than 0 to 255.
         Return MyBase.GetByte(MyBase.GetField(Me.fields.ParcelaReceberExcluidaVendaCancelada_prc, "ParcelaReceberExcluidaVendaCancelada_prc"))
      End Get
      Set(ByVal value As Byte)
         MyBase.SetByte(MyBase.GetField(Me.fields.ParcelaReceberExcluidaVendaCancelada_prc, "ParcelaReceberExcluidaVendaCancelada_prc"), value)
      End Set
   End Property

   Public Overridable Property VlrDistDescAntecipAVP() As Double
      Get
         ' VlrDistDescAntecipAVP carries no _Prc or _Ven suffix, and its column literal matches
         ' that exact name.
         Return MyBase.GetDouble(MyBase.GetField(Me.fields.VlrDistDescAntecipAVP, "VlrDistDescAntecipAVP"))
      End Get
      Set(ByVal value As Double)
         MyBase.SetDouble(MyBase.GetField(Me.fields.VlrDistDescAntecipAVP, "VlrDistDescAntecipAVP"), value)
      End Set
   End Property

   Public Overridable Property DataProrrogacao_Prc() As DateTime
      Get
         ' The same DateTime rule as Data_Dep applies: the value returned here can never be
         ' Nothing.
         Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataProrrogacao_Prc, "DataProrrogacao_Prc"))
      End Get
      Set(ByVal value As DateTime)
         MyBase.SetDateTime(MyBase.GetField(Me.fields.DataProrrogacao_Prc, "DataProrrogacao_Prc"), value)
      End Set
   End Property

   ''' <summary>
   ''' Indica se a parcela está vinculada a um CTp
   ''' </summary>
   ''' <returns>Int32</returns>
   Public Overridable Property NumCtp_Prc() As Integer
      Get
         ' The value is an Integer read through GetInteger, not a Boolean, so this accessor leaves
         ' it to callers to decide from the number whether a link exists.
         Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCtp_Prc, "NumCtp_Prc"))
      End Get
      Set(ByVal value As Integer)
         ' The setter passes any Integer, including zero or negative numbers, straight to
         ' SetInteger without checking it against anything.
         MyBase.SetInteger(MyBase.GetField(Me.fields.NumCtp_Prc, "NumCtp_Prc"), value)
      End Set
   End Property

#End Region

End Class
