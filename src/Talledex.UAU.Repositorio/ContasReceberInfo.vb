' Carries one record's values as a flat set of typed, overridable properties, exposes them to COM
' through a generated dual interface, and pairs each instance with a lazily built
' _ContasReceber.ContasReceberColumnNames object. Callers fill an instance in one of two ways: the
' empty constructor plus individual assignments, or the full constructor, which passes every
' argument through the matching property setter. Many values live in Nullable backing fields whose
' getters return .Value, so reading one before it was assigned throws InvalidOperationException,
' while the rest fall back to their type's default. Every property's backing field is Protected,
' so derived classes can see which nullable values were never set.
Imports Talledex.UAU.DAL
Imports System



''' <summary>
''' AutoDual builds the COM class interface from the public members in declaration order, so adding,
''' removing or reordering properties here changes the layout that early-bound COM clients were
''' built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ContasReceberInfo
    Inherits Info
    
    ''' <summary>
    ''' COM clients can create instances only through this parameterless constructor. Objects made
    ''' this way start with every Nullable-backed property unset: reading Valor_Prc, Data_Prc or any
    ''' other such property before assigning it throws InvalidOperationException, whereas
    ''' DataCad_Prc returns DateTime.MinValue and GrupoIdx_Prc returns 0.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Takes one argument per property, and every value-type parameter is non-nullable. Assigning a
    ''' plain value into a Nullable field sets HasValue, so an object built here has no unset
    ''' property. A caller with no real value for, say, DataSegJuros_prc must still pass one, and it
    ''' then reads back exactly like a supplied value.
    ''' </summary>
    Public Sub New(ByVal NumParc_Prc As Integer, ByVal Tipo_Prc As String, ByVal NumParcGer_Prc As Integer, ByVal Empresa_prc As Short, ByVal Obra_Prc As String, ByVal NumVend_prc As Integer,
                  ByVal Data_Prc As DateTime, ByVal Valor_Prc As Double, ByVal Status_Prc As Byte, ByVal EmBanco_Prc As Byte, ByVal Origem_Prc As Integer, ByVal Cliente_Prc As Integer,
                   ByVal DataPror_Prc As DateTime, ByVal JurosParc_Prc As Double, ByVal ComoParc_Prc As String, ByVal IdxReaj_Prc As String, ByVal AmortParc_Prc As Byte,
                   ByVal BegEndParc_Prc As Byte, ByVal DtIdxParc_Prc As DateTime, ByVal DtJurParc_Prc As DateTime, ByVal Cap_Prc As String, ByVal TotParc_Prc As Short, ByVal DtParc_Prc As DateTime,
                   ByVal ValorResiduo_Prc As Double, ByVal GrupoIdx_Prc As Short, ByVal GrupoParc_Prc As Short, ByVal StatusCbr_Prc As String, ByVal CapCorrecaoAtr_Prc As String, ByVal CapJuros_Prc As String,
                   ByVal CapCorrecao_Prc As String, ByVal CapMulta_Prc As String, ByVal CapJurosAtr_Prc As String, ByVal CapAcrescimo_Prc As String, ByVal CapDesconto_Prc As String, ByVal Anexos_Prc As Byte,
                   ByVal CapDescontoAntec_Prc As String, ByVal CapTaxaBol_prc As String, ByVal ValorTaxaBol_prc As Double, ByVal NumCtp_prc As Integer, ByVal OrigemCusta_prc As Byte, ByVal CobrarMulta_prc As Byte, ByVal CobrarJurosAtr_prc As Byte, ByVal CobrarTxAdm_prc As Byte,
                   ByVal CobrarImposto_prc As Byte, ByVal CobrarCorrecao_prc As Byte, ByVal CobrarCPMF_prc As Byte, ByVal RepassarLocador_prc As Byte, ByVal ValDescontoCusta_prc As Double,
                   ByVal CapDescontoCusta_prc As String, ByVal ValDescontoImposto_prc As Double, ByVal TotParcGrupo_prc As Short, ByVal DataCad_Prc As DateTime, ByVal DtJurosComJuros_Prc As Byte, ByVal Obs_Prc As String, ByVal DataIniPeriodoAluguel_prc As DateTime,
                   ByVal CapRepasse_Prc As String, ByVal NumeroBanco_prc As Short, ByVal ContaBanco_prc As String, ByVal NumPcb_prc As Integer, ByVal DataSegJuros_prc As DateTime, ByVal PorcSegJuros_prc As Double,
                   ByVal CarenciaAtraso_prc As Short, ByVal CarenciaAtrasoCorrecao_prc As Short, ByVal CobrarJurosProRata_prc As Short, ByVal TipoSeguro_prc As Byte, ByVal CobrarJurosProRataPrimeiroMes_prc As Boolean, ByVal CapDescontoCondicional_prc As String, ByVal NumMdrPreferencial_prc As Integer)
        MyBase.New
        ' Each assignment goes through an Overridable property rather than the field, so a derived
        ' class that overrides a setter has it run here, before that class's own constructor body.
        ' Arguments are tied to properties only by position, so two swapped arguments of the same
        ' type, such as Data_Prc and DataPror_Prc, still compile.
        Me.NumParc_Prc = NumParc_Prc
        Me.Tipo_Prc = Tipo_Prc
        Me.NumParcGer_Prc = NumParcGer_Prc
        Me.Empresa_prc = Empresa_prc
        Me.Obra_Prc = Obra_Prc
        Me.NumVend_prc = NumVend_prc
        Me.Data_Prc = Data_Prc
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
        Me.NumMdrPreferencial_prc = NumMdrPreferencial_prc
    End Sub
    
    ''' <summary>
    ''' Plain-backed properties like this one never throw on read: until assigned, a fresh instance
    ''' returns 0 for numbers, Nothing for strings and DateTime.MinValue for dates.
    ''' </summary>
    Public Overridable Property NumParc_Prc As Integer
        Get
            Return _NumParc_Prc
        End Get
        Set
            _NumParc_Prc = value
        End Set
    End Property
    
    ''' <summary>
    ''' Protected rather than Private, so a derived class can read or write the raw field and bypass
    ''' an overridden property. For the Nullable fields further down, this is also the only way to
    ''' test HasValue, since the public getters expose just .Value.
    ''' </summary>
    Protected _NumParc_Prc As Integer
    
    Public Overridable Property Tipo_Prc As String
        Get
            Return _Tipo_Prc
        End Get
        Set
            _Tipo_Prc = value
        End Set
    End Property
    
    Protected _Tipo_Prc As String
    
    Public Overridable Property NumParcGer_Prc As Integer
        Get
            Return _NumParcGer_Prc
        End Get
        Set
            _NumParcGer_Prc = value
        End Set
    End Property
    
    Protected _NumParcGer_Prc As Integer
    
    Public Overridable Property Empresa_prc As Short
        Get
            Return _Empresa_prc
        End Get
        Set
            _Empresa_prc = value
        End Set
    End Property
    
    Protected _Empresa_prc As Short
    
    Public Overridable Property Obra_Prc As String
        Get
            Return _Obra_Prc
        End Get
        Set
            _Obra_Prc = value
        End Set
    End Property
    
    Protected _Obra_Prc As String
    
    Public Overridable Property NumVend_prc As Integer
        Get
            Return _NumVend_prc
        End Get
        Set
            _NumVend_prc = value
        End Set
    End Property
    
    Protected _NumVend_prc As Integer
    
    ''' <summary>
    ''' Returns _Data_Prc.Value, so it throws InvalidOperationException while the field has no
    ''' value; because the property type is a plain DateTime, there is no other way for it to report
    ''' an unset value.
    ''' </summary>
    Public Overridable Property Data_Prc As DateTime
        Get
            Return _Data_Prc.Value
        End Get
        Set
            ' VB widens the DateTime to Nullable(Of DateTime) here, so every assignment marks the
            ' field as set, and nothing assigned through this property can clear it again.
            _Data_Prc = Value
        End Set
    End Property
    
    Protected _Data_Prc As Nullable(Of DateTime)
    
    ''' <summary>
    ''' ValorTaxaBol_prc, ValDescontoCusta_prc and ValDescontoImposto_prc are plain Doubles that
    ''' read 0 when never set. This Double is Nullable-backed instead, so a read that returns 0
    ''' means 0 was actually assigned, and an unassigned value throws.
    ''' </summary>
    Public Overridable Property Valor_Prc As Double
        Get
            Return _Valor_Prc.Value
        End Get
        Set
            _Valor_Prc = Value
        End Set
    End Property
    
    Protected _Valor_Prc As Nullable(Of Double)
    
    Public Overridable Property Status_Prc As Byte
        Get
            Return _Status_Prc.Value
        End Get
        Set
            _Status_Prc = Value
        End Set
    End Property
    
    Protected _Status_Prc As Nullable(Of Byte)
    
    Public Overridable Property EmBanco_Prc As Byte
        Get
            Return _EmBanco_Prc.Value
        End Get
        Set
            _EmBanco_Prc = Value
        End Set
    End Property
    
    Protected _EmBanco_Prc As Nullable(Of Byte)
    
    Public Overridable Property Origem_Prc As Integer
        Get
            Return _Origem_Prc.Value
        End Get
        Set
            _Origem_Prc = Value
        End Set
    End Property
    
    Protected _Origem_Prc As Nullable(Of Integer)
    
    ''' <summary>
    ''' This property and Origem_Prc are Nullable-backed Integers, whereas NumParc_Prc,
    ''' NumParcGer_Prc and NumVend_prc fall back to 0; testing for 0 to detect an absent value works
    ''' only for that second group.
    ''' </summary>
    Public Overridable Property Cliente_Prc As Integer
        Get
            Return _Cliente_Prc.Value
        End Get
        Set
            _Cliente_Prc = Value
        End Set
    End Property
    
    Protected _Cliente_Prc As Nullable(Of Integer)
    
    Public Overridable Property DataPror_Prc As DateTime
        Get
            Return _DataPror_Prc.Value
        End Get
        Set
            _DataPror_Prc = Value
        End Set
    End Property
    
    Protected _DataPror_Prc As Nullable(Of DateTime)
    
    Public Overridable Property JurosParc_Prc As Double
        Get
            Return _JurosParc_Prc.Value
        End Get
        Set
            _JurosParc_Prc = Value
        End Set
    End Property
    
    Protected _JurosParc_Prc As Nullable(Of Double)
    
    Public Overridable Property ComoParc_Prc As String
        Get
            Return _ComoParc_Prc
        End Get
        Set
            _ComoParc_Prc = value
        End Set
    End Property
    
    Protected _ComoParc_Prc As String
    
    Public Overridable Property IdxReaj_Prc As String
        Get
            Return _IdxReaj_Prc
        End Get
        Set
            _IdxReaj_Prc = value
        End Set
    End Property
    
    Protected _IdxReaj_Prc As String
    
    Public Overridable Property AmortParc_Prc As Byte
        Get
            Return _AmortParc_Prc.Value
        End Get
        Set
            _AmortParc_Prc = Value
        End Set
    End Property
    
    Protected _AmortParc_Prc As Nullable(Of Byte)
    
    Public Overridable Property BegEndParc_Prc As Byte
        Get
            Return _BegEndParc_Prc.Value
        End Get
        Set
            _BegEndParc_Prc = Value
        End Set
    End Property
    
    Protected _BegEndParc_Prc As Nullable(Of Byte)
    
    Public Overridable Property DtIdxParc_Prc As DateTime
        Get
            Return _DtIdxParc_Prc.Value
        End Get
        Set
            _DtIdxParc_Prc = Value
        End Set
    End Property
    
    Protected _DtIdxParc_Prc As Nullable(Of DateTime)
    
    Public Overridable Property DtJurParc_Prc As DateTime
        Get
            Return _DtJurParc_Prc.Value
        End Get
        Set
            _DtJurParc_Prc = Value
        End Set
    End Property
    
    Protected _DtJurParc_Prc As Nullable(Of DateTime)
    
    Public Overridable Property Cap_Prc As String
        Get
            Return _Cap_Prc
        End Get
        Set
            _Cap_Prc = value
        End Set
    End Property
    
    Protected _Cap_Prc As String
    
    ''' <summary>
    ''' Nullable-backed Short, unlike TotParcGrupo_prc, GrupoIdx_Prc and GrupoParc_Prc, which are
    ''' plain Shorts that read 0 when unassigned.
    ''' </summary>
    Public Overridable Property TotParc_Prc As Short
        Get
            Return _TotParc_Prc.Value
        End Get
        Set
            _TotParc_Prc = Value
        End Set
    End Property
    
    Protected _TotParc_Prc As Nullable(Of Short)
    
    Public Overridable Property DtParc_Prc As DateTime
        Get
            Return _DtParc_Prc.Value
        End Get
        Set
            _DtParc_Prc = Value
        End Set
    End Property
    
    Protected _DtParc_Prc As Nullable(Of DateTime)
    
    Public Overridable Property ValorResiduo_Prc As Double
        Get
            Return _ValorResiduo_Prc.Value
        End Get
        Set
            _ValorResiduo_Prc = Value
        End Set
    End Property
    
    Protected _ValorResiduo_Prc As Nullable(Of Double)
    
    Public Overridable Property GrupoIdx_Prc As Short
        Get
            Return _GrupoIdx_Prc
        End Get
        Set
            _GrupoIdx_Prc = value
        End Set
    End Property
    
    Protected _GrupoIdx_Prc As Short
    
    Public Overridable Property GrupoParc_Prc As Short
        Get
            Return _GrupoParc_Prc
        End Get
        Set
            _GrupoParc_Prc = value
        End Set
    End Property
    
    Protected _GrupoParc_Prc As Short
    
    ''' <summary>
    ''' This property and the Cap..._Prc strings after it are plain String fields: they read Nothing
    ''' until assigned, and the setter stores Nothing or an empty string as given, with no trimming
    ''' or length check.
    ''' </summary>
    Public Overridable Property StatusCbr_Prc As String
        Get
            Return _StatusCbr_Prc
        End Get
        Set
            _StatusCbr_Prc = value
        End Set
    End Property
    
    Protected _StatusCbr_Prc As String
    
    Public Overridable Property CapCorrecaoAtr_Prc As String
        Get
            Return _CapCorrecaoAtr_Prc
        End Get
        Set
            _CapCorrecaoAtr_Prc = value
        End Set
    End Property
    
    Protected _CapCorrecaoAtr_Prc As String
    
    Public Overridable Property CapJuros_Prc As String
        Get
            Return _CapJuros_Prc
        End Get
        Set
            _CapJuros_Prc = value
        End Set
    End Property
    
    Protected _CapJuros_Prc As String
    
    Public Overridable Property CapCorrecao_Prc As String
        Get
            Return _CapCorrecao_Prc
        End Get
        Set
            _CapCorrecao_Prc = value
        End Set
    End Property
    
    Protected _CapCorrecao_Prc As String
    
    Public Overridable Property CapMulta_Prc As String
        Get
            Return _CapMulta_Prc
        End Get
        Set
            _CapMulta_Prc = value
        End Set
    End Property
    
    Protected _CapMulta_Prc As String
    
    Public Overridable Property CapJurosAtr_Prc As String
        Get
            Return _CapJurosAtr_Prc
        End Get
        Set
            _CapJurosAtr_Prc = value
        End Set
    End Property
    
    Protected _CapJurosAtr_Prc As String
    
    Public Overridable Property CapAcrescimo_Prc As String
        Get
            Return _CapAcrescimo_Prc
        End Get
        Set
            _CapAcrescimo_Prc = value
        End Set
    End Property
    
    Protected _CapAcrescimo_Prc As String
    
    Public Overridable Property CapDesconto_Prc As String
        Get
            Return _CapDesconto_Prc
        End Get
        Set
            _CapDesconto_Prc = value
        End Set
    End Property
    
    Protected _CapDesconto_Prc As String
    
    Public Overridable Property Anexos_Prc As Byte
        Get
            Return _Anexos_Prc.Value
        End Get
        Set
            _Anexos_Prc = Value
        End Set
    End Property
    
    Protected _Anexos_Prc As Nullable(Of Byte)
    
    Public Overridable Property CapDescontoAntec_Prc As String
        Get
            Return _CapDescontoAntec_Prc
        End Get
        Set
            _CapDescontoAntec_Prc = value
        End Set
    End Property
    
    Protected _CapDescontoAntec_Prc As String
    
    Public Overridable Property CapTaxaBol_prc As String
        Get
            Return _CapTaxaBol_prc
        End Get
        Set
            _CapTaxaBol_prc = Value
        End Set
    End Property
    
    Protected _CapTaxaBol_prc As String
    
    Public Overridable Property ValorTaxaBol_prc As Double
        Get
            Return _ValorTaxaBol_prc
        End Get
        Set
            _ValorTaxaBol_prc = value
        End Set
    End Property
    
    Protected _ValorTaxaBol_prc As Double
    
    Public Overridable Property NumCtp_prc As Integer
        Get
            Return _NumCtp_prc.Value
        End Get
        Set
            _NumCtp_prc = Value
        End Set
    End Property
    
    Protected _NumCtp_prc As Nullable(Of Integer)
    
    Public Overridable Property OrigemCusta_prc As Byte
        Get
            Return _OrigemCusta_prc.Value
        End Get
        Set
            _OrigemCusta_prc = Value
        End Set
    End Property
    
    Protected _OrigemCusta_prc As Nullable(Of Byte)
    
    ''' <summary>
    ''' This property and the following Byte properties through RepassarLocador_prc are plain
    ''' fields, so an object from the empty constructor reads them as 0 rather than throwing; the
    ''' setters store any Byte from 0 to 255 without checking it.
    ''' </summary>
    Public Overridable Property CobrarMulta_prc As Byte
        Get
            Return _CobrarMulta_prc
        End Get
        Set
            _CobrarMulta_prc = value
        End Set
    End Property
    
    Protected _CobrarMulta_prc As Byte
    
    Public Overridable Property CobrarJurosAtr_prc As Byte
        Get
            Return _CobrarJurosAtr_prc
        End Get
        Set
            _CobrarJurosAtr_prc = value
        End Set
    End Property
    
    Protected _CobrarJurosAtr_prc As Byte
    
    Public Overridable Property CobrarTxAdm_prc As Byte
        Get
            Return _CobrarTxAdm_prc
        End Get
        Set
            _CobrarTxAdm_prc = value
        End Set
    End Property
    
    Protected _CobrarTxAdm_prc As Byte
    
    Public Overridable Property CobrarImposto_prc As Byte
        Get
            Return _CobrarImposto_prc
        End Get
        Set
            _CobrarImposto_prc = value
        End Set
    End Property
    
    Protected _CobrarImposto_prc As Byte
    
    Public Overridable Property CobrarCorrecao_prc As Byte
        Get
            Return _CobrarCorrecao_prc
        End Get
        Set
            _CobrarCorrecao_prc = value
        End Set
    End Property
    
    Protected _CobrarCorrecao_prc As Byte
    
    Public Overridable Property CobrarCPMF_prc As Byte
        Get
            Return _CobrarCPMF_prc
        End Get
        Set
            _CobrarCPMF_prc = value
        End Set
    End Property
    
    Protected _CobrarCPMF_prc As Byte
    
    Public Overridable Property RepassarLocador_prc As Byte
        Get
            Return _RepassarLocador_prc
        End Get
        Set
            _RepassarLocador_prc = value
        End Set
    End Property
    
    Protected _RepassarLocador_prc As Byte
    
    Public Overridable Property ValDescontoCusta_prc As Double
        Get
            Return _ValDescontoCusta_prc
        End Get
        Set
            _ValDescontoCusta_prc = value
        End Set
    End Property
    
    Protected _ValDescontoCusta_prc As Double
    
    Public Overridable Property CapDescontoCusta_prc As String
        Get
            Return _CapDescontoCusta_prc
        End Get
        Set
            _CapDescontoCusta_prc = value
        End Set
    End Property
    
    Protected _CapDescontoCusta_prc As String
    
    Public Overridable Property ValDescontoImposto_prc As Double
        Get
            Return _ValDescontoImposto_prc
        End Get
        Set
            _ValDescontoImposto_prc = value
        End Set
    End Property
    
    Protected _ValDescontoImposto_prc As Double
    
    Public Overridable Property TotParcGrupo_prc As Short
        Get
            Return _TotParcGrupo_prc
        End Get
        Set
            _TotParcGrupo_prc = value
        End Set
    End Property
    
    Protected _TotParcGrupo_prc As Short
    
    ''' <summary>
    ''' Plain DateTime, so an unassigned object returns DateTime.MinValue here, while Data_Prc,
    ''' DtParc_Prc and the other Nullable-backed dates throw; comparing against DateTime.MinValue to
    ''' detect a missing date works for this property but not for those.
    ''' </summary>
    Public Overridable Property DataCad_Prc As DateTime
        Get
            Return _DataCad_Prc
        End Get
        Set
            _DataCad_Prc = value
        End Set
    End Property
    
    Protected _DataCad_Prc As DateTime
    
    Public Overridable Property DtJurosComJuros_Prc As Byte
        Get
            Return _DtJurosComJuros_Prc
        End Get
        Set
            _DtJurosComJuros_Prc = value
        End Set
    End Property
    
    Protected _DtJurosComJuros_Prc As Byte
    
    Public Overridable Property Obs_Prc As String
        Get
            Return _Obs_Prc
        End Get
        Set
            _Obs_Prc = value
        End Set
    End Property
    
    Protected _Obs_Prc As String
    
    Public Overridable Property DataIniPeriodoAluguel_prc As DateTime
        Get
            Return _DataIniPeriodoAluguel_prc.Value
        End Get
        Set
            _DataIniPeriodoAluguel_prc = Value
        End Set
    End Property
    
    Protected _DataIniPeriodoAluguel_prc As Nullable(Of DateTime)
    
    Public Overridable Property CapRepasse_Prc As String
        Get
            Return _CapRepasse_Prc
        End Get
        Set
            _CapRepasse_Prc = value
        End Set
    End Property
    
    Protected _CapRepasse_Prc As String
    
    ''' <summary>
    ''' NumeroBanco_prc is Nullable-backed while ContaBanco_prc below is a plain String, so a fresh
    ''' object reads Nothing for ContaBanco_prc yet throws for this one.
    ''' </summary>
    Public Overridable Property NumeroBanco_prc As Short
        Get
            Return _NumeroBanco_prc.Value
        End Get
        Set
            _NumeroBanco_prc = Value
        End Set
    End Property
    
    Protected _NumeroBanco_prc As Nullable(Of Short)
    
    Public Overridable Property ContaBanco_prc As String
        Get
            Return _ContaBanco_prc
        End Get
        Set
            _ContaBanco_prc = value
        End Set
    End Property
    
    Protected _ContaBanco_prc As String
    
    Public Overridable Property NumPcb_prc As Integer
        Get
            Return _NumPcb_prc.Value
        End Get
        Set
            _NumPcb_prc = Value
        End Set
    End Property
    
    Protected _NumPcb_prc As Nullable(Of Integer)
    
    Public Overridable Property DataSegJuros_prc As DateTime
        Get
            Return _DataSegJuros_prc.Value
        End Get
        Set
            _DataSegJuros_prc = Value
        End Set
    End Property
    
    Protected _DataSegJuros_prc As Nullable(Of DateTime)
    
    ''' <summary>
    ''' Nullable-backed Double with no range check, so once assigned, any Double, including a
    ''' negative value or NaN, is stored and returned as given.
    ''' </summary>
    Public Overridable Property PorcSegJuros_prc As Double
        Get
            Return _PorcSegJuros_prc.Value
        End Get
        Set
            _PorcSegJuros_prc = Value
        End Set
    End Property
    
    Protected _PorcSegJuros_prc As Nullable(Of Double)
    
    Public Overridable Property CarenciaAtraso_prc As Short
        Get
            Return _CarenciaAtraso_prc
        End Get
        Set
            _CarenciaAtraso_prc = value
        End Set
    End Property
    
    Protected _CarenciaAtraso_prc As Short
    
    Public Overridable Property CarenciaAtrasoCorrecao_prc As Short
        Get
            Return _CarenciaAtrasoCorrecao_prc
        End Get
        Set
            _CarenciaAtrasoCorrecao_prc = value
        End Set
    End Property
    
    Protected _CarenciaAtrasoCorrecao_prc As Short
    
    ''' <summary>
    ''' Declared as Short, not Byte or Boolean, so it accepts any value from -32768 to 32767 and
    ''' reads 0 when never assigned.
    ''' </summary>
    Public Overridable Property CobrarJurosProRata_prc As Short
        Get
            Return _CobrarJurosProRata_prc
        End Get
        Set
            _CobrarJurosProRata_prc = value
        End Set
    End Property
    
    Protected _CobrarJurosProRata_prc As Short
    
    ''' <summary>
    ''' Behaves like Status_Prc: it throws on read until assigned, and any Byte assigned sets it
    ''' permanently.
    ''' </summary>
    Public Overridable Property TipoSeguro_prc As Byte
        Get
            Return _TipoSeguro_prc.Value
        End Get
        Set
            _TipoSeguro_prc = value
        End Set
    End Property
    
    Protected _TipoSeguro_prc As Nullable(Of Byte)
    
    ''' <summary>
    ''' Plain Boolean that reads False when never assigned, so a False here cannot distinguish a
    ''' value that was never set from one set to False.
    ''' </summary>
    Public Overridable Property CobrarJurosProRataPrimeiroMes_prc As Boolean
        Get
            Return _CobrarJurosProRataPrimeiroMes_prc
        End Get
        Set
            _CobrarJurosProRataPrimeiroMes_prc = value
        End Set
    End Property
    
    Protected _CobrarJurosProRataPrimeiroMes_prc As Boolean
    
    Public Overridable Property CapDescontoCondicional_prc As String
        Get
            Return _CapDescontoCondicional_prc
        End Get
        Set
            _CapDescontoCondicional_prc = value
        End Set
    End Property
    
    Protected _CapDescontoCondicional_prc As String
    
    ''' <summary>
    ''' Nullable-backed Integer that gets its value from its setter, the full constructor or a
    ''' derived class writing the Protected field; until one of those runs, reading it throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Overridable Property NumMdrPreferencial_prc As Integer
        Get
            Return _NumMdrPreferencial_prc.Value
        End Get
        Set
            _NumMdrPreferencial_prc = Value
        End Set
    End Property
    
    Protected _NumMdrPreferencial_prc As Nullable(Of Integer)
    
    ''' <summary>
    ''' Cache for ColumnNames. Unlike the property fields it is Private, and neither constructor
    ''' touches it, so it stays Nothing until the first ColumnNames call.
    ''' </summary>
    Private _ContasReceberColumnNames As _ContasReceber.ContasReceberColumnNames
    
    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call for this object, so each ContasReceberInfo holds its own. Any state placed on the
    ''' returned object is seen by every caller of the same ContasReceberInfo instance.
    ''' </summary>
    Public Function ColumnNames() As _ContasReceber.ContasReceberColumnNames
        If _ContasReceberColumnNames Is Nothing Then
            _ContasReceberColumnNames = New _ContasReceber.ContasReceberColumnNames()
        End If
        Return _ContasReceberColumnNames
    End Function
End Class
