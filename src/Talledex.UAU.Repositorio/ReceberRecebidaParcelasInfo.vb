' Holds one record of roughly a hundred values, each kept in a private field and exposed through
' an overridable get/set property, plus a cached column-names object from the DAL layer. Values
' arrive either through the long positional constructor or one property at a time after the empty
' constructor. Most numeric, date and flag fields are stored as Nullable but surfaced as plain
' types. Option Strict Off is what lets each getter hand back its Nullable field as the plain type
' without an explicit conversion. The class holds no logic beyond storing values and creating the
' column-names object on first use.
Option Strict Off
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM interface from the class's public members, so COM
''' clients can call these properties by name or through the vtable; early-bound clients depend on
''' that generated layout, which changes if public members are added, removed or reordered.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ReceberRecebidaParcelasInfo
   Inherits Info

   ''' <summary>
   ''' Plain Long rather than Nullable, so it reads as 0 until assigned instead of raising an error;
   ''' the same holds for the other non-Nullable value fields below.
   ''' </summary>
   Private _Num_rrc As Long
   Private _Empresa_prc As Short
   Private _Obra_Prc As String
   Private _NumVend_prc As Integer
   ''' <summary>
   ''' From here on, most value fields are Nullable and start without a value; their properties are
   ''' plain Double, Integer, Short, Byte, Boolean or Date, so whether a field holds a value only
   ''' matters at the moment it is read.
   ''' </summary>
   Private _ValorCorrecao_prcVenda As Nullable(Of Double)
   Private _ValorCorrecaoAtr_prcVenda As Nullable(Of Double)
   Private _ValorJurosParc_prcVenda As Nullable(Of Double)
   Private _ValorMulta_prcVenda As Nullable(Of Double)
   Private _ValorJuros_prcVenda As Nullable(Of Double)
   Private _ValorAcres_prcVenda As Nullable(Of Double)
   Private _ValorDesconto_prcVenda As Nullable(Of Double)
   Private _VlrDescAdiant_prcVenda As Nullable(Of Double)
   Private _ValDescontoCusta_prc As Nullable(Of Double)
   Private _ValDescontoImposto_prc As Nullable(Of Double)
   Private _VlCorrecaoEmb_prcVenda As Nullable(Of Double)
   Private _ValorResiduo_Prc As Nullable(Of Double)
   Private _Valor_PrcVenda As Nullable(Of Double)
   ''' <summary>
   ''' String fields need no Nullable wrapper; until assigned they hold Nothing, and their getters
   ''' return Nothing rather than raising an error.
   ''' </summary>
   Private _Tipo_Prc As String
   Private _NumParc_prc As Nullable(Of Integer)
   Private _NumParcGer_prc As Nullable(Of Integer)
   Private _IdxReaj_Prc As String
   Private _Multa_ven As Nullable(Of Double)
   Private _MultaFracionada_ven As Nullable(Of Boolean)
   Private _Juros_ven As Nullable(Of Double)
   Private _ComoParc_Prc As String
   Private _TotParc_Prc As Nullable(Of Short)
   Private _ValorTaxaBol_Prc As Nullable(Of Double)
   Private _JurosParc_Prc As Nullable(Of Double)
   Private _AmortParc_Prc As Nullable(Of Byte)
   Private _GrupoIdx_Prc As Nullable(Of Short)
   Private _Data_Prc As Nullable(Of Date)
   Private _DataCad_ven As Nullable(Of Date)
   Private _Data_ven As Nullable(Of Date)
   Private _DataCancel_ven As Nullable(Of Date)
   Private _DataCessao_ven As Nullable(Of Date)
   Private _DtIdxParc_Prc As Nullable(Of Date)
   Private _DtJurParc_Prc As Nullable(Of Date)
   Private _DataPror_prc As Nullable(Of Date)
   Private _DtParc_Prc As Nullable(Of Date)
   Private _BegEndParc_Prc As Nullable(Of Byte)
   Private _CobrarMulta_prc As Nullable(Of Byte)
   Private _CobrarCorrecao_prc As Nullable(Of Byte)
   Private _CobrarJurosAtr_prc As Nullable(Of Byte)
   Private _ValPrincipalReal_PrcVenda As Nullable(Of Double)
   Private _ValJurosReal_PrcVenda As Nullable(Of Double)
   Private _Cliente_Prc As Integer
   Private _NomeCliente_ven As String
   ''' <summary>
   ''' Plain Byte, unlike the Nullable _TIPO_ven next to it, so Calculado_ven reads as 0 on a fresh
   ''' instance while TIPO_ven raises an error until it is set.
   ''' </summary>
   Private _Calculado_ven As Byte
   Private _TIPO_ven As Nullable(Of Byte)
   Private _Cap_Prc As String
   Private _CapCorrecaoAtr_Prc As String
   Private _CapJuros_Prc As String
   Private _CapCorrecao_Prc As String
   Private _CapMulta_Prc As String
   Private _CapJurosAtr_Prc As String
   Private _CapAcrescimo_Prc As String
   Private _CapDesconto_Prc As String
   Private _CapDescontoAntec_Prc As String
   Private _CapTaxaBol_prc As String
   Private _CapDescontoCusta_prc As String
   Private _ObraFiscal_Ven As String
   Private _ValorTot_Ven As Nullable(Of Double)
   Private _VlrVendLiq_Ven As Nullable(Of Double)
   Private _ValorDeposito_Venda As Nullable(Of Double)
   Private _AntecipaJurosLinear_ven As Nullable(Of Boolean)
   Private _PeriodoMesReajuste_ven As Nullable(Of Short)
   Private _ZerarCorrecaoNegativa_ven As Nullable(Of Boolean)
   Private _JuroAtrasoMensal_ven As Nullable(Of Boolean)
   Private _CapRepasse_Prc As String
   Private _CorrecaoCrescente_ven As Nullable(Of Boolean)
   Private _Data_Dep As Nullable(Of Date)
   Private _SPEDPisCofins_ven As Nullable(Of Boolean)
   Private _ValProvisaoCurto_Ven As Nullable(Of Double)
   Private _ValProvisaoLongo_Ven As Nullable(Of Double)
   ''' <summary>
   ''' Plain Boolean, so this flag reads False before assignment, whereas the Nullable Boolean flags
   ''' around it raise an error until they are set.
   ''' </summary>
   Private _CorrecaoAtrasoPerson_ven As Boolean
   Private _VlrPrincipal_PrcVenda As Nullable(Of Double)
   Private _PorcSegJuros_prc As Nullable(Of Double)
   Private _DataSegJuros_prc As Nullable(Of Date)
   Private _CarenciaAtraso_prc As Nullable(Of Short)
   Private _CarenciaAtrasoCorrecao_prc As Nullable(Of Short)
   Private _CobrarJurosProRata_prc As Nullable(Of Short)
   Private _CobrarJurosProRataPrimeiroMes_prc As Nullable(Of Boolean)
   Private _StatusVenda_ven As Nullable(Of Byte)
   Private _JurosAnual_ven As Nullable(Of Byte)
   Private _PeriodoMesJuros_ven As Nullable(Of Short)
   Private _ParcelaReceberExcluidaVendaCancelada_prc As Nullable(Of Byte)
   Private _VlrDistDescAntecipAVP As Nullable(Of Double)
   Private _DataProrrogacao_Prc As Nullable(Of Date)
   Private _NumCtp_Prc As Nullable(Of Integer)
   Private _DataCad_Prc As Nullable(Of Date)
   Private _DataIniPeriodoAluguel_Prc As Nullable(Of Date)
   ''' <summary>
   ''' These last three are plain value types: FechouVenda_prc starts at 0 and the two dates start
   ''' at Date.MinValue (#1/1/0001#), never missing.
   ''' </summary>
   Private _FechouVenda_prc As Integer
   Private _DataCadastro_prc As Date
   Private _DataVisao_prc As Date

   ''' <summary>
   ''' Leaves every Nullable field without a value, so each of their getters raises
   ''' InvalidOperationException until the matching setter has run; for example, after New() and
   ''' setting ValorTot_Ven = 10.5, ValorTot_Ven reads 10.5 while Juros_ven still raises an error.
   ''' </summary>
   Public Sub New()

   End Sub

   ''' <summary>
   ''' Takes one argument per field, in the same order the fields are declared; all parameters are
   ''' non-Nullable, so after this constructor every Nullable field holds a value and no getter
   ''' raises an error. Many neighbouring parameters share a type (runs of Double, Date, String and
   ''' Byte), so a positional call with two arguments swapped still compiles and stores them in the
   ''' wrong properties.
   ''' </summary>
   Public Sub New(Num_rrc As Long, Empresa_prc As Short, Obra_Prc As String, NumVend_prc As Int32, ValorCorrecao_prcVenda As Double, ValorCorrecaoAtr_prcVenda As Double, ValorJurosParc_prcVenda As Double, ValorMulta_prcVenda As Double, ValorJuros_prcVenda As Double, ValorAcres_prcVenda As Double, ValorDesconto_prcVenda As Double, VlrDescAdiant_prcVenda As Double, ValDescontoCusta_prc As Double, ValDescontoImposto_prc As Double, VlCorrecaoEmb_prcVenda As Double, ValorResiduo_Prc As Double, Valor_PrcVenda As Double, Tipo_Prc As String, NumParc_prc As Int32, NumParcGer_prc As Int32, IdxReaj_Prc As String, Multa_ven As Double, MultaFracionada_ven As Boolean, Juros_ven As Double, ComoParc_Prc As String, TotParc_Prc As Short, ValorTaxaBol_Prc As Double, JurosParc_Prc As Double, AmortParc_Prc As Byte, GrupoIdx_Prc As Short, Data_Prc As Date, DataCad_ven As Date, Data_ven As Date, DataCancel_ven As Date, DataCessao_ven As Date, DtIdxParc_Prc As Date, DtJurParc_Prc As Date, DataPror_prc As Date, DtParc_Prc As Date, BegEndParc_Prc As Byte, CobrarMulta_prc As Byte, CobrarCorrecao_prc As Byte, CobrarJurosAtr_prc As Byte, ValPrincipalReal_PrcVenda As Double, ValJurosReal_PrcVenda As Double, Cliente_Prc As Int32, NomeCliente_ven As String, Calculado_ven As Byte, TIPO_ven As Byte, Cap_Prc As String, CapCorrecaoAtr_Prc As String, CapJuros_Prc As String, CapCorrecao_Prc As String, CapMulta_Prc As String, CapJurosAtr_Prc As String, CapAcrescimo_Prc As String, CapDesconto_Prc As String, CapDescontoAntec_Prc As String, CapTaxaBol_prc As String, CapDescontoCusta_prc As String, ObraFiscal_Ven As String, ValorTot_Ven As Double, VlrVendLiq_Ven As Double, ValorDeposito_Venda As Double, AntecipaJurosLinear_ven As Boolean, PeriodoMesReajuste_ven As Short, ZerarCorrecaoNegativa_ven As Boolean, JuroAtrasoMensal_ven As Boolean, CapRepasse_Prc As String, CorrecaoCrescente_ven As Boolean, Data_Dep As Date, SPEDPisCofins_ven As Boolean, ValProvisaoCurto_Ven As Double, ValProvisaoLongo_Ven As Double, CorrecaoAtrasoPerson_ven As Boolean, VlrPrincipal_PrcVenda As Double, PorcSegJuros_prc As Double, DataSegJuros_prc As Date, CarenciaAtraso_prc As Short, CarenciaAtrasoCorrecao_prc As Short, CobrarJurosProRata_prc As Short, CobrarJurosProRataPrimeiroMes_prc As Boolean, StatusVenda_ven As Byte, JurosAnual_ven As Byte, PeriodoMesJuros_ven As Short, ParcelaReceberExcluidaVendaCancelada_prc As Byte, VlrDistDescAntecipAVP As Double, DataProrrogacao_Prc As Date, NumCtp_Prc As Int32, DataCad_Prc As Date, DataIniPeriodoAluguel_Prc As Date, FechouVenda_prc As Int32, DataCadastro_prc As Date, DataVisao_prc As Date)
      ' Each assignment goes through the Overridable property, not the field, so a derived class's
      ' setter override runs here, before that derived class's own constructor body has run.
      Me.Num_rrc = Num_rrc
      Me.Empresa_prc = Empresa_prc
      Me.Obra_Prc = Obra_Prc
      Me.NumVend_prc = NumVend_prc
      ' Passing a plain Double to the Double property and then into the Nullable field is a
      ' widening conversion, so the stored value always HasValue; a value of 0 is stored as 0, not
      ' as missing.
      Me.ValorCorrecao_prcVenda = ValorCorrecao_prcVenda
      Me.ValorCorrecaoAtr_prcVenda = ValorCorrecaoAtr_prcVenda
      Me.ValorJurosParc_prcVenda = ValorJurosParc_prcVenda
      Me.ValorMulta_prcVenda = ValorMulta_prcVenda
      Me.ValorJuros_prcVenda = ValorJuros_prcVenda
      Me.ValorAcres_prcVenda = ValorAcres_prcVenda
      Me.ValorDesconto_prcVenda = ValorDesconto_prcVenda
      Me.VlrDescAdiant_prcVenda = VlrDescAdiant_prcVenda
      Me.ValDescontoCusta_prc = ValDescontoCusta_prc
      Me.ValDescontoImposto_prc = ValDescontoImposto_prc
      Me.VlCorrecaoEmb_prcVenda = VlCorrecaoEmb_prcVenda
      Me.ValorResiduo_Prc = ValorResiduo_Prc
      Me.Valor_PrcVenda = Valor_PrcVenda
      Me.Tipo_Prc = Tipo_Prc
      Me.NumParc_prc = NumParc_prc
      Me.NumParcGer_prc = NumParcGer_prc
      Me.IdxReaj_Prc = IdxReaj_Prc
      Me.Multa_ven = Multa_ven
      Me.MultaFracionada_ven = MultaFracionada_ven
      Me.Juros_ven = Juros_ven
      Me.ComoParc_Prc = ComoParc_Prc
      Me.TotParc_Prc = TotParc_Prc
      Me.ValorTaxaBol_Prc = ValorTaxaBol_Prc
      Me.JurosParc_Prc = JurosParc_Prc
      Me.AmortParc_Prc = AmortParc_Prc
      Me.GrupoIdx_Prc = GrupoIdx_Prc
      ' Dates passed here are stored as given; a default Date argument is kept as #1/1/0001#, a
      ' real value, not as a missing one.
      Me.Data_Prc = Data_Prc
      Me.DataCad_ven = DataCad_ven
      Me.Data_ven = Data_ven
      Me.DataCancel_ven = DataCancel_ven
      Me.DataCessao_ven = DataCessao_ven
      Me.DtIdxParc_Prc = DtIdxParc_Prc
      Me.DtJurParc_Prc = DtJurParc_Prc
      Me.DataPror_prc = DataPror_prc
      Me.DtParc_Prc = DtParc_Prc
      Me.BegEndParc_Prc = BegEndParc_Prc
      Me.CobrarMulta_prc = CobrarMulta_prc
      Me.CobrarCorrecao_prc = CobrarCorrecao_prc
      Me.CobrarJurosAtr_prc = CobrarJurosAtr_prc
      Me.ValPrincipalReal_PrcVenda = ValPrincipalReal_PrcVenda
      Me.ValJurosReal_PrcVenda = ValJurosReal_PrcVenda
      ' Cliente_Prc is a plain Integer field, so this assignment, like those for the other plain
      ' value fields, cannot throw and stores the argument unchanged.
      Me.Cliente_Prc = Cliente_Prc
      Me.NomeCliente_ven = NomeCliente_ven
      Me.Calculado_ven = Calculado_ven
      Me.TIPO_ven = TIPO_ven
      Me.Cap_Prc = Cap_Prc
      Me.CapCorrecaoAtr_Prc = CapCorrecaoAtr_Prc
      Me.CapJuros_Prc = CapJuros_Prc
      Me.CapCorrecao_Prc = CapCorrecao_Prc
      Me.CapMulta_Prc = CapMulta_Prc
      Me.CapJurosAtr_Prc = CapJurosAtr_Prc
      Me.CapAcrescimo_Prc = CapAcrescimo_Prc
      Me.CapDesconto_Prc = CapDesconto_Prc
      Me.CapDescontoAntec_Prc = CapDescontoAntec_Prc
      Me.CapTaxaBol_prc = CapTaxaBol_prc
      Me.CapDescontoCusta_prc = CapDescontoCusta_prc
      Me.ObraFiscal_Ven = ObraFiscal_Ven
      Me.ValorTot_Ven = ValorTot_Ven
      Me.VlrVendLiq_Ven = VlrVendLiq_Ven
      Me.ValorDeposito_Venda = ValorDeposito_Venda
      Me.AntecipaJurosLinear_ven = AntecipaJurosLinear_ven
      Me.PeriodoMesReajuste_ven = PeriodoMesReajuste_ven
      Me.ZerarCorrecaoNegativa_ven = ZerarCorrecaoNegativa_ven
      Me.JuroAtrasoMensal_ven = JuroAtrasoMensal_ven
      Me.CapRepasse_Prc = CapRepasse_Prc
      Me.CorrecaoCrescente_ven = CorrecaoCrescente_ven
      Me.Data_Dep = Data_Dep
      Me.SPEDPisCofins_ven = SPEDPisCofins_ven
      Me.ValProvisaoCurto_Ven = ValProvisaoCurto_Ven
      Me.ValProvisaoLongo_Ven = ValProvisaoLongo_Ven
      Me.CorrecaoAtrasoPerson_ven = CorrecaoAtrasoPerson_ven
      Me.VlrPrincipal_PrcVenda = VlrPrincipal_PrcVenda
      Me.PorcSegJuros_prc = PorcSegJuros_prc
      Me.DataSegJuros_prc = DataSegJuros_prc
      Me.CarenciaAtraso_prc = CarenciaAtraso_prc
      Me.CarenciaAtrasoCorrecao_prc = CarenciaAtrasoCorrecao_prc
      Me.CobrarJurosProRata_prc = CobrarJurosProRata_prc
      Me.CobrarJurosProRataPrimeiroMes_prc = CobrarJurosProRataPrimeiroMes_prc
      Me.StatusVenda_ven = StatusVenda_ven
      Me.JurosAnual_ven = JurosAnual_ven
      Me.PeriodoMesJuros_ven = PeriodoMesJuros_ven
      Me.ParcelaReceberExcluidaVendaCancelada_prc = ParcelaReceberExcluidaVendaCancelada_prc
      Me.VlrDistDescAntecipAVP = VlrDistDescAntecipAVP
      Me.DataProrrogacao_Prc = DataProrrogacao_Prc
      Me.NumCtp_Prc = NumCtp_Prc
      Me.DataCad_Prc = DataCad_Prc
      Me.DataIniPeriodoAluguel_Prc = DataIniPeriodoAluguel_Prc
      Me.FechouVenda_prc = FechouVenda_prc
      Me.DataCadastro_prc = DataCadastro_prc
      ' Last of the assignments; every field declared above is set by this point, so anything
      ' added between the fields and this list must be added in all three places to stay in step.
      Me.DataVisao_prc = DataVisao_prc
   End Sub


   ''' <summary>
   ''' Reads and writes the plain Long directly; no conversion takes place, so neither accessor can
   ''' raise an error.
   ''' </summary>
   Public Overridable Property Num_rrc() As Long
      Get
         Return _Num_rrc
      End Get
      Set(value As Long)
         _Num_rrc = value
      End Set
   End Property

   Public Overridable Property Empresa_prc() As Short
      Get
         Return _Empresa_prc
      End Get
      Set(value As Short)
         _Empresa_prc = value
      End Set
   End Property

   ''' <summary>
   ''' Reference-type String, so a caller may assign Nothing and read it back unchanged.
   ''' </summary>
   Public Overridable Property Obra_Prc() As String
      Get
         Return _Obra_Prc
      End Get
      Set(value As String)
         _Obra_Prc = value
      End Set
   End Property

   Public Overridable Property NumVend_prc() As Integer
      Get
         Return _NumVend_prc
      End Get
      Set(value As Integer)
         _NumVend_prc = value
      End Set
   End Property

   ''' <summary>
   ''' The property type is Double while the field is Nullable(Of Double); the same pairing repeats
   ''' for the other Nullable-backed properties below.
   ''' </summary>
   Public Overridable Property ValorCorrecao_prcVenda() As Double
      Get
         ' Converting the Nullable field to Double is a narrowing conversion allowed only under
         ' Option Strict Off; when the field has no value the conversion raises
         ' InvalidOperationException rather than returning 0.
         Return _ValorCorrecao_prcVenda
      End Get
      Set(value As Double)
         ' Storing a Double into the Nullable field always produces a value, so this setter cannot
         ' clear the field back to missing; once set, the getter never raises again for this
         ' instance.
         _ValorCorrecao_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorCorrecaoAtr_prcVenda() As Double
      Get
         Return _ValorCorrecaoAtr_prcVenda
      End Get
      Set(value As Double)
         _ValorCorrecaoAtr_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorJurosParc_prcVenda() As Double
      Get
         Return _ValorJurosParc_prcVenda
      End Get
      Set(value As Double)
         _ValorJurosParc_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorMulta_prcVenda() As Double
      Get
         Return _ValorMulta_prcVenda
      End Get
      Set(value As Double)
         _ValorMulta_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorJuros_prcVenda() As Double
      Get
         Return _ValorJuros_prcVenda
      End Get
      Set(value As Double)
         _ValorJuros_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorAcres_prcVenda() As Double
      Get
         Return _ValorAcres_prcVenda
      End Get
      Set(value As Double)
         _ValorAcres_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorDesconto_prcVenda() As Double
      Get
         Return _ValorDesconto_prcVenda
      End Get
      Set(value As Double)
         _ValorDesconto_prcVenda = value
      End Set
   End Property

   Public Overridable Property VlrDescAdiant_prcVenda() As Double
      Get
         Return _VlrDescAdiant_prcVenda
      End Get
      Set(value As Double)
         _VlrDescAdiant_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValDescontoCusta_prc() As Double
      Get
         Return _ValDescontoCusta_prc
      End Get
      Set(value As Double)
         _ValDescontoCusta_prc = value
      End Set
   End Property

   Public Overridable Property ValDescontoImposto_prc() As Double
      Get
         Return _ValDescontoImposto_prc
      End Get
      Set(value As Double)
         _ValDescontoImposto_prc = value
      End Set
   End Property

   Public Overridable Property VlCorrecaoEmb_prcVenda() As Double
      Get
         Return _VlCorrecaoEmb_prcVenda
      End Get
      Set(value As Double)
         _VlCorrecaoEmb_prcVenda = value
      End Set
   End Property

   Public Overridable Property ValorResiduo_Prc() As Double
      Get
         Return _ValorResiduo_Prc
      End Get
      Set(value As Double)
         _ValorResiduo_Prc = value
      End Set
   End Property

   Public Overridable Property Valor_PrcVenda() As Double
      Get
         Return _Valor_PrcVenda
      End Get
      Set(value As Double)
         _Valor_PrcVenda = value
      End Set
   End Property

   ''' <summary>
   ''' A String property backed by a String field, so no conversion takes place and an unset value
   ''' reads as Nothing.
   ''' </summary>
   Public Overridable Property Tipo_Prc() As String
      Get
         Return _Tipo_Prc
      End Get
      Set(value As String)
         _Tipo_Prc = value
      End Set
   End Property

   Public Overridable Property NumParc_prc() As Integer
      Get
         ' The Nullable(Of Integer) field is converted to Integer on return; an unset field raises
         ' InvalidOperationException instead of yielding 0.
         Return _NumParc_prc
      End Get
      Set(value As Integer)
         ' Widens the Integer into the Nullable field, so after any assignment, including 0, the
         ' field HasValue.
         _NumParc_prc = value
      End Set
   End Property

   Public Overridable Property NumParcGer_prc() As Integer
      Get
         Return _NumParcGer_prc
      End Get
      Set(value As Integer)
         _NumParcGer_prc = value
      End Set
   End Property

   Public Overridable Property IdxReaj_Prc() As String
      Get
         Return _IdxReaj_Prc
      End Get
      Set(value As String)
         _IdxReaj_Prc = value
      End Set
   End Property

   Public Overridable Property Multa_ven() As Double
      Get
         Return _Multa_ven
      End Get
      Set(value As Double)
         _Multa_ven = value
      End Set
   End Property

   Public Overridable Property MultaFracionada_ven() As Boolean
      Get
         ' An unset Nullable(Of Boolean) raises InvalidOperationException here rather than reading
         ' as False.
         Return _MultaFracionada_ven
      End Get
      Set(value As Boolean)
         _MultaFracionada_ven = value
      End Set
   End Property

   Public Overridable Property Juros_ven() As Double
      Get
         Return _Juros_ven
      End Get
      Set(value As Double)
         _Juros_ven = value
      End Set
   End Property

   Public Overridable Property ComoParc_Prc() As String
      Get
         Return _ComoParc_Prc
      End Get
      Set(value As String)
         _ComoParc_Prc = value
      End Set
   End Property

   Public Overridable Property TotParc_Prc() As Short
      Get
         ' Nullable(Of Short) narrowed to Short; a value that was set is returned as it is, and an
         ' unset one raises an error.
         Return _TotParc_Prc
      End Get
      Set(value As Short)
         _TotParc_Prc = value
      End Set
   End Property

   Public Overridable Property ValorTaxaBol_Prc() As Double
      Get
         Return _ValorTaxaBol_Prc
      End Get
      Set(value As Double)
         _ValorTaxaBol_Prc = value
      End Set
   End Property

   Public Overridable Property JurosParc_Prc() As Double
      Get
         Return _JurosParc_Prc
      End Get
      Set(value As Double)
         _JurosParc_Prc = value
      End Set
   End Property

   Public Overridable Property AmortParc_Prc() As Byte
      Get
         ' Same pattern for Byte: the stored value is returned as it is once set, and an unset
         ' field raises an error.
         Return _AmortParc_Prc
      End Get
      Set(value As Byte)
         _AmortParc_Prc = value
      End Set
   End Property

   Public Overridable Property GrupoIdx_Prc() As Short
      Get
         Return _GrupoIdx_Prc
      End Get
      Set(value As Short)
         _GrupoIdx_Prc = value
      End Set
   End Property

   Public Overridable Property Data_Prc() As Date
      Get
         ' An unset Nullable(Of Date) raises InvalidOperationException instead of returning
         ' Date.MinValue, unlike DataCadastro_prc and DataVisao_prc, whose plain Date fields do
         ' return #1/1/0001#.
         Return _Data_Prc
      End Get
      Set(value As Date)
         ' Any Date assigned, including Date.MinValue, is stored as a present value.
         _Data_Prc = value
      End Set
   End Property

   Public Overridable Property DataCad_ven() As Date
      Get
         Return _DataCad_ven
      End Get
      Set(value As Date)
         _DataCad_ven = value
      End Set
   End Property

   Public Overridable Property Data_ven() As Date
      Get
         Return _Data_ven
      End Get
      Set(value As Date)
         _Data_ven = value
      End Set
   End Property

   Public Overridable Property DataCancel_ven() As Date
      Get
         Return _DataCancel_ven
      End Get
      Set(value As Date)
         _DataCancel_ven = value
      End Set
   End Property

   Public Overridable Property DataCessao_ven() As Date
      Get
         Return _DataCessao_ven
      End Get
      Set(value As Date)
         _DataCessao_ven = value
      End Set
   End Property

   Public Overridable Property DtIdxParc_Prc() As Date
      Get
         Return _DtIdxParc_Prc
      End Get
      Set(value As Date)
         _DtIdxParc_Prc = value
      End Set
   End Property

   Public Overridable Property DtJurParc_Prc() As Date
      Get
         Return _DtJurParc_Prc
      End Get
      Set(value As Date)
         _DtJurParc_Prc = value
      End Set
   End Property

   Public Overridable Property DataPror_prc() As Date
      Get
         Return _DataPror_prc
      End Get
      Set(value As Date)
         _DataPror_prc = value
      End Set
   End Property

   Public Overridable Property DtParc_Prc() As Date
      Get
         Return _DtParc_Prc
      End Get
      Set(value As Date)
         _DtParc_Prc = value
      End Set
   End Property

   Public Overridable Property BegEndParc_Prc() As Byte
      Get
         Return _BegEndParc_Prc
      End Get
      Set(value As Byte)
         _BegEndParc_Prc = value
      End Set
   End Property

   Public Overridable Property CobrarMulta_prc() As Byte
      Get
         Return _CobrarMulta_prc
      End Get
      Set(value As Byte)
         _CobrarMulta_prc = value
      End Set
   End Property

   Public Overridable Property CobrarCorrecao_prc() As Byte
      Get
         Return _CobrarCorrecao_prc
      End Get
      Set(value As Byte)
         _CobrarCorrecao_prc = value
      End Set
   End Property

   Public Overridable Property CobrarJurosAtr_prc() As Byte
      Get
         Return _CobrarJurosAtr_prc
      End Get
      Set(value As Byte)
         _CobrarJurosAtr_prc = value
      End Set
   End Property

   Public Overridable Property ValPrincipalReal_PrcVenda() As Double
      Get
         Return _ValPrincipalReal_PrcVenda
      End Get
      Set(value As Double)
         _ValPrincipalReal_PrcVenda = value
      End Set
   End Property

   Public Overridable Property ValJurosReal_PrcVenda() As Double
      Get
         Return _ValJurosReal_PrcVenda
      End Get
      Set(value As Double)
         _ValJurosReal_PrcVenda = value
      End Set
   End Property

   Public Overridable Property Cliente_Prc() As Integer
      Get
         ' Backed by a plain Integer, so this getter returns 0 on a fresh instance and never
         ' raises an error.
         Return _Cliente_Prc
      End Get
      Set(value As Integer)
         _Cliente_Prc = value
      End Set
   End Property

   Public Overridable Property NomeCliente_ven() As String
      Get
         Return _NomeCliente_ven
      End Get
      Set(value As String)
         _NomeCliente_ven = value
      End Set
   End Property

   Public Overridable Property Calculado_ven() As Byte
      Get
         ' Returns the plain Byte field, 0 if never assigned.
         Return _Calculado_ven
      End Get
      Set(value As Byte)
         _Calculado_ven = value
      End Set
   End Property

   Public Overridable Property TIPO_ven() As Byte
      Get
         ' Unlike Calculado_ven above, this converts from Nullable(Of Byte) and raises an error
         ' when TIPO_ven was never set.
         Return _TIPO_ven
      End Get
      Set(value As Byte)
         _TIPO_ven = value
      End Set
   End Property

   Public Overridable Property Cap_Prc() As String
      Get
         Return _Cap_Prc
      End Get
      Set(value As String)
         _Cap_Prc = value
      End Set
   End Property

   Public Overridable Property CapCorrecaoAtr_Prc() As String
      Get
         Return _CapCorrecaoAtr_Prc
      End Get
      Set(value As String)
         _CapCorrecaoAtr_Prc = value
      End Set
   End Property

   Public Overridable Property CapJuros_Prc() As String
      Get
         Return _CapJuros_Prc
      End Get
      Set(value As String)
         _CapJuros_Prc = value
      End Set
   End Property

   Public Overridable Property CapCorrecao_Prc() As String
      Get
         Return _CapCorrecao_Prc
      End Get
      Set(value As String)
         _CapCorrecao_Prc = value
      End Set
   End Property

   Public Overridable Property CapMulta_Prc() As String
      Get
         Return _CapMulta_Prc
      End Get
      Set(value As String)
         _CapMulta_Prc = value
      End Set
   End Property

   Public Overridable Property CapJurosAtr_Prc() As String
      Get
         Return _CapJurosAtr_Prc
      End Get
      Set(value As String)
         _CapJurosAtr_Prc = value
      End Set
   End Property

   Public Overridable Property CapAcrescimo_Prc() As String
      Get
         Return _CapAcrescimo_Prc
      End Get
      Set(value As String)
         _CapAcrescimo_Prc = value
      End Set
   End Property

   Public Overridable Property CapDesconto_Prc() As String
      Get
         Return _CapDesconto_Prc
      End Get
      Set(value As String)
         _CapDesconto_Prc = value
      End Set
   End Property

   Public Overridable Property CapDescontoAntec_Prc() As String
      Get
         Return _CapDescontoAntec_Prc
      End Get
      Set(value As String)
         _CapDescontoAntec_Prc = value
      End Set
   End Property

   Public Overridable Property CapTaxaBol_prc() As String
      Get
         Return _CapTaxaBol_prc
      End Get
      Set(value As String)
         _CapTaxaBol_prc = value
      End Set
   End Property

   Public Overridable Property CapDescontoCusta_prc() As String
      Get
         Return _CapDescontoCusta_prc
      End Get
      Set(value As String)
         _CapDescontoCusta_prc = value
      End Set
   End Property

   Public Overridable Property ObraFiscal_Ven() As String
      Get
         Return _ObraFiscal_Ven
      End Get
      Set(value As String)
         _ObraFiscal_Ven = value
      End Set
   End Property

   Public Overridable Property ValorTot_Ven() As Double
      Get
         Return _ValorTot_Ven
      End Get
      Set(value As Double)
         _ValorTot_Ven = value
      End Set
   End Property

   Public Overridable Property VlrVendLiq_Ven() As Double
      Get
         Return _VlrVendLiq_Ven
      End Get
      Set(value As Double)
         _VlrVendLiq_Ven = value
      End Set
   End Property

   Public Overridable Property ValorDeposito_Venda() As Double
      Get
         Return _ValorDeposito_Venda
      End Get
      Set(value As Double)
         _ValorDeposito_Venda = value
      End Set
   End Property

   Public Overridable Property AntecipaJurosLinear_ven() As Boolean
      Get
         ' Nullable(Of Boolean) narrowed to Boolean, so an unset value raises an error instead of
         ' reading as False.
         Return _AntecipaJurosLinear_ven
      End Get
      Set(value As Boolean)
         _AntecipaJurosLinear_ven = value
      End Set
   End Property

   Public Overridable Property PeriodoMesReajuste_ven() As Short
      Get
         Return _PeriodoMesReajuste_ven
      End Get
      Set(value As Short)
         _PeriodoMesReajuste_ven = value
      End Set
   End Property

   Public Overridable Property ZerarCorrecaoNegativa_ven() As Boolean
      Get
         Return _ZerarCorrecaoNegativa_ven
      End Get
      Set(value As Boolean)
         _ZerarCorrecaoNegativa_ven = value
      End Set
   End Property

   Public Overridable Property JuroAtrasoMensal_ven() As Boolean
      Get
         Return _JuroAtrasoMensal_ven
      End Get
      Set(value As Boolean)
         _JuroAtrasoMensal_ven = value
      End Set
   End Property

   Public Overridable Property CapRepasse_Prc() As String
      Get
         Return _CapRepasse_Prc
      End Get
      Set(value As String)
         _CapRepasse_Prc = value
      End Set
   End Property

   Public Overridable Property CorrecaoCrescente_ven() As Boolean
      Get
         Return _CorrecaoCrescente_ven
      End Get
      Set(value As Boolean)
         _CorrecaoCrescente_ven = value
      End Set
   End Property

   Public Overridable Property Data_Dep() As Date
      Get
         Return _Data_Dep
      End Get
      Set(value As Date)
         _Data_Dep = value
      End Set
   End Property

   Public Overridable Property SPEDPisCofins_ven() As Boolean
      Get
         ' Same narrowing as the other Boolean flags backed by Nullable fields; reading before
         ' assignment raises InvalidOperationException.
         Return _SPEDPisCofins_ven
      End Get
      Set(value As Boolean)
         _SPEDPisCofins_ven = value
      End Set
   End Property

   Public Overridable Property ValProvisaoCurto_Ven() As Double
      Get
         Return _ValProvisaoCurto_Ven
      End Get
      Set(value As Double)
         _ValProvisaoCurto_Ven = value
      End Set
   End Property

   Public Overridable Property ValProvisaoLongo_Ven() As Double
      Get
         Return _ValProvisaoLongo_Ven
      End Get
      Set(value As Double)
         _ValProvisaoLongo_Ven = value
      End Set
   End Property

   Public Overridable Property CorrecaoAtrasoPerson_ven() As Boolean
      Get
         ' Reads a plain Boolean field, so it yields False by default; no conversion takes place
         ' and it cannot raise.
         Return _CorrecaoAtrasoPerson_ven
      End Get
      Set(value As Boolean)
         _CorrecaoAtrasoPerson_ven = value
      End Set
   End Property

   Public Overridable Property VlrPrincipal_PrcVenda() As Double
      Get
         Return _VlrPrincipal_PrcVenda
      End Get
      Set(value As Double)
         _VlrPrincipal_PrcVenda = value
      End Set
   End Property

   Public Overridable Property PorcSegJuros_prc() As Double
      Get
         Return _PorcSegJuros_prc
      End Get
      Set(value As Double)
         _PorcSegJuros_prc = value
      End Set
   End Property

   Public Overridable Property DataSegJuros_prc() As Date
      Get
         Return _DataSegJuros_prc
      End Get
      Set(value As Date)
         _DataSegJuros_prc = value
      End Set
   End Property

   Public Overridable Property CarenciaAtraso_prc() As Short
      Get
         Return _CarenciaAtraso_prc
      End Get
      Set(value As Short)
         _CarenciaAtraso_prc = value
      End Set
   End Property

   Public Overridable Property CarenciaAtrasoCorrecao_prc() As Short
      Get
         Return _CarenciaAtrasoCorrecao_prc
      End Get
      Set(value As Short)
         _CarenciaAtrasoCorrecao_prc = value
      End Set
   End Property

   Public Overridable Property CobrarJurosProRata_prc() As Short
      Get
         Return _CobrarJurosProRata_prc
      End Get
      Set(value As Short)
         _CobrarJurosProRata_prc = value
      End Set
   End Property

   Public Overridable Property CobrarJurosProRataPrimeiroMes_prc() As Boolean
      Get
         Return _CobrarJurosProRataPrimeiroMes_prc
      End Get
      Set(value As Boolean)
         _CobrarJurosProRataPrimeiroMes_prc = value
      End Set
   End Property

   Public Overridable Property StatusVenda_ven() As Byte
      Get
         Return _StatusVenda_ven
      End Get
      Set(value As Byte)
         _StatusVenda_ven = value
      End Set
   End Property

   Public Overridable Property JurosAnual_ven() As Byte
      Get
         Return _JurosAnual_ven
      End Get
      Set(value As Byte)
         _JurosAnual_ven = value
      End Set
   End Property

   Public Overridable Property PeriodoMesJuros_ven() As Short
      Get
         Return _PeriodoMesJuros_ven
      End Get
      Set(value As Short)
         _PeriodoMesJuros_ven = value
      End Set
   End Property

   Public Overridable Property ParcelaReceberExcluidaVendaCancelada_prc() As Byte
      Get
         Return _ParcelaReceberExcluidaVendaCancelada_prc
      End Get
      Set(value As Byte)
         _ParcelaReceberExcluidaVendaCancelada_prc = value
      End Set
   End Property

   Public Overridable Property VlrDistDescAntecipAVP() As Double
      Get
         ' Nullable(Of Double) narrowed to Double, with the same unset-value behaviour as the
         ' other Double properties.
         Return _VlrDistDescAntecipAVP
      End Get
      Set(value As Double)
         _VlrDistDescAntecipAVP = value
      End Set
   End Property

   Public Overridable Property DataProrrogacao_Prc() As Date
      Get
         Return _DataProrrogacao_Prc
      End Get
      Set(value As Date)
         _DataProrrogacao_Prc = value
      End Set
   End Property

   Public Overridable Property NumCtp_Prc() As Integer
      Get
         ' Nullable(Of Integer) narrowed to Integer; only reading before any assignment raises an
         ' error.
         Return _NumCtp_Prc
      End Get
      Set(value As Integer)
         _NumCtp_Prc = value
      End Set
   End Property

   Public Overridable Property DataCad_Prc() As Date
      Get
         Return _DataCad_Prc
      End Get
      Set(value As Date)
         _DataCad_Prc = value
      End Set
   End Property

   Public Overridable Property DataIniPeriodoAluguel_Prc() As Date
      Get
         Return _DataIniPeriodoAluguel_Prc
      End Get
      Set(value As Date)
         _DataIniPeriodoAluguel_Prc = value
      End Set
   End Property

   Public Overridable Property FechouVenda_prc() As Integer
      Get
         ' Plain Integer field, so this returns 0 by default with no conversion.
         Return _FechouVenda_prc
      End Get
      Set(value As Integer)
         _FechouVenda_prc = value
      End Set
   End Property

   Public Overridable Property DataCadastro_prc() As Date
      Get
         ' Plain Date field, so a fresh instance returns #1/1/0001# here.
         Return _DataCadastro_prc
      End Get
      Set(value As Date)
         _DataCadastro_prc = value
      End Set
   End Property

   Public Overridable Property DataVisao_prc() As Date
      Get
         ' Plain Date field as well; reads #1/1/0001# until assigned and never raises an error.
         Return _DataVisao_prc
      End Get
      Set(value As Date)
         _DataVisao_prc = value
      End Set
   End Property

   ''' <summary>
   ''' Returns one column-names object per instance of this class; being public, it is also part of
   ''' the generated COM interface.
   ''' </summary>
   Public Function ColumnNames() As _ReceberRecebidaParcelas.ReceberRecebidaParcelasColumnNames
      ' A Static local in an instance method keeps its value per object, not per class, so each
      ' instance keeps its own reference between calls.
      Static clz As _ReceberRecebidaParcelas.ReceberRecebidaParcelasColumnNames
      ' Only the first call on a given instance finds Nothing and creates the object; later calls
      ' on that instance skip creation and return the same reference.
      If (clz Is Nothing) Then
         clz = New _ReceberRecebidaParcelas.ReceberRecebidaParcelasColumnNames()
      End If

      Return clz
   End Function
End Class
