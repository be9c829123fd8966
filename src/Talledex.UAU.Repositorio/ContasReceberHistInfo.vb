''' <summary>
''' Carries the values of one record as typed fields, each exposed through an overridable property,
''' and inherits from the DAL Info base. A caller fills it in one of two ways: the parameterless
''' constructor followed by the setters, or the full constructor, which sends every argument through
''' the matching setter. Some fields are Nullable(Of T) while their properties take and return plain
''' T, so such a field is empty only until something assigns it. ColumnNames hands out one lazily
''' built column-name object per instance, and the AutoDual attribute publishes the public members
''' to COM clients through a generated dual interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContasReceberHistInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros "
    ''' <summary>
    ''' Backing fields are Protected, so a derived class can read and write them directly and bypass
    ''' the overridable properties; a subclass that overrides a property has to keep the matching
    ''' field in step itself. After the parameterless constructor, Integer, Short, Byte and Double
    ''' fields hold 0, Boolean holds False, String holds Nothing and Date holds Date.MinValue
    ''' (1/1/0001), and the properties return exactly those defaults until assigned.
    ''' </summary>
    Protected _NumVhist_prc As Integer
    Protected _NumParc_Prc As Integer
    Protected _Tipo_Prc As String
    Protected _NumParcGer_Prc As Integer
    Protected _Empresa_prc As Short
    Protected _Obra_Prc As String
    Protected _NumVend_prc As Integer
    Protected _Data_Prc As Date
    ''' <summary>
    ''' Nothing in this field means no value has been assigned yet. The property narrows it to
    ''' Double, and under Visual Basic conversion rules that reads .Value, which throws
    ''' InvalidOperationException while the field is Nothing.
    ''' </summary>
    Protected _Valor_Prc As Nullable(Of Double)
    Protected _Status_Prc As Byte
    ''' <summary>
    ''' Stored as Nullable(Of Byte) but read and written as Byte, like the other nullable Byte
    ''' fields further down, so the empty state exists only before the setter is first used.
    ''' </summary>
    Protected _EmBanco_Prc As Nullable(Of Byte)
    Protected _Origem_Prc As Integer
    Protected _Cliente_Prc As Integer
    Protected _DataPror_Prc As Date
    Protected _JurosParc_Prc As Nullable(Of Double)
    Protected _ComoParc_Prc As String
    Protected _IdxReaj_Prc As String
    ''' <summary>
    ''' AmortParc_Prc, BegEndParc_Prc and the Byte-typed Cobrar fields have no range check in their
    ''' setters, so any value from 0 to 255 is stored as given.
    ''' </summary>
    Protected _AmortParc_Prc As Byte
    Protected _BegEndParc_Prc As Byte
    Protected _DtIdxParc_Prc As Date
    Protected _DtJurParc_Prc As Date
    Protected _Cap_Prc As String
    ''' <summary>
    ''' A caller assigning an Integer above 32767 here, for example 40000, gets an OverflowException
    ''' from the narrowing conversion before the setter ever runs.
    ''' </summary>
    Protected _TotParc_Prc As Short
    Protected _DtParc_Prc As Date
    Protected _ValorResiduo_Prc As Nullable(Of Double)
    Protected _GrupoIdx_Prc As Short
    Protected _GrupoParc_Prc As Short
    Protected _StatusCbr_Prc As String
    Protected _CapCorrecaoAtr_Prc As String
    Protected _CapJuros_Prc As String
    Protected _CapCorrecao_Prc As String
    Protected _CapMulta_Prc As String
    Protected _CapJurosAtr_Prc As String
    Protected _CapAcrescimo_Prc As String
    Protected _CapDesconto_Prc As String
    Protected _Anexos_Prc As Nullable(Of Byte)
    Protected _CapDescontoAntec_Prc As String
    Protected _CapTaxaBol_prc As String
    ''' <summary>
    ''' Unlike Valor_Prc and ValorResiduo_Prc this is a plain Double, so its unset state is 0 rather
    ''' than Nothing and reading it never throws.
    ''' </summary>
    Protected _ValorTaxaBol_prc As Double
    Protected _NumCtp_prc As Nullable(Of Integer)
    Protected _OrigemCusta_prc As Nullable(Of Byte)
    Protected _CobrarMulta_prc As Byte
    Protected _CobrarJurosAtr_prc As Byte
    Protected _CobrarTxAdm_prc As Byte
    Protected _CobrarImposto_prc As Byte
    Protected _CobrarCorrecao_prc As Byte
    Protected _CobrarCPMF_prc As Byte
    Protected _RepassarLocador_prc As Byte
    Protected _ValDescontoCusta_prc As Double
    Protected _CapDescontoCusta_prc As String
    Protected _ValDescontoImposto_prc As Double
    Protected _TotParcGrupo_prc As Short
    Protected _DataCad_Prc As Date
    Protected _DtJurosComJuros_Prc As Byte
    Protected _Obs_Prc As String
    ''' <summary>
    ''' This and _DataSegJuros_prc are the only nullable dates; every other Date field falls back to
    ''' Date.MinValue when unset instead of being empty.
    ''' </summary>
    Protected _DataIniPeriodoAluguel_prc As Nullable(Of Date)
    Protected _CapRepasse_Prc As String
    Protected _NumeroBanco_prc As Nullable(Of Short)
    Protected _ContaBanco_prc As String
    Protected _NumPcb_prc As Nullable(Of Integer)
    Protected _DataSegJuros_prc As Nullable(Of Date)
    Protected _PorcSegJuros_prc As Nullable(Of Double)
    ''' <summary>
    ''' These Short fields accept -32768 to 32767 and nothing in this class rejects negative values.
    ''' </summary>
    Protected _CarenciaAtraso_prc As Short
    Protected _CarenciaAtrasoCorrecao_prc As Short
    Protected _CobrarJurosProRata_prc As Short
    Protected _TipoSeguro_prc As Nullable(Of Byte)
    ''' <summary>
    ''' Typed Boolean, unlike the Byte-typed Cobrar fields above, so it can only ever hold True or
    ''' False.
    ''' </summary>
    Protected _CobrarJurosProRataPrimeiroMes_prc As Boolean
    Protected _CapDescontoCondicional_prc As String
    ''' <summary>
    ''' Reading Renegociada_prc before any assignment fails like the other nullable-backed
    ''' properties instead of returning False.
    ''' </summary>
    Protected _Renegociada_prc As Nullable(Of Boolean)
    Protected _NumMdrPreferencial_prc As Nullable(Of Integer)
#End Region

#Region " Construtores "
    ''' <summary>
    ''' Leaves every nullable field at Nothing, so each nullable-backed property has to be assigned
    ''' before it is read.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Parameters are positional and follow the field declaration order. Adjacent parameters of the
    ''' same type, such as the String Cap parameters or the Byte Cobrar flags, can therefore be
    ''' swapped by a caller without any compile error. The nullable-backed parameters are plain
    ''' value types, so an object built here has every nullable field filled and none of them left
    ''' at Nothing.
    ''' </summary>
    Public Sub New(ByVal NumVhist_prc As Integer, ByVal NumParc_Prc As Integer, ByVal Tipo_Prc As String, ByVal NumParcGer_Prc As Integer, ByVal Empresa_prc As Short, ByVal Obra_Prc As String, ByVal NumVend_prc As Integer, ByVal Data_Prc As Date, ByVal Valor_Prc As Double, ByVal Status_Prc As Byte, ByVal EmBanco_Prc As Byte, ByVal Origem_Prc As Integer, ByVal Cliente_Prc As Integer, ByVal DataPror_Prc As Date, ByVal JurosParc_Prc As Double, ByVal ComoParc_Prc As String, ByVal IdxReaj_Prc As String, ByVal AmortParc_Prc As Byte, ByVal BegEndParc_Prc As Byte, ByVal DtIdxParc_Prc As Date, ByVal DtJurParc_Prc As Date, ByVal Cap_Prc As String, ByVal TotParc_Prc As Short, ByVal DtParc_Prc As Date, ByVal ValorResiduo_Prc As Double, ByVal GrupoIdx_Prc As Short, ByVal GrupoParc_Prc As Short, ByVal StatusCbr_Prc As String, ByVal CapCorrecaoAtr_Prc As String, ByVal CapJuros_Prc As String, ByVal CapCorrecao_Prc As String, ByVal CapMulta_Prc As String, ByVal CapJurosAtr_Prc As String, ByVal CapAcrescimo_Prc As String, ByVal CapDesconto_Prc As String, ByVal Anexos_Prc As Byte, ByVal CapDescontoAntec_Prc As String, ByVal CapTaxaBol_prc As String, ByVal ValorTaxaBol_prc As Double, ByVal NumCtp_prc As Integer, ByVal OrigemCusta_prc As Byte, ByVal CobrarMulta_prc As Byte, ByVal CobrarJurosAtr_prc As Byte, ByVal CobrarTxAdm_prc As Byte, ByVal CobrarImposto_prc As Byte, ByVal CobrarCorrecao_prc As Byte, ByVal CobrarCPMF_prc As Byte, ByVal RepassarLocador_prc As Byte, ByVal ValDescontoCusta_prc As Double, ByVal CapDescontoCusta_prc As String, ByVal ValDescontoImposto_prc As Double, ByVal TotParcGrupo_prc As Short, ByVal DataCad_Prc As Date, ByVal DtJurosComJuros_Prc As Byte, ByVal Obs_Prc As String, ByVal DataIniPeriodoAluguel_prc As Date, ByVal CapRepasse_Prc As String, ByVal NumeroBanco_prc As Short, ByVal ContaBanco_prc As String, ByVal NumPcb_prc As Integer, ByVal DataSegJuros_prc As Date, ByVal PorcSegJuros_prc As Double, ByVal CarenciaAtraso_prc As Short, ByVal CarenciaAtrasoCorrecao_prc As Short, ByVal CobrarJurosProRata_prc As Short, ByVal TipoSeguro_prc As Byte, ByVal CobrarJurosProRataPrimeiroMes_prc As Boolean, ByVal CapDescontoCondicional_prc As String, ByVal Renegociada_prc As Boolean, ByVal NumMdrPreferencial_prc As Integer)
        ' Assignments go through Me.Property rather than the fields, so overrides of these setters
        ' in a derived class run during construction, before that class's own field initializers
        ' and constructor body have run.
        Me.NumVhist_prc = NumVhist_prc
        Me.NumParc_Prc = NumParc_Prc
        Me.Tipo_Prc = Tipo_Prc
        Me.NumParcGer_Prc = NumParcGer_Prc
        Me.Empresa_prc = Empresa_prc
        Me.Obra_Prc = Obra_Prc
        Me.NumVend_prc = NumVend_prc
        Me.Data_Prc = Data_Prc
        ' The Double widens to Nullable(Of Double) here, so _Valor_Prc always receives a value on
        ' this path, even when the argument is 0.
        Me.Valor_Prc = Valor_Prc
        Me.Status_Prc = Status_Prc
        Me.EmBanco_Prc = EmBanco_Prc
        Me.Origem_Prc = Origem_Prc
        Me.Cliente_Prc = Cliente_Prc
        Me.DataPror_Prc = DataPror_Prc
        Me.JurosParc_Prc = JurosParc_Prc
        Me.ComoParc_Prc = ComoParc_Prc
        Me.IdxReaj_Prc = IdxReaj_Prc
        Me.AmortParc_Prc = AmortParc_Prc
        Me.BegEndParc_Prc = BegEndParc_Prc
        Me.DtIdxParc_Prc = DtIdxParc_Prc
        Me.DtJurParc_Prc = DtJurParc_Prc
        Me.Cap_Prc = Cap_Prc
        Me.TotParc_Prc = TotParc_Prc
        Me.DtParc_Prc = DtParc_Prc
        Me.ValorResiduo_Prc = ValorResiduo_Prc
        Me.GrupoIdx_Prc = GrupoIdx_Prc
        Me.GrupoParc_Prc = GrupoParc_Prc
        Me.StatusCbr_Prc = StatusCbr_Prc
        Me.CapCorrecaoAtr_Prc = CapCorrecaoAtr_Prc
        Me.CapJuros_Prc = CapJuros_Prc
        Me.CapCorrecao_Prc = CapCorrecao_Prc
        Me.CapMulta_Prc = CapMulta_Prc
        Me.CapJurosAtr_Prc = CapJurosAtr_Prc
        Me.CapAcrescimo_Prc = CapAcrescimo_Prc
        Me.CapDesconto_Prc = CapDesconto_Prc
        Me.Anexos_Prc = Anexos_Prc
        Me.CapDescontoAntec_Prc = CapDescontoAntec_Prc
        Me.CapTaxaBol_prc = CapTaxaBol_prc
        Me.ValorTaxaBol_prc = ValorTaxaBol_prc
        Me.NumCtp_prc = NumCtp_prc
        Me.OrigemCusta_prc = OrigemCusta_prc
        Me.CobrarMulta_prc = CobrarMulta_prc
        Me.CobrarJurosAtr_prc = CobrarJurosAtr_prc
        Me.CobrarTxAdm_prc = CobrarTxAdm_prc
        Me.CobrarImposto_prc = CobrarImposto_prc
        Me.CobrarCorrecao_prc = CobrarCorrecao_prc
        Me.CobrarCPMF_prc = CobrarCPMF_prc
        Me.RepassarLocador_prc = RepassarLocador_prc
        Me.ValDescontoCusta_prc = ValDescontoCusta_prc
        Me.CapDescontoCusta_prc = CapDescontoCusta_prc
        Me.ValDescontoImposto_prc = ValDescontoImposto_prc
        Me.TotParcGrupo_prc = TotParcGrupo_prc
        Me.DataCad_Prc = DataCad_Prc
        Me.DtJurosComJuros_Prc = DtJurosComJuros_Prc
        Me.Obs_Prc = Obs_Prc
        ' A Date argument cannot be Nothing: a caller passing Nothing sends Date.MinValue, and the
        ' nullable field then stores that date as a real value rather than staying empty.
        Me.DataIniPeriodoAluguel_prc = DataIniPeriodoAluguel_prc
        Me.CapRepasse_Prc = CapRepasse_Prc
        Me.NumeroBanco_prc = NumeroBanco_prc
        Me.ContaBanco_prc = ContaBanco_prc
        Me.NumPcb_prc = NumPcb_prc
        Me.DataSegJuros_prc = DataSegJuros_prc
        Me.PorcSegJuros_prc = PorcSegJuros_prc
        Me.CarenciaAtraso_prc = CarenciaAtraso_prc
        Me.CarenciaAtrasoCorrecao_prc = CarenciaAtrasoCorrecao_prc
        Me.CobrarJurosProRata_prc = CobrarJurosProRata_prc
        Me.TipoSeguro_prc = TipoSeguro_prc
        Me.CobrarJurosProRataPrimeiroMes_prc = CobrarJurosProRataPrimeiroMes_prc
        Me.CapDescontoCondicional_prc = CapDescontoCondicional_prc
        ' The same applies to this Boolean: Nothing from a caller arrives as False and is stored
        ' as a False value, not as an empty field.
        Me.Renegociada_prc = Renegociada_prc
        Me.NumMdrPreferencial_prc = NumMdrPreferencial_prc
    End Sub
#End Region

#Region " Propriedades "
    ''' <summary>
    ''' With AutoDual, COM clients bind to an interface whose layout follows the order of the public
    ''' members. Adding, removing or reordering properties here therefore changes that layout, while
    ''' appending at the end leaves earlier members where they were.
    ''' </summary>
    Public Overridable Property NumVhist_prc() As Integer
        Get
            Return _NumVhist_prc
        End Get
        Set(ByVal Value As Integer)
            _NumVhist_prc = Value
        End Set
    End Property

    Public Overridable Property NumParc_Prc() As Integer
        Get
            Return _NumParc_Prc
        End Get
        Set(ByVal Value As Integer)
            _NumParc_Prc = Value
        End Set
    End Property

    Public Overridable Property Tipo_Prc() As String
        Get
            Return _Tipo_Prc
        End Get
        Set(ByVal Value As String)
            _Tipo_Prc = Value
        End Set
    End Property

    Public Overridable Property NumParcGer_Prc() As Integer
        Get
            Return _NumParcGer_Prc
        End Get
        Set(ByVal Value As Integer)
            _NumParcGer_Prc = Value
        End Set
    End Property

    Public Overridable Property Empresa_prc() As Short
        Get
            Return _Empresa_prc
        End Get
        Set(ByVal Value As Short)
            _Empresa_prc = Value
        End Set
    End Property

    Public Overridable Property Obra_Prc() As String
        Get
            Return _Obra_Prc
        End Get
        Set(ByVal Value As String)
            _Obra_Prc = Value
        End Set
    End Property

    Public Overridable Property NumVend_prc() As Integer
        Get
            Return _NumVend_prc
        End Get
        Set(ByVal Value As Integer)
            _NumVend_prc = Value
        End Set
    End Property

    Public Overridable Property Data_Prc() As Date
        Get
            Return _Data_Prc
        End Get
        Set(ByVal Value As Date)
            _Data_Prc = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Double) to Double. After New ContasReceberHistInfo() with no
    ''' assignment, reading Valor_Prc throws InvalidOperationException; after Valor_Prc = 0 it
    ''' returns 0. The setter widens its argument, so once written the field can no longer return to
    ''' Nothing through this property.
    ''' </summary>
    Public Overridable Property Valor_Prc() As Double
        Get
            Return _Valor_Prc
        End Get
        Set(ByVal Value As Double)
            _Valor_Prc = Value
        End Set
    End Property

    Public Overridable Property Status_Prc() As Byte
        Get
            Return _Status_Prc
        End Get
        Set(ByVal Value As Byte)
            _Status_Prc = Value
        End Set
    End Property

    ''' <summary>
    ''' Same narrowing as Valor_Prc, with Byte: reading before any assignment throws, while any
    ''' assigned value, 0 included, reads back unchanged.
    ''' </summary>
    Public Overridable Property EmBanco_Prc() As Byte
        Get
            Return _EmBanco_Prc
        End Get
        Set(ByVal Value As Byte)
            _EmBanco_Prc = Value
        End Set
    End Property

    Public Overridable Property Origem_Prc() As Integer
        Get
            Return _Origem_Prc
        End Get
        Set(ByVal Value As Integer)
            _Origem_Prc = Value
        End Set
    End Property

    Public Overridable Property Cliente_Prc() As Integer
        Get
            Return _Cliente_Prc
        End Get
        Set(ByVal Value As Integer)
            _Cliente_Prc = Value
        End Set
    End Property

    Public Overridable Property DataPror_Prc() As Date
        Get
            Return _DataPror_Prc
        End Get
        Set(ByVal Value As Date)
            _DataPror_Prc = Value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable(Of Double) pattern as Valor_Prc; ValorResiduo_Prc further down behaves
    ''' identically.
    ''' </summary>
    Public Overridable Property JurosParc_Prc() As Double
        Get
            Return _JurosParc_Prc
        End Get
        Set(ByVal Value As Double)
            _JurosParc_Prc = Value
        End Set
    End Property

    Public Overridable Property ComoParc_Prc() As String
        Get
            Return _ComoParc_Prc
        End Get
        Set(ByVal Value As String)
            _ComoParc_Prc = Value
        End Set
    End Property

    Public Overridable Property IdxReaj_Prc() As String
        Get
            Return _IdxReaj_Prc
        End Get
        Set(ByVal Value As String)
            _IdxReaj_Prc = Value
        End Set
    End Property

    Public Overridable Property AmortParc_Prc() As Byte
        Get
            Return _AmortParc_Prc
        End Get
        Set(ByVal Value As Byte)
            _AmortParc_Prc = Value
        End Set
    End Property

    Public Overridable Property BegEndParc_Prc() As Byte
        Get
            Return _BegEndParc_Prc
        End Get
        Set(ByVal Value As Byte)
            _BegEndParc_Prc = Value
        End Set
    End Property

    Public Overridable Property DtIdxParc_Prc() As Date
        Get
            Return _DtIdxParc_Prc
        End Get
        Set(ByVal Value As Date)
            _DtIdxParc_Prc = Value
        End Set
    End Property

    Public Overridable Property DtJurParc_Prc() As Date
        Get
            Return _DtJurParc_Prc
        End Get
        Set(ByVal Value As Date)
            _DtJurParc_Prc = Value
        End Set
    End Property

    Public Overridable Property Cap_Prc() As String
        Get
            Return _Cap_Prc
        End Get
        Set(ByVal Value As String)
            _Cap_Prc = Value
        End Set
    End Property

    Public Overridable Property TotParc_Prc() As Short
        Get
            Return _TotParc_Prc
        End Get
        Set(ByVal Value As Short)
            _TotParc_Prc = Value
        End Set
    End Property

    Public Overridable Property DtParc_Prc() As Date
        Get
            Return _DtParc_Prc
        End Get
        Set(ByVal Value As Date)
            _DtParc_Prc = Value
        End Set
    End Property

    Public Overridable Property ValorResiduo_Prc() As Double
        Get
            Return _ValorResiduo_Prc
        End Get
        Set(ByVal Value As Double)
            _ValorResiduo_Prc = Value
        End Set
    End Property

    Public Overridable Property GrupoIdx_Prc() As Short
        Get
            Return _GrupoIdx_Prc
        End Get
        Set(ByVal Value As Short)
            _GrupoIdx_Prc = Value
        End Set
    End Property

    Public Overridable Property GrupoParc_Prc() As Short
        Get
            Return _GrupoParc_Prc
        End Get
        Set(ByVal Value As Short)
            _GrupoParc_Prc = Value
        End Set
    End Property

    Public Overridable Property StatusCbr_Prc() As String
        Get
            Return _StatusCbr_Prc
        End Get
        Set(ByVal Value As String)
            _StatusCbr_Prc = Value
        End Set
    End Property

    Public Overridable Property CapCorrecaoAtr_Prc() As String
        Get
            Return _CapCorrecaoAtr_Prc
        End Get
        Set(ByVal Value As String)
            _CapCorrecaoAtr_Prc = Value
        End Set
    End Property

    Public Overridable Property CapJuros_Prc() As String
        Get
            Return _CapJuros_Prc
        End Get
        Set(ByVal Value As String)
            _CapJuros_Prc = Value
        End Set
    End Property

    Public Overridable Property CapCorrecao_Prc() As String
        Get
            Return _CapCorrecao_Prc
        End Get
        Set(ByVal Value As String)
            _CapCorrecao_Prc = Value
        End Set
    End Property

    Public Overridable Property CapMulta_Prc() As String
        Get
            Return _CapMulta_Prc
        End Get
        Set(ByVal Value As String)
            _CapMulta_Prc = Value
        End Set
    End Property

    Public Overridable Property CapJurosAtr_Prc() As String
        Get
            Return _CapJurosAtr_Prc
        End Get
        Set(ByVal Value As String)
            _CapJurosAtr_Prc = Value
        End Set
    End Property

    Public Overridable Property CapAcrescimo_Prc() As String
        Get
            Return _CapAcrescimo_Prc
        End Get
        Set(ByVal Value As String)
            _CapAcrescimo_Prc = Value
        End Set
    End Property

    Public Overridable Property CapDesconto_Prc() As String
        Get
            Return _CapDesconto_Prc
        End Get
        Set(ByVal Value As String)
            _CapDesconto_Prc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable-backed like EmBanco_Prc, so the full constructor or an explicit assignment has to
    ''' come before the first read.
    ''' </summary>
    Public Overridable Property Anexos_Prc() As Byte
        Get
            Return _Anexos_Prc
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Prc = Value
        End Set
    End Property

    Public Overridable Property CapDescontoAntec_Prc() As String
        Get
            Return _CapDescontoAntec_Prc
        End Get
        Set(ByVal Value As String)
            _CapDescontoAntec_Prc = Value
        End Set
    End Property

    Public Overridable Property CapTaxaBol_prc() As String
        Get
            Return _CapTaxaBol_prc
        End Get
        Set(ByVal Value As String)
            _CapTaxaBol_prc = Value
        End Set
    End Property

    Public Overridable Property ValorTaxaBol_prc() As Double
        Get
            Return _ValorTaxaBol_prc
        End Get
        Set(ByVal Value As Double)
            _ValorTaxaBol_prc = Value
        End Set
    End Property

    ''' <summary>
    ''' The field can tell 0 apart from unset, but the Integer setter can only ever write a value,
    ''' so once assigned it stays non-empty.
    ''' </summary>
    Public Overridable Property NumCtp_prc() As Integer
        Get
            Return _NumCtp_prc
        End Get
        Set(ByVal Value As Integer)
            _NumCtp_prc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Byte) behind a Byte property, with the same read-before-assignment failure as
    ''' EmBanco_Prc.
    ''' </summary>
    Public Overridable Property OrigemCusta_prc() As Byte
        Get
            Return _OrigemCusta_prc
        End Get
        Set(ByVal Value As Byte)
            _OrigemCusta_prc = Value
        End Set
    End Property

    Public Overridable Property CobrarMulta_prc() As Byte
        Get
            Return _CobrarMulta_prc
        End Get
        Set(ByVal Value As Byte)
            _CobrarMulta_prc = Value
        End Set
    End Property

    Public Overridable Property CobrarJurosAtr_prc() As Byte
        Get
            Return _CobrarJurosAtr_prc
        End Get
        Set(ByVal Value As Byte)
            _CobrarJurosAtr_prc = Value
        End Set
    End Property

    Public Overridable Property CobrarTxAdm_prc() As Byte
        Get
            Return _CobrarTxAdm_prc
        End Get
        Set(ByVal Value As Byte)
            _CobrarTxAdm_prc = Value
        End Set
    End Property

    Public Overridable Property CobrarImposto_prc() As Byte
        Get
            Return _CobrarImposto_prc
        End Get
        Set(ByVal Value As Byte)
            _CobrarImposto_prc = Value
        End Set
    End Property

    Public Overridable Property CobrarCorrecao_prc() As Byte
        Get
            Return _CobrarCorrecao_prc
        End Get
        Set(ByVal Value As Byte)
            _CobrarCorrecao_prc = Value
        End Set
    End Property

    Public Overridable Property CobrarCPMF_prc() As Byte
        Get
            Return _CobrarCPMF_prc
        End Get
        Set(ByVal Value As Byte)
            _CobrarCPMF_prc = Value
        End Set
    End Property

    Public Overridable Property RepassarLocador_prc() As Byte
        Get
            Return _RepassarLocador_prc
        End Get
        Set(ByVal Value As Byte)
            _RepassarLocador_prc = Value
        End Set
    End Property

    Public Overridable Property ValDescontoCusta_prc() As Double
        Get
            Return _ValDescontoCusta_prc
        End Get
        Set(ByVal Value As Double)
            _ValDescontoCusta_prc = Value
        End Set
    End Property

    Public Overridable Property CapDescontoCusta_prc() As String
        Get
            Return _CapDescontoCusta_prc
        End Get
        Set(ByVal Value As String)
            _CapDescontoCusta_prc = Value
        End Set
    End Property

    Public Overridable Property ValDescontoImposto_prc() As Double
        Get
            Return _ValDescontoImposto_prc
        End Get
        Set(ByVal Value As Double)
            _ValDescontoImposto_prc = Value
        End Set
    End Property

    Public Overridable Property TotParcGrupo_prc() As Short
        Get
            Return _TotParcGrupo_prc
        End Get
        Set(ByVal Value As Short)
            _TotParcGrupo_prc = Value
        End Set
    End Property

    Public Overridable Property DataCad_Prc() As Date
        Get
            Return _DataCad_Prc
        End Get
        Set(ByVal Value As Date)
            _DataCad_Prc = Value
        End Set
    End Property

    Public Overridable Property DtJurosComJuros_Prc() As Byte
        Get
            Return _DtJurosComJuros_Prc
        End Get
        Set(ByVal Value As Byte)
            _DtJurosComJuros_Prc = Value
        End Set
    End Property

    Public Overridable Property Obs_Prc() As String
        Get
            Return _Obs_Prc
        End Get
        Set(ByVal Value As String)
            _Obs_Prc = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading before assignment throws as with the other nullable-backed properties; writing
    ''' Date.MinValue stores a real value that is distinct from the empty state.
    ''' </summary>
    Public Overridable Property DataIniPeriodoAluguel_prc() As Date
        Get
            Return _DataIniPeriodoAluguel_prc
        End Get
        Set(ByVal Value As Date)
            _DataIniPeriodoAluguel_prc = Value
        End Set
    End Property

    Public Overridable Property CapRepasse_Prc() As String
        Get
            Return _CapRepasse_Prc
        End Get
        Set(ByVal Value As String)
            _CapRepasse_Prc = Value
        End Set
    End Property

    ''' <summary>
    ''' NumeroBanco_prc and NumPcb_prc below both narrow from Nullable(Of T), so each must be
    ''' assigned before its first read.
    ''' </summary>
    Public Overridable Property NumeroBanco_prc() As Short
        Get
            Return _NumeroBanco_prc
        End Get
        Set(ByVal Value As Short)
            _NumeroBanco_prc = Value
        End Set
    End Property

    Public Overridable Property ContaBanco_prc() As String
        Get
            Return _ContaBanco_prc
        End Get
        Set(ByVal Value As String)
            _ContaBanco_prc = Value
        End Set
    End Property

    Public Overridable Property NumPcb_prc() As Integer
        Get
            Return _NumPcb_prc
        End Get
        Set(ByVal Value As Integer)
            _NumPcb_prc = Value
        End Set
    End Property

    ''' <summary>
    ''' DataSegJuros_prc and PorcSegJuros_prc are both nullable-backed and follow the same
    ''' read-after-assignment rule as Valor_Prc.
    ''' </summary>
    Public Overridable Property DataSegJuros_prc() As Date
        Get
            Return _DataSegJuros_prc
        End Get
        Set(ByVal Value As Date)
            _DataSegJuros_prc = Value
        End Set
    End Property

    Public Overridable Property PorcSegJuros_prc() As Double
        Get
            Return _PorcSegJuros_prc
        End Get
        Set(ByVal Value As Double)
            _PorcSegJuros_prc = Value
        End Set
    End Property

    Public Overridable Property CarenciaAtraso_prc() As Short
        Get
            Return _CarenciaAtraso_prc
        End Get
        Set(ByVal Value As Short)
            _CarenciaAtraso_prc = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter parameter has no ByVal keyword, but Visual Basic passes by value by default, so
    ''' it behaves like the other setters.
    ''' </summary>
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
        Set(ByVal Value As Short)
            _CobrarJurosProRata_prc = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Byte) behind a Byte property, so reading it right after the parameterless
    ''' constructor throws.
    ''' </summary>
    Public Overridable Property TipoSeguro_prc() As Byte
        Get
            Return _TipoSeguro_prc
        End Get
        Set(value As Byte)
            _TipoSeguro_prc = value
        End Set
    End Property

    Public Overridable Property CobrarJurosProRataPrimeiroMes_prc() As Boolean
        Get
            Return _CobrarJurosProRataPrimeiroMes_prc
        End Get
        Set(ByVal value As Boolean)
            _CobrarJurosProRataPrimeiroMes_prc = value
        End Set
    End Property

    Public Overridable Property CapDescontoCondicional_prc() As String
        Get
            Return _CapDescontoCondicional_prc
        End Get
        Set(ByVal value As String)
            _CapDescontoCondicional_prc = value
        End Set
    End Property

    ''' <summary>
    ''' The setter widens a Boolean, so both True and False count as assigned values. Only the
    ''' untouched field is empty.
    ''' </summary>
    Public Overridable Property Renegociada_prc() As Boolean
        Get
            Return _Renegociada_prc
        End Get
        Set(ByVal value As Boolean)
            _Renegociada_prc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Integer) behind an Integer property, following the same read-after-assignment
    ''' rule as NumCtp_prc.
    ''' </summary>
    Public Overridable Property NumMdrPreferencial_prc() As Integer
        Get
            Return _NumMdrPreferencial_prc
        End Get
        Set(ByVal value As Integer)
            _NumMdrPreferencial_prc = value
        End Set
    End Property

#End Region

#Region " Métodos "
    ''' <summary>
    ''' Returns the same ContasReceberHistColumnNames object on every call made on a given instance.
    ''' The object is created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNames() As _
        Talledex.UAU.Repositorio._ContasReceberHist.ContasReceberHistColumnNames
        ' In Visual Basic a Static local inside an instance method is kept per instance. Each
        ' ContasReceberHistInfo object therefore builds and keeps its own helper rather than
        ' sharing one across all objects.
        Static l_Instance As _
            Talledex.UAU.Repositorio._ContasReceberHist. _
            ContasReceberHistColumnNames

        ' The first call finds l_Instance still Nothing and creates it; every later call on the
        ' same instance skips the creation and returns the stored object.
        If l_Instance Is Nothing Then
            l_Instance = New Talledex.UAU.Repositorio._ContasReceberHist. _
            ContasReceberHistColumnNames()
        End If

        Return l_Instance
    End Function
#End Region

End Class
