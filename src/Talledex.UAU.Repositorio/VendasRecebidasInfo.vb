' Holds one row of the VendasRecebidas table as a plain object. Each column has a private backing
' field exposed through an Overridable property, and the class also keeps a cached column-names
' object. Values arrive in one of two ways: through the full positional constructor, which pushes
' every argument through its property setter, or through the parameterless constructor followed by
' individual property sets. Many backing fields are nullable value types whose getters read
' .Value, so those properties must be assigned before they are read; the remaining fields fall
' back to their type's default. The AutoDual attribute also exposes this public surface to COM
' clients as a dual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
'''<summary>
'''    Representa o Info da Tabela VendasRecebidas.
'''</summary>
'''<remarks>
'''    Essa classe pode ser estendida e você pode sobrepor seu métodos.
'''</remarks>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VendasRecebidasInfo : Inherits Info
   ''' <summary>
   ''' Leaves every backing field at its default: strings are Nothing, plain numeric fields are 0,
   ''' Booleans are False, DataCad_Vrec holds DateTime's default value, and every nullable field has
   ''' no value. Reading a property such as Contrato_VRec before assigning it therefore throws
   ''' InvalidOperationException. A public parameterless constructor is also what lets COM clients
   ''' create the class. It is the only way to get an instance whose nullable fields are still
   ''' empty.
   ''' </summary>
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Takes one argument per column, in the same order the backing fields are declared below, and
   ''' stores each one through its property. Binding is purely positional and many neighbouring
   ''' parameters share a type. Swapping Juros_VRec and Multa_VRec (both Double) still compiles and
   ''' silently puts each value in the other column. Passing Nothing for a value-type parameter
   ''' yields that type's default (0, False or DateTime's default), not an empty nullable, so after
   ''' this constructor every nullable-backed getter returns a value.
   ''' </summary>
   Public Sub New(ByVal Empresa_vrec As Short, ByVal Num_VRec As Integer, ByVal Obra_VRec As String, ByVal Contrato_VRec As Integer, ByVal Vendedor_VRec As Integer, ByVal Cliente_VRec As Integer, ByVal ValorTot_VRec As Double, ByVal Juros_VRec As Double, ByVal Multa_VRec As Double, ByVal Desconto_VRec As Double, ByVal User_VRec As String, ByVal IntExt_VRec As String, ByVal Data_VRec As DateTime, ByVal Status_VRec As Byte, ByVal UserStatus_VRec As String, ByVal Acrescimo_VRec As Double, ByVal PlanoIndexador_VRec As Byte, ByVal JurContrato_VRec As Byte, ByVal Adiantamento_VRec As Byte, ByVal StatusEscritura_VRec As String, ByVal StatusCobranca_VRec As String, ByVal VlrCorretagem_VRec As Double, ByVal VlrLiberarCorretor_VRec As Double, ByVal ReajusteAnual_VRec As Byte, ByVal GerarResiduo_VRec As Byte, ByVal CarenciaAtraso_VRec As Short, ByVal RetroagirIdx_VRec As Short, ByVal DataBaseResiduo_Vrec As DateTime, ByVal CorrecaoAtr_VRec As Byte, ByVal CorrecaoProRata_VRec As Byte, ByVal Anexos_Vrec As Byte, ByVal DataCessao_Vrec As DateTime, ByVal DataCancel_Vrec As DateTime, ByVal CodDvg_Vrec As Short, ByVal NumFin_Vrec As Short, ByVal AniversarioContr_Vrec As Byte, ByVal CobrarTaxaBol_Vrec As Byte, ByVal DataCad_Vrec As DateTime, ByVal AlmoxCentral_Vrec As Byte, ByVal ObraFiscal_Vrec As String, ByVal TipoVenda_VRec As Byte, ByVal DiaRepasse_VRec As Byte, ByVal ValProvisaoCurto_Vrec As Double, ByVal ValProvisaoLongo_VRec As Double, ByVal CapProvisaoCurto_Vrec As String, ByVal CapProvisaoLongo_Vrec As String, ByVal CarenciaAtrasoCorrecao_Vrec As Short, ByVal AntecipaCorrecao_Vrec As Byte, ByVal CobrarJurosRecPosChave_Vrec As Byte, ByVal DataIniContrato_Vrec As DateTime, ByVal DataFimContrato_Vrec As DateTime, ByVal TipoFianca_vrec As Byte, ByVal Txt1Fianca_vrec As String, ByVal Txt2Fianca_vrec As String, ByVal Txt3Fianca_vrec As String, ByVal DataFianca_vrec As DateTime, ByVal ValFianca_vrec As Double, ByVal NomeSegIncendio_vrec As String, ByVal ApoliceSegIncendio_vrec As String, ByVal ValSegIncendio_vrec As Double, ByVal DataVencSegIncendio_vrec As DateTime, ByVal MultaFracionada_Vrec As Boolean, ByVal AntecipaJurosLinear_vrec As Boolean, ByVal ValDescontoImposto_vrec As Double, ByVal PeriodoMesReajuste_vrec As Short, ByVal HistLanc_vrec As String, ByVal HistLancRec_vrec As String, ByVal HistLancJurosCorrecao_vrec As String, ByVal ZerarCorrecaoNegativa_vrec As Boolean, ByVal JuroAtrasoMensal_vrec As Boolean, ByVal CorrecaoCrescente_VRec As Boolean, ByVal SPEDPisCofins_vrec As Boolean, ByVal CorrecaoAtrasoPerson_vrec As Boolean, ByVal ContratoCEF_vrec As String, ByVal Atividade_vrec As Byte, ByVal ValProvisaoCurtoBaixa_vrec As Double, ByVal ValProvisaoLongoBaixa_vrec As Double, ByVal ValProvisaoCurtoCessao_vrec As Double, ByVal ValProvisaoLongoCessao_vrec As Double, ByVal CapProvisaoCurtoBaixa_vrec As String, ByVal CapProvisaoLongoBaixa_vrec As String, ByVal HistLancBaixaProvisao_vrec As String, ByVal Validador_vrec As Double, ByVal JurosAnual_vrec As Byte, ByVal PeriodoMesJuros_vrec As Short, ByVal ValPrestServico_vrec As Double, ByVal AnteciparCorrecaoProxPer_vrec As Boolean, ByVal RET_vrec As Boolean, ByVal NumRet_vrec As Short, ByVal NumCsf_vrec As Integer, ByVal UtilizarDescUltimaParc_vrec As Boolean) 
      ' Each parameter has the same name as the property it fills, so the Me. qualifier is what
      ' targets the property. Without it the line would assign the parameter to itself and leave
      ' the field unset. Because the assignment goes through an Overridable setter, a subclass
      ' override runs here, during base construction, before the subclass constructor body has
      ' executed.
      Me.Empresa_vrec = Empresa_vrec
      ' Num_VRec lands in a plain Integer field, so unlike the columns that follow it already
      ' reads 0 on an instance built with the parameterless constructor.
      Me.Num_VRec = Num_VRec
      Me.Obra_VRec = Obra_VRec
      ' From here through Data_VRec, eight of the ten targets are nullable-backed. Storing an
      ' Integer, Double or DateTime widens it to the nullable type with HasValue set to True.
      Me.Contrato_VRec = Contrato_VRec
      Me.Vendedor_VRec = Vendedor_VRec
      Me.Cliente_VRec = Cliente_VRec
      Me.ValorTot_VRec = ValorTot_VRec
      Me.Juros_VRec = Juros_VRec
      Me.Multa_VRec = Multa_VRec
      Me.Desconto_VRec = Desconto_VRec
      ' User_VRec and IntExt_VRec are strings, so a Nothing argument is stored as Nothing and read
      ' back as Nothing without raising an error.
      Me.User_VRec = User_VRec
      Me.IntExt_VRec = IntExt_VRec
      Me.Data_VRec = Data_VRec
      Me.Status_VRec = Status_VRec
      Me.UserStatus_VRec = UserStatus_VRec
      Me.Acrescimo_VRec = Acrescimo_VRec
      Me.PlanoIndexador_VRec = PlanoIndexador_VRec
      Me.JurContrato_VRec = JurContrato_VRec
      Me.Adiantamento_VRec = Adiantamento_VRec
      Me.StatusEscritura_VRec = StatusEscritura_VRec
      Me.StatusCobranca_VRec = StatusCobranca_VRec
      Me.VlrCorretagem_VRec = VlrCorretagem_VRec
      Me.VlrLiberarCorretor_VRec = VlrLiberarCorretor_VRec
      Me.ReajusteAnual_VRec = ReajusteAnual_VRec
      Me.GerarResiduo_VRec = GerarResiduo_VRec
      ' CarenciaAtraso_VRec and RetroagirIdx_VRec go into plain Short fields, so a caller that
      ' skips this constructor still reads 0 from them rather than getting an exception.
      Me.CarenciaAtraso_VRec = CarenciaAtraso_VRec
      Me.RetroagirIdx_VRec = RetroagirIdx_VRec
      Me.DataBaseResiduo_Vrec = DataBaseResiduo_Vrec
      Me.CorrecaoAtr_VRec = CorrecaoAtr_VRec
      Me.CorrecaoProRata_VRec = CorrecaoProRata_VRec
      Me.Anexos_Vrec = Anexos_Vrec
      Me.DataCessao_Vrec = DataCessao_Vrec
      Me.DataCancel_Vrec = DataCancel_Vrec
      Me.CodDvg_Vrec = CodDvg_Vrec
      Me.NumFin_Vrec = NumFin_Vrec
      Me.AniversarioContr_Vrec = AniversarioContr_Vrec
      Me.CobrarTaxaBol_Vrec = CobrarTaxaBol_Vrec
      ' DataCad_Vrec is the only DateTime column backed by a non-nullable field; every other
      ' DateTime column in the class uses DateTime?.
      Me.DataCad_Vrec = DataCad_Vrec
      Me.AlmoxCentral_Vrec = AlmoxCentral_Vrec
      Me.ObraFiscal_Vrec = ObraFiscal_Vrec
      Me.TipoVenda_VRec = TipoVenda_VRec
      Me.DiaRepasse_VRec = DiaRepasse_VRec
      ' The provision values and their string companions are plain fields. Omitting them on an
      ' instance built the other way gives 0 or Nothing, not an exception.
      Me.ValProvisaoCurto_Vrec = ValProvisaoCurto_Vrec
      Me.ValProvisaoLongo_VRec = ValProvisaoLongo_VRec
      Me.CapProvisaoCurto_Vrec = CapProvisaoCurto_Vrec
      Me.CapProvisaoLongo_Vrec = CapProvisaoLongo_Vrec
      Me.CarenciaAtrasoCorrecao_Vrec = CarenciaAtrasoCorrecao_Vrec
      Me.AntecipaCorrecao_Vrec = AntecipaCorrecao_Vrec
      Me.CobrarJurosRecPosChave_Vrec = CobrarJurosRecPosChave_Vrec
      Me.DataIniContrato_Vrec = DataIniContrato_Vrec
      Me.DataFimContrato_Vrec = DataFimContrato_Vrec
      Me.TipoFianca_vrec = TipoFianca_vrec
      Me.Txt1Fianca_vrec = Txt1Fianca_vrec
      Me.Txt2Fianca_vrec = Txt2Fianca_vrec
      Me.Txt3Fianca_vrec = Txt3Fianca_vrec
      Me.DataFianca_vrec = DataFianca_vrec
      Me.ValFianca_vrec = ValFianca_vrec
      Me.NomeSegIncendio_vrec = NomeSegIncendio_vrec
      Me.ApoliceSegIncendio_vrec = ApoliceSegIncendio_vrec
      Me.ValSegIncendio_vrec = ValSegIncendio_vrec
      Me.DataVencSegIncendio_vrec = DataVencSegIncendio_vrec
      Me.MultaFracionada_Vrec = MultaFracionada_Vrec
      Me.AntecipaJurosLinear_vrec = AntecipaJurosLinear_vrec
      Me.ValDescontoImposto_vrec = ValDescontoImposto_vrec
      Me.PeriodoMesReajuste_vrec = PeriodoMesReajuste_vrec
      Me.HistLanc_vrec = HistLanc_vrec
      Me.HistLancRec_vrec = HistLancRec_vrec
      Me.HistLancJurosCorrecao_vrec = HistLancJurosCorrecao_vrec
      Me.ZerarCorrecaoNegativa_vrec = ZerarCorrecaoNegativa_vrec
      Me.JuroAtrasoMensal_vrec = JuroAtrasoMensal_vrec
      Me.CorrecaoCrescente_VRec = CorrecaoCrescente_VRec
      Me.SPEDPisCofins_vrec = SPEDPisCofins_vrec
      Me.CorrecaoAtrasoPerson_vrec = CorrecaoAtrasoPerson_vrec
      Me.ContratoCEF_vrec = ContratoCEF_vrec
      Me.Atividade_vrec = Atividade_vrec
      Me.ValProvisaoCurtoBaixa_vrec = ValProvisaoCurtoBaixa_vrec
      Me.ValProvisaoLongoBaixa_vrec = ValProvisaoLongoBaixa_vrec
      Me.ValProvisaoCurtoCessao_vrec = ValProvisaoCurtoCessao_vrec
      Me.ValProvisaoLongoCessao_vrec = ValProvisaoLongoCessao_vrec
      Me.CapProvisaoCurtoBaixa_vrec = CapProvisaoCurtoBaixa_vrec
      Me.CapProvisaoLongoBaixa_vrec = CapProvisaoLongoBaixa_vrec
      Me.HistLancBaixaProvisao_vrec = HistLancBaixaProvisao_vrec
      Me.Validador_vrec = Validador_vrec
      Me.JurosAnual_vrec = JurosAnual_vrec
      Me.PeriodoMesJuros_vrec = PeriodoMesJuros_vrec
      Me.ValPrestServico_vrec = ValPrestServico_vrec
      Me.AnteciparCorrecaoProxPer_vrec = AnteciparCorrecaoProxPer_vrec
      Me.RET_vrec = RET_vrec
      Me.NumRet_vrec = NumRet_vrec
      Me.NumCsf_vrec = NumCsf_vrec
      ' This is the last assignment; the constructor never touches ctr, which ColumnNames fills
      ' lazily.
      Me.UtilizarDescUltimaParc_vrec = UtilizarDescUltimaParc_vrec
   End Sub
   ''' <summary>
   ''' A plain Short, so it reads 0 until set and can only hold -32768 to 32767. A larger value
   ''' fails at the caller's conversion to Short, before the setter runs.
   ''' </summary>
   Private _Empresa_vrec As Short
   ''' <summary>
   ''' Like every property in the class, it is Overridable and is also written by the full
   ''' constructor. A derived class that overrides the setter sees constructor values pass through
   ''' its override.
   ''' </summary>
   Public Overridable Property Empresa_vrec() As Short
      Get
         Return Me._Empresa_vrec
      End Get
      Set
         Me._Empresa_vrec = value
      End Set
   End Property
   Private _Num_VRec As Integer
   Public Overridable Property Num_VRec() As Integer
      Get
         Return Me._Num_VRec
      End Get
      Set
         Me._Num_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' A string field, so an unset Obra_VRec reads back as Nothing rather than an empty string.
   ''' </summary>
   Private _Obra_VRec As String
   Public Overridable Property Obra_VRec() As String
      Get
         Return Me._Obra_VRec
      End Get
      Set
         Me._Obra_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Nullable backing field that starts with no value, a state the Integer-typed property itself
   ''' cannot express to callers.
   ''' </summary>
   Private _Contrato_VRec As Integer?
   Public Overridable Property Contrato_VRec() As Integer
      Get
         ' Reading .Value on an empty Integer? throws InvalidOperationException, so this getter
         ' fails until Contrato_VRec has been assigned at least once. After the first assignment
         ' it never becomes empty again, because the setter always stores a real Integer.
         Return Me._Contrato_VRec.Value
      End Get
      Set
         ' The Integer widens to Integer? with HasValue True. For example, setting 0 stores a
         ' present 0, which later reads back as 0 instead of throwing.
         Me._Contrato_VRec = value
      End Set
   End Property
   Private _Vendedor_VRec As Integer?
   Public Overridable Property Vendedor_VRec() As Integer
      Get
         ' Same read-before-set rule as Contrato_VRec: a Vendedor_VRec that was never assigned
         ' throws here instead of returning 0.
         Return Me._Vendedor_VRec.Value
      End Get
      Set
         Me._Vendedor_VRec = value
      End Set
   End Property
   Private _Cliente_VRec As Integer?
   Public Overridable Property Cliente_VRec() As Integer
      Get
         ' Throws on an instance that never received Cliente_VRec, which is possible only after
         ' the parameterless constructor.
         Return Me._Cliente_VRec.Value
      End Get
      Set
         Me._Cliente_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Double? field. Setting 1234.5 stores a present value that reads back unchanged, while an
   ''' instance never given this column throws on read.
   ''' </summary>
   Private _ValorTot_VRec As Double?
   Public Overridable Property ValorTot_VRec() As Double
      Get
         Return Me._ValorTot_VRec.Value
      End Get
      Set
         Me._ValorTot_VRec = value
      End Set
   End Property
   Private _Juros_VRec As Double?
   Public Overridable Property Juros_VRec() As Double
      Get
         ' Juros_VRec, Multa_VRec and Desconto_VRec all use this pattern, so code reading all
         ' three needs all three assigned first; one missing value throws and stops the read.
         Return Me._Juros_VRec.Value
      End Get
      Set
         Me._Juros_VRec = value
      End Set
   End Property
   Private _Multa_VRec As Double?
   Public Overridable Property Multa_VRec() As Double
      Get
         Return Me._Multa_VRec.Value
      End Get
      Set
         Me._Multa_VRec = value
      End Set
   End Property
   Private _Desconto_VRec As Double?
   Public Overridable Property Desconto_VRec() As Double
      Get
         Return Me._Desconto_VRec.Value
      End Get
      Set
         Me._Desconto_VRec = value
      End Set
   End Property
   Private _User_VRec As String
   Public Overridable Property User_VRec() As String
      Get
         Return Me._User_VRec
      End Get
      Set
         Me._User_VRec = value
      End Set
   End Property
   Private _IntExt_VRec As String
   Public Overridable Property IntExt_VRec() As String
      Get
         Return Me._IntExt_VRec
      End Get
      Set
         Me._IntExt_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Empty until set. The property type is plain DateTime, so callers cannot clear it again:
   ''' assigning Nothing becomes DateTime's default and is stored as a present value.
   ''' </summary>
   Private _Data_VRec As DateTime?
   Public Overridable Property Data_VRec() As DateTime
      Get
         Return Me._Data_VRec.Value
      End Get
      Set
         Me._Data_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Byte? field. The property accepts only 0 to 255, so a value such as 300 cannot be stored.
   ''' Until assigned, Status_VRec throws on read.
   ''' </summary>
   Private _Status_VRec As Byte?
   Public Overridable Property Status_VRec() As Byte
      Get
         Return Me._Status_VRec.Value
      End Get
      Set
         Me._Status_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain string, so UserStatus_VRec has no read-before-set rule and simply returns Nothing when
   ''' unset.
   ''' </summary>
   Private _UserStatus_VRec As String
   Public Overridable Property UserStatus_VRec() As String
      Get
         Return Me._UserStatus_VRec
      End Get
      Set
         Me._UserStatus_VRec = value
      End Set
   End Property
   Private _Acrescimo_VRec As Double?
   Public Overridable Property Acrescimo_VRec() As Double
      Get
         Return Me._Acrescimo_VRec.Value
      End Get
      Set
         Me._Acrescimo_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' PlanoIndexador_VRec, JurContrato_VRec and Adiantamento_VRec are Byte? fields, so each throws
   ''' on read until set. CorrecaoAtr_VRec further down uses a plain Byte and reads 0 instead.
   ''' </summary>
   Private _PlanoIndexador_VRec As Byte?
   Public Overridable Property PlanoIndexador_VRec() As Byte
      Get
         Return Me._PlanoIndexador_VRec.Value
      End Get
      Set
         Me._PlanoIndexador_VRec = value
      End Set
   End Property
   Private _JurContrato_VRec As Byte?
   Public Overridable Property JurContrato_VRec() As Byte
      Get
         Return Me._JurContrato_VRec.Value
      End Get
      Set
         Me._JurContrato_VRec = value
      End Set
   End Property
   Private _Adiantamento_VRec As Byte?
   Public Overridable Property Adiantamento_VRec() As Byte
      Get
         Return Me._Adiantamento_VRec.Value
      End Get
      Set
         Me._Adiantamento_VRec = value
      End Set
   End Property
   Private _StatusEscritura_VRec As String
   Public Overridable Property StatusEscritura_VRec() As String
      Get
         Return Me._StatusEscritura_VRec
      End Get
      Set
         Me._StatusEscritura_VRec = value
      End Set
   End Property
   Private _StatusCobranca_VRec As String
   Public Overridable Property StatusCobranca_VRec() As String
      Get
         Return Me._StatusCobranca_VRec
      End Get
      Set
         Me._StatusCobranca_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Double? field. A brokerage amount of 0 set explicitly is a present value; only a
   ''' never-assigned field throws.
   ''' </summary>
   Private _VlrCorretagem_VRec As Double?
   Public Overridable Property VlrCorretagem_VRec() As Double
      Get
         Return Me._VlrCorretagem_VRec.Value
      End Get
      Set
         Me._VlrCorretagem_VRec = value
      End Set
   End Property
   Private _VlrLiberarCorretor_VRec As Double?
   Public Overridable Property VlrLiberarCorretor_VRec() As Double
      Get
         Return Me._VlrLiberarCorretor_VRec.Value
      End Get
      Set
         Me._VlrLiberarCorretor_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' ReajusteAnual_VRec and GerarResiduo_VRec are Byte? fields with the same throw-until-set
   ''' getter.
   ''' </summary>
   Private _ReajusteAnual_VRec As Byte?
   Public Overridable Property ReajusteAnual_VRec() As Byte
      Get
         Return Me._ReajusteAnual_VRec.Value
      End Get
      Set
         Me._ReajusteAnual_VRec = value
      End Set
   End Property
   Private _GerarResiduo_VRec As Byte?
   Public Overridable Property GerarResiduo_VRec() As Byte
      Get
         Return Me._GerarResiduo_VRec.Value
      End Get
      Set
         Me._GerarResiduo_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Short. An instance that never sets CarenciaAtraso_VRec reads 0, which callers cannot
   ''' tell apart from an explicit 0.
   ''' </summary>
   Private _CarenciaAtraso_VRec As Short
   Public Overridable Property CarenciaAtraso_VRec() As Short
      Get
         Return Me._CarenciaAtraso_VRec
      End Get
      Set
         Me._CarenciaAtraso_VRec = value
      End Set
   End Property
   Private _RetroagirIdx_VRec As Short
   Public Overridable Property RetroagirIdx_VRec() As Short
      Get
         Return Me._RetroagirIdx_VRec
      End Get
      Set
         Me._RetroagirIdx_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' DateTime? field whose getter throws until DataBaseResiduo_Vrec is assigned. Assigning Nothing
   ''' stores DateTime's default as a present value.
   ''' </summary>
   Private _DataBaseResiduo_Vrec As DateTime?
   Public Overridable Property DataBaseResiduo_Vrec() As DateTime
      Get
         Return Me._DataBaseResiduo_Vrec.Value
      End Get
      Set
         Me._DataBaseResiduo_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Byte, unlike the Byte? of PlanoIndexador_VRec. Reading it on a fresh instance returns 0
   ''' instead of failing.
   ''' </summary>
   Private _CorrecaoAtr_VRec As Byte
   Public Overridable Property CorrecaoAtr_VRec() As Byte
      Get
         Return Me._CorrecaoAtr_VRec
      End Get
      Set
         Me._CorrecaoAtr_VRec = value
      End Set
   End Property
   Private _CorrecaoProRata_VRec As Byte
   Public Overridable Property CorrecaoProRata_VRec() As Byte
      Get
         Return Me._CorrecaoProRata_VRec
      End Get
      Set
         Me._CorrecaoProRata_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Anexos_Vrec is Byte?, so it must be set before being read, even though the neighbouring
   ''' CorrecaoProRata_VRec and AniversarioContr_Vrec are plain Bytes.
   ''' </summary>
   Private _Anexos_Vrec As Byte?
   Public Overridable Property Anexos_Vrec() As Byte
      Get
         Return Me._Anexos_Vrec.Value
      End Get
      Set
         Me._Anexos_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' DataCessao_Vrec and DataCancel_Vrec are both DateTime?. On an instance built without the full
   ''' constructor, reading either one before assigning it throws.
   ''' </summary>
   Private _DataCessao_Vrec As DateTime?
   Public Overridable Property DataCessao_Vrec() As DateTime
      Get
         Return Me._DataCessao_Vrec.Value
      End Get
      Set
         Me._DataCessao_Vrec = value
      End Set
   End Property
   Private _DataCancel_Vrec As DateTime?
   Public Overridable Property DataCancel_Vrec() As DateTime
      Get
         Return Me._DataCancel_Vrec.Value
      End Get
      Set
         Me._DataCancel_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Short? field. CodDvg_Vrec and NumFin_Vrec throw on read until assigned, whereas the plain
   ''' Short CarenciaAtraso_VRec does not.
   ''' </summary>
   Private _CodDvg_Vrec As Short?
   Public Overridable Property CodDvg_Vrec() As Short
      Get
         Return Me._CodDvg_Vrec.Value
      End Get
      Set
         Me._CodDvg_Vrec = value
      End Set
   End Property
   Private _NumFin_Vrec As Short?
   Public Overridable Property NumFin_Vrec() As Short
      Get
         Return Me._NumFin_Vrec.Value
      End Get
      Set
         Me._NumFin_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' From here through DiaRepasse_VRec the Byte fields are plain, so each reads 0 when never
   ''' assigned.
   ''' </summary>
   Private _AniversarioContr_Vrec As Byte
   Public Overridable Property AniversarioContr_Vrec() As Byte
      Get
         Return Me._AniversarioContr_Vrec
      End Get
      Set
         Me._AniversarioContr_Vrec = value
      End Set
   End Property
   Private _CobrarTaxaBol_Vrec As Byte
   Public Overridable Property CobrarTaxaBol_Vrec() As Byte
      Get
         Return Me._CobrarTaxaBol_Vrec
      End Get
      Set
         Me._CobrarTaxaBol_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Non-nullable DateTime, so an unset DataCad_Vrec returns DateTime's default value instead of
   ''' throwing like the other date columns.
   ''' </summary>
   Private _DataCad_Vrec as DateTime
   Public Overridable Property DataCad_Vrec() As DateTime
      Get
         Return Me._DataCad_Vrec
      End Get
      Set
         Me._DataCad_Vrec = value
      End Set
   End Property
   Private _AlmoxCentral_Vrec As Byte
   Public Overridable Property AlmoxCentral_Vrec() As Byte
      Get
         Return Me._AlmoxCentral_Vrec
      End Get
      Set
         Me._AlmoxCentral_Vrec = value
      End Set
   End Property
   Private _ObraFiscal_Vrec As String
   Public Overridable Property ObraFiscal_Vrec() As String
      Get
         Return Me._ObraFiscal_Vrec
      End Get
      Set
         Me._ObraFiscal_Vrec = value
      End Set
   End Property
   Private _TipoVenda_VRec As Byte
   Public Overridable Property TipoVenda_VRec() As Byte
      Get
         Return Me._TipoVenda_VRec
      End Get
      Set
         Me._TipoVenda_VRec = value
      End Set
   End Property
   Private _DiaRepasse_VRec As Byte
   Public Overridable Property DiaRepasse_VRec() As Byte
      Get
         Return Me._DiaRepasse_VRec
      End Get
      Set
         Me._DiaRepasse_VRec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Double. The short- and long-term provision values and their Baixa and Cessao variants
   ''' further down all read 0 when unset.
   ''' </summary>
   Private _ValProvisaoCurto_Vrec As Double
   Public Overridable Property ValProvisaoCurto_Vrec() As Double
      Get
         Return Me._ValProvisaoCurto_Vrec
      End Get
      Set
         Me._ValProvisaoCurto_Vrec = value
      End Set
   End Property
   Private _ValProvisaoLongo_VRec As Double
   Public Overridable Property ValProvisaoLongo_VRec() As Double
      Get
         Return Me._ValProvisaoLongo_VRec
      End Get
      Set
         Me._ValProvisaoLongo_VRec = value
      End Set
   End Property
   Private _CapProvisaoCurto_Vrec As String
   Public Overridable Property CapProvisaoCurto_Vrec() As String
      Get
         Return Me._CapProvisaoCurto_Vrec
      End Get
      Set
         Me._CapProvisaoCurto_Vrec = value
      End Set
   End Property
   Private _CapProvisaoLongo_Vrec As String
   Public Overridable Property CapProvisaoLongo_Vrec() As String
      Get
         Return Me._CapProvisaoLongo_Vrec
      End Get
      Set
         Me._CapProvisaoLongo_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Short, in contrast to the Short? fields such as CodDvg_Vrec. It reads 0 until set.
   ''' </summary>
   Private _CarenciaAtrasoCorrecao_Vrec As Short
   Public Overridable Property CarenciaAtrasoCorrecao_Vrec() As Short
      Get
         Return Me._CarenciaAtrasoCorrecao_Vrec
      End Get
      Set
         Me._CarenciaAtrasoCorrecao_Vrec = value
      End Set
   End Property
   Private _AntecipaCorrecao_Vrec As Byte
   Public Overridable Property AntecipaCorrecao_Vrec() As Byte
      Get
         Return Me._AntecipaCorrecao_Vrec
      End Get
      Set
         Me._AntecipaCorrecao_Vrec = value
      End Set
   End Property
   Private _CobrarJurosRecPosChave_Vrec As Byte
   Public Overridable Property CobrarJurosRecPosChave_Vrec() As Byte
      Get
         Return Me._CobrarJurosRecPosChave_Vrec
      End Get
      Set
         Me._CobrarJurosRecPosChave_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' DataIniContrato_Vrec and DataFimContrato_Vrec are DateTime? and throw on read until set.
   ''' Nothing here checks that the start date precedes the end date.
   ''' </summary>
   Private _DataIniContrato_Vrec As DateTime?
   Public Overridable Property DataIniContrato_Vrec() As DateTime
      Get
         Return Me._DataIniContrato_Vrec.Value
      End Get
      Set
         Me._DataIniContrato_Vrec = value
      End Set
   End Property
   Private _DataFimContrato_Vrec As DateTime?
   Public Overridable Property DataFimContrato_Vrec() As DateTime
      Get
         Return Me._DataFimContrato_Vrec.Value
      End Get
      Set
         Me._DataFimContrato_Vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Byte. TipoFianca_vrec reads 0 when unset, while the related DataFianca_vrec and
   ''' ValFianca_vrec below are nullable and throw.
   ''' </summary>
   Private _TipoFianca_vrec As Byte
   Public Overridable Property TipoFianca_vrec() As Byte
      Get
         Return Me._TipoFianca_vrec
      End Get
      Set
         Me._TipoFianca_vrec = value
      End Set
   End Property
   Private _Txt1Fianca_vrec As String
   Public Overridable Property Txt1Fianca_vrec() As String
      Get
         Return Me._Txt1Fianca_vrec
      End Get
      Set
         Me._Txt1Fianca_vrec = value
      End Set
   End Property
   Private _Txt2Fianca_vrec As String
   Public Overridable Property Txt2Fianca_vrec() As String
      Get
         Return Me._Txt2Fianca_vrec
      End Get
      Set
         Me._Txt2Fianca_vrec = value
      End Set
   End Property
   Private _Txt3Fianca_vrec As String
   Public Overridable Property Txt3Fianca_vrec() As String
      Get
         Return Me._Txt3Fianca_vrec
      End Get
      Set
         Me._Txt3Fianca_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' DateTime? field. A guarantee date that was never assigned throws on read rather than
   ''' returning a default date.
   ''' </summary>
   Private _DataFianca_vrec As DateTime?
   Public Overridable Property DataFianca_vrec() As DateTime
      Get
         Return Me._DataFianca_vrec.Value
      End Get
      Set
         Me._DataFianca_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Double? field. ValFianca_vrec set to 0 reads back 0; left unassigned, it throws.
   ''' </summary>
   Private _ValFianca_vrec As Double?
   Public Overridable Property ValFianca_vrec() As Double
      Get
         Return Me._ValFianca_vrec.Value
      End Get
      Set
         Me._ValFianca_vrec = value
      End Set
   End Property
   Private _NomeSegIncendio_vrec As String
   Public Overridable Property NomeSegIncendio_vrec() As String
      Get
         Return Me._NomeSegIncendio_vrec
      End Get
      Set
         Me._NomeSegIncendio_vrec = value
      End Set
   End Property
   Private _ApoliceSegIncendio_vrec As String
   Public Overridable Property ApoliceSegIncendio_vrec() As String
      Get
         Return Me._ApoliceSegIncendio_vrec
      End Get
      Set
         Me._ApoliceSegIncendio_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' ValSegIncendio_vrec and DataVencSegIncendio_vrec are nullable, so both must be assigned
   ''' before being read. The two string fields before them simply return Nothing.
   ''' </summary>
   Private _ValSegIncendio_vrec As Double?
   Public Overridable Property ValSegIncendio_vrec() As Double
      Get
         Return Me._ValSegIncendio_vrec.Value
      End Get
      Set
         Me._ValSegIncendio_vrec = value
      End Set
   End Property
   Private _DataVencSegIncendio_vrec As DateTime?
   Public Overridable Property DataVencSegIncendio_vrec() As DateTime
      Get
         Return Me._DataVencSegIncendio_vrec.Value
      End Get
      Set
         Me._DataVencSegIncendio_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Boolean fields read False when never assigned. MultaFracionada_Vrec and the flags after it
   ''' therefore default to off.
   ''' </summary>
   Private _MultaFracionada_Vrec As Boolean
   Public Overridable Property MultaFracionada_Vrec() As Boolean
      Get
         Return Me._MultaFracionada_Vrec
      End Get
      Set
         Me._MultaFracionada_Vrec = value
      End Set
   End Property
   Private _AntecipaJurosLinear_vrec As Boolean
   Public Overridable Property AntecipaJurosLinear_vrec() As Boolean
      Get
         Return Me._AntecipaJurosLinear_vrec
      End Get
      Set
         Me._AntecipaJurosLinear_vrec = value
      End Set
   End Property
   Private _ValDescontoImposto_vrec As Double
   Public Overridable Property ValDescontoImposto_vrec() As Double
      Get
         Return Me._ValDescontoImposto_vrec
      End Get
      Set
         Me._ValDescontoImposto_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Short? field, unlike the plain Short PeriodoMesJuros_vrec further down. Reading
   ''' PeriodoMesReajuste_vrec before assigning it throws, while PeriodoMesJuros_vrec would return
   ''' 0.
   ''' </summary>
   Private _PeriodoMesReajuste_vrec As Short?
   Public Overridable Property PeriodoMesReajuste_vrec() As Short
      Get
         Return Me._PeriodoMesReajuste_vrec.Value
      End Get
      Set
         Me._PeriodoMesReajuste_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' The HistLanc strings are plain reference fields with no conversion on get or set. Whatever
   ''' string is assigned, including Nothing, is returned as is.
   ''' </summary>
   Private _HistLanc_vrec As String
   Public Overridable Property HistLanc_vrec() As String
      Get
         Return Me._HistLanc_vrec
      End Get
      Set
         Me._HistLanc_vrec = value
      End Set
   End Property
   Private _HistLancRec_vrec As String
   Public Overridable Property HistLancRec_vrec() As String
      Get
         Return Me._HistLancRec_vrec
      End Get
      Set
         Me._HistLancRec_vrec = value
      End Set
   End Property
   Private _HistLancJurosCorrecao_vrec As String
   Public Overridable Property HistLancJurosCorrecao_vrec() As String
      Get
         Return Me._HistLancJurosCorrecao_vrec
      End Get
      Set
         Me._HistLancJurosCorrecao_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' ZerarCorrecaoNegativa_vrec through CorrecaoAtrasoPerson_vrec are plain Booleans that start
   ''' False. Only an explicit True changes them.
   ''' </summary>
   Private _ZerarCorrecaoNegativa_vrec As Boolean
   Public Overridable Property ZerarCorrecaoNegativa_vrec() As Boolean
      Get
         Return Me._ZerarCorrecaoNegativa_vrec
      End Get
      Set
         Me._ZerarCorrecaoNegativa_vrec = value
      End Set
   End Property
   Private _JuroAtrasoMensal_vrec As Boolean
   Public Overridable Property JuroAtrasoMensal_vrec() As Boolean
      Get
         Return Me._JuroAtrasoMensal_vrec
      End Get
      Set
         Me._JuroAtrasoMensal_vrec = value
      End Set
   End Property
   Private _CorrecaoCrescente_VRec As Boolean
   Public Overridable Property CorrecaoCrescente_VRec() As Boolean
      Get
         Return Me._CorrecaoCrescente_VRec
      End Get
      Set
         Me._CorrecaoCrescente_VRec = value
      End Set
   End Property
   Private _SPEDPisCofins_vrec As Boolean
   Public Overridable Property SPEDPisCofins_vrec() As Boolean
      Get
         Return Me._SPEDPisCofins_vrec
      End Get
      Set
         Me._SPEDPisCofins_vrec = value
      End Set
   End Property
   Private _CorrecaoAtrasoPerson_vrec As Boolean
   Public Overridable Property CorrecaoAtrasoPerson_vrec() As Boolean
      Get
         Return Me._CorrecaoAtrasoPerson_vrec
      End Get
      Set
         Me._CorrecaoAtrasoPerson_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' String field. ContratoCEF_vrec is stored and returned exactly as given, with no length or
   ''' format check in this class.
   ''' </summary>
   Private _ContratoCEF_vrec As String
   Public Overridable Property ContratoCEF_vrec() As String
      Get
         Return Me._ContratoCEF_vrec
      End Get
      Set
         Me._ContratoCEF_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Byte, so Atividade_vrec reads 0 on a fresh instance.
   ''' </summary>
   Private _Atividade_vrec As Byte
   Public Overridable Property Atividade_vrec() As Byte
      Get
         Return Me._Atividade_vrec
      End Get
      Set
         Me._Atividade_vrec = value
      End Set
   End Property
   Private _ValProvisaoCurtoBaixa_vrec As Double
   Public Overridable Property ValProvisaoCurtoBaixa_vrec() As Double
      Get
         Return Me._ValProvisaoCurtoBaixa_vrec
      End Get
      Set
         Me._ValProvisaoCurtoBaixa_vrec = value
      End Set
   End Property
   Private _ValProvisaoLongoBaixa_vrec As Double
   Public Overridable Property ValProvisaoLongoBaixa_vrec() As Double
      Get
         Return Me._ValProvisaoLongoBaixa_vrec
      End Get
      Set
         Me._ValProvisaoLongoBaixa_vrec = value
      End Set
   End Property
   Private _ValProvisaoCurtoCessao_vrec As Double
   Public Overridable Property ValProvisaoCurtoCessao_vrec() As Double
      Get
         Return Me._ValProvisaoCurtoCessao_vrec
      End Get
      Set
         Me._ValProvisaoCurtoCessao_vrec = value
      End Set
   End Property
   Private _ValProvisaoLongoCessao_vrec As Double
   Public Overridable Property ValProvisaoLongoCessao_vrec() As Double
      Get
         Return Me._ValProvisaoLongoCessao_vrec
      End Get
      Set
         Me._ValProvisaoLongoCessao_vrec = value
      End Set
   End Property
   Private _CapProvisaoCurtoBaixa_vrec As String
   Public Overridable Property CapProvisaoCurtoBaixa_vrec() As String
      Get
         Return Me._CapProvisaoCurtoBaixa_vrec
      End Get
      Set
         Me._CapProvisaoCurtoBaixa_vrec = value
      End Set
   End Property
   Private _CapProvisaoLongoBaixa_vrec As String
   Public Overridable Property CapProvisaoLongoBaixa_vrec() As String
      Get
         Return Me._CapProvisaoLongoBaixa_vrec
      End Get
      Set
         Me._CapProvisaoLongoBaixa_vrec = value
      End Set
   End Property
   Private _HistLancBaixaProvisao_vrec As String
   Public Overridable Property HistLancBaixaProvisao_vrec() As String
      Get
         Return Me._HistLancBaixaProvisao_vrec
      End Get
      Set
         Me._HistLancBaixaProvisao_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Double. Validador_vrec returns 0 until set and is not computed from any other column
   ''' here.
   ''' </summary>
   Private _Validador_vrec As Double
   Public Overridable Property Validador_vrec() As Double
      Get
         Return Me._Validador_vrec
      End Get
      Set
         Me._Validador_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Byte. JurosAnual_vrec reads 0 when unset, and PeriodoMesJuros_vrec below reads 0
   ''' likewise.
   ''' </summary>
   Private _JurosAnual_vrec As Byte
   Public Overridable Property JurosAnual_vrec() As Byte
      Get
         Return Me._JurosAnual_vrec
      End Get
      Set
         Me._JurosAnual_vrec = value
      End Set
   End Property
   Private _PeriodoMesJuros_vrec As Short
   Public Overridable Property PeriodoMesJuros_vrec() As Short
      Get
         Return Me._PeriodoMesJuros_vrec
      End Get
      Set
         Me._PeriodoMesJuros_vrec = value
      End Set
   End Property
   Private _ValPrestServico_vrec As Double
   Public Overridable Property ValPrestServico_vrec() As Double
      Get
         Return Me._ValPrestServico_vrec
      End Get
      Set
         Me._ValPrestServico_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' AnteciparCorrecaoProxPer_vrec and RET_vrec are plain Booleans that start False.
   ''' </summary>
   Private _AnteciparCorrecaoProxPer_vrec As Boolean
   Public Overridable Property AnteciparCorrecaoProxPer_vrec() As Boolean
      Get
         Return Me._AnteciparCorrecaoProxPer_vrec
      End Get
      Set
         Me._AnteciparCorrecaoProxPer_vrec = value
      End Set
   End Property
   Private _RET_vrec As Boolean
   Public Overridable Property RET_vrec() As Boolean
      Get
         Return Me._RET_vrec
      End Get
      Set
         Me._RET_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Short? field. NumRet_vrec throws on read until assigned, while RET_vrec above it falls back
   ''' to False.
   ''' </summary>
   Private _NumRet_vrec As Short?
   Public Overridable Property NumRet_vrec() As Short
      Get
         Return Me._NumRet_vrec.Value
      End Get
      Set
         Me._NumRet_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' NumCsf_vrec is the last nullable-backed column. Its getter throws until the property has been
   ''' set.
   ''' </summary>
   Private _NumCsf_vrec As Integer?
   Public Overridable Property NumCsf_vrec() As Integer
      Get
         Return Me._NumCsf_vrec.Value
      End Get
      Set
         Me._NumCsf_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Plain Boolean. UtilizarDescUltimaParc_vrec reads False until explicitly set True.
   ''' </summary>
   Private _UtilizarDescUltimaParc_vrec As Boolean
   Public Overridable Property UtilizarDescUltimaParc_vrec() As Boolean
      Get
         Return Me._UtilizarDescUltimaParc_vrec
      End Get
      Set
         Me._UtilizarDescUltimaParc_vrec = value
      End Set
   End Property
   ''' <summary>
   ''' Returns this instance's column-names object, creating it on the first call. Every later call
   ''' on the same instance returns that same object, while each separate instance builds its own.
   ''' </summary>
   Public Overloads Function ColumnNames() As _
      _VendasRecebidas.VendasRecebidasColumnNames
      ' Nothing here means no earlier call has built the object. The check keeps construction to
      ' once per instance.
      If (ctr Is Nothing) Then
         ctr = New _VendasRecebidas.VendasRecebidasColumnNames()
      End If
      Return ctr
   End Function
   ''' <summary>
   ''' Per-instance cache that only ColumnNames assigns. Neither constructor touches it, so it stays
   ''' Nothing until that method is first called.
   ''' </summary>
   Private ctr As _VendasRecebidas.VendasRecebidasColumnNames
End Class
