' Declares one part of the partial, MustInherit entity _PropostaVenda, which derives from
' SqlClientEntity and exposes columns of its row as typed, Overridable properties. Each typed
' property passes a member of fields together with a column name string to GetField, then hands
' the result to a Boolean, Byte, Short, Integer, Double, Date or String get or set helper of the
' base class. No property here keeps a field of its own, so all values live in whatever GetField
' returns. The helper properties at the end give four columns a text view: an empty string maps to
' SetColumnNull, IsColumnNull is checked before any read, and other text is converted and assigned
' through the typed property of the same name without the s_ prefix. Only a derived class can be
' created, and any of these properties may be replaced by it.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _PropostaVenda
    Inherits SqlClientEntity

#Region "Entity Fields"
    '
    ' Use this region to define the entity's properties. You can generate this region.
    '

    '<summary>
    ' The ZerarCorrecaoNegativa_pven field.
    ' Original Name: ZerarCorrecaoNegativa_pven
    '</summary>
    Public Overridable Property ZerarCorrecaoNegativa_pven() As Boolean
        Get
            ' The getter and the setter pass the same fields member and the same column name
            ' string to GetField. Keep both accessors identical when editing, so that a value
            ' written through the setter is the one read back.
            Return GetBoolean(GetField(fields.ZerarCorrecaoNegativa_pven, "ZerarCorrecaoNegativa_pven"))
        End Get
        Set(ByVal value As Boolean)
            ' The parameter is a Boolean, so a caller that assigns Nothing in VB passes False to
            ' SetBoolean. Nothing in this accessor writes a null.
            SetBoolean(GetField(fields.ZerarCorrecaoNegativa_pven, "ZerarCorrecaoNegativa_pven"), value)
        End Set
    End Property

    '<summary>
    ' The JuroAtrasoMensal_pven field.
    ' Original Name: JuroAtrasoMensal_pven
    '</summary>
    Public Overridable Property JuroAtrasoMensal_pven() As Boolean
        Get
            ' This flag is read and written independently of the other flags. No property in this
            ' file derives one flag from another.
            Return GetBoolean(GetField(fields.JuroAtrasoMensal_pven, "JuroAtrasoMensal_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.JuroAtrasoMensal_pven, "JuroAtrasoMensal_pven"), value)
        End Set
    End Property

    '<summary>
    ' The CorrecaoCrescente_pven field.
    ' Original Name: CorrecaoCrescente_pven
    '</summary>
    Public Overridable Property CorrecaoCrescente_pven() As Boolean
        Get
            ' Same Boolean pattern as the flags above. Setting this flag does not reset or check
            ' any other property.
            Return GetBoolean(GetField(fields.CorrecaoCrescente_pven, "CorrecaoCrescente_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.CorrecaoCrescente_pven, "CorrecaoCrescente_pven"), value)
        End Set
    End Property

    '<summary>
    ' The CorrecaoAtrasoPerson_pven field.
    ' Original Name: CorrecaoAtrasoPerson_pven
    '</summary>
    Public Overridable Property CorrecaoAtrasoPerson_pven() As Boolean
        Get
            ' The column name string passed to GetField must be copied exactly as written when the
            ' same column is named elsewhere, for example in IsColumnNull or SetColumnNull.
            Return GetBoolean(GetField(fields.CorrecaoAtrasoPerson_pven, "CorrecaoAtrasoPerson_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.CorrecaoAtrasoPerson_pven, "CorrecaoAtrasoPerson_pven"), value)
        End Set
    End Property

    '<summary>
    ' The JurosAnual_pven field.
    ' Original Name: JurosAnual_pven
    '</summary>
    Public Overridable Property JurosAnual_pven() As Byte
        Get
            ' Byte limits this value to 0 through 255. A caller converting a larger number, such
            ' as 300, with CByte gets an OverflowException before this setter runs, unless integer
            ' overflow checks are removed.
            Return GetByte(GetField(fields.JurosAnual_pven, "JurosAnual_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.JurosAnual_pven, "JurosAnual_pven"), value)
        End Set
    End Property

    '<summary>
    ' The PeriodoMesJuros_pven field.
    ' Original Name: PeriodoMesJuros_pven
    '</summary>
    Public Overridable Property PeriodoMesJuros_pven() As Short
        Get
            ' The Short return type bounds this value to -32768 through 32767.
            Return GetShort(GetField(fields.PeriodoMesJuros_pven, "PeriodoMesJuros_pven"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.PeriodoMesJuros_pven, "PeriodoMesJuros_pven"), value)
        End Set
    End Property

    '<summary>
    ' The AnteciparCorrecaoProxPer_pven field.
    ' Original Name: AnteciparCorrecaoProxPer_pven
    '</summary>
    Public Overridable Property AnteciparCorrecaoProxPer_pven() As Boolean
        Get
            ' A plain Boolean flag. The getter returns whatever GetBoolean produces for the field,
            ' with no default applied here.
            Return GetBoolean(GetField(fields.AnteciparCorrecaoProxPer_pven, "AnteciparCorrecaoProxPer_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.AnteciparCorrecaoProxPer_pven, "AnteciparCorrecaoProxPer_pven"), value)
        End Set
    End Property

    '<summary>
    ' The Anexos_pven field.
    ' Original Name: Anexos_pven
    '</summary>
    Public Overridable Property Anexos_pven() As Byte
        Get
            ' Unlike the Boolean flags, this column is a Byte. It can therefore hold any value
            ' from 0 to 255, not only two states.
            Return GetByte(GetField(fields.Anexos_pven, "Anexos_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.Anexos_pven, "Anexos_pven"), value)
        End Set
    End Property

    '<summary>
    ' The PorcOportunidade_pven field.
    ' Original Name: PorcOportunidade_pven
    '</summary>
    Public Overridable Property PorcOportunidade_pven() As Double
        Get
            ' Double is binary floating point, so a decimal value such as 0.1 is held only
            ' approximately. Compare results with a tolerance rather than with =.
            Return GetDouble(GetField(fields.PorcOportunidade_pven, "PorcOportunidade_pven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.PorcOportunidade_pven, "PorcOportunidade_pven"), value)
        End Set
    End Property

    '<summary>
    ' The AteHabiteSe_pven field.
    ' Original Name: AteHabiteSe_pven
    '</summary>
    Public Overridable Property AteHabiteSe_pven() As Boolean
        Get
            ' Same Boolean pattern. Any dependence between this flag and the date or numeric
            ' columns is not enforced here.
            Return GetBoolean(GetField(fields.AteHabiteSe_pven, "AteHabiteSe_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.AteHabiteSe_pven, "AteHabiteSe_pven"), value)
        End Set
    End Property

    '<summary>
    ' The RET_pven field.
    ' Original Name: RET_pven
    '</summary>
    Public Overridable Property RET_pven() As Boolean
        Get
            ' Read separately from NumRet_pven below. Setting this flag to False does not clear
            ' that number, and setting a number does not raise this flag.
            Return GetBoolean(GetField(fields.RET_pven, "RET_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.RET_pven, "RET_pven"), value)
        End Set
    End Property

    '<summary>
    ' The NumRet_pven field.
    ' Original Name: NumRet_pven
    '</summary>
    Public Overridable Property NumRet_pven() As Short
        Get
            ' A Short column with the same -32768 to 32767 range as PeriodoMesJuros_pven.
            Return GetShort(GetField(fields.NumRet_pven, "NumRet_pven"))
        End Get
        Set(ByVal value As Short)
            SetShort(GetField(fields.NumRet_pven, "NumRet_pven"), value)
        End Set
    End Property

    '<summary>
    ' The NumCsf_pven field.
    ' Original Name: NumCsf_pven
    '</summary>
    Public Overridable Property NumCsf_pven() As Integer
        Get
            ' Integer spans -2147483648 to 2147483647, which is wider than the Short and Byte
            ' columns around it.
            Return GetInteger(GetField(fields.NumCsf_pven, "NumCsf_pven"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.NumCsf_pven, "NumCsf_pven"), value)
        End Set
    End Property

    '<summary>
    ' The DataIniContrato_pven field.
    ' Original Name: DataIniContrato_pven
    '</summary>
    Public Overridable Property DataIniContrato_pven() As Date
        Get
            ' Date is a value type, so this getter always returns a Date. How GetDateTime treats a
            ' null column is decided in the base class.
            Return GetDateTime(GetField(fields.DataIniContrato_pven, "DataIniContrato_pven"))
        End Get
        Set(ByVal value As Date)
            ' Assigning Nothing to a VB Date gives Date.MinValue, and that is the value
            ' SetDateTime then receives.
            SetDateTime(GetField(fields.DataIniContrato_pven, "DataIniContrato_pven"), value)
        End Set
    End Property

    '<summary>
    ' The DataFimContrato_pven field.
    ' Original Name: DataFimContrato_pven
    '</summary>
    Public Overridable Property DataFimContrato_pven() As Date
        Get
            ' No check here keeps this date after DataIniContrato_pven. The two dates are set
            ' independently, so a caller can store an end before a start.
            Return GetDateTime(GetField(fields.DataFimContrato_pven, "DataFimContrato_pven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataFimContrato_pven, "DataFimContrato_pven"), value)
        End Set
    End Property

    '<summary>
    ' The TipoFianca_pven field.
    ' Original Name: TipoFianca_pven
    '</summary>
    Public Overridable Property TipoFianca_pven() As Byte
        Get
            ' A Byte code column. This property passes the value through without validating it
            ' against any list of allowed values.
            Return GetByte(GetField(fields.TipoFianca_pven, "TipoFianca_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.TipoFianca_pven, "TipoFianca_pven"), value)
        End Set
    End Property

    '<summary>
    ' The Txt1Fianca_pven field.
    ' Original Name: Txt1Fianca_pven
    '</summary>
    Public Overridable Property Txt1Fianca_pven() As String
        Get
            ' String is a reference type, so this setter can receive Nothing. What GetString
            ' returns for a null column is decided in the base class.
            Return GetString(GetField(fields.Txt1Fianca_pven, "Txt1Fianca_pven"))
        End Get
        Set(ByVal value As String)
            ' The value is forwarded unchanged, so an empty string reaches SetString as it is. By
            ' contrast, s_Obra_pven below turns an empty string into a null column.
            SetString(GetField(fields.Txt1Fianca_pven, "Txt1Fianca_pven"), value)
        End Set
    End Property

    '<summary>
    ' The Txt2Fianca_pven field.
    ' Original Name: Txt2Fianca_pven
    '</summary>
    Public Overridable Property Txt2Fianca_pven() As String
        Get
            Return GetString(GetField(fields.Txt2Fianca_pven, "Txt2Fianca_pven"))
        End Get
        Set(ByVal value As String)
            ' Each of the three text columns is its own field. Writing one leaves the other two
            ' untouched.
            SetString(GetField(fields.Txt2Fianca_pven, "Txt2Fianca_pven"), value)
        End Set
    End Property

    '<summary>
    ' The Txt3Fianca_pven field.
    ' Original Name: Txt3Fianca_pven
    '</summary>
    Public Overridable Property Txt3Fianca_pven() As String
        Get
            Return GetString(GetField(fields.Txt3Fianca_pven, "Txt3Fianca_pven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.Txt3Fianca_pven, "Txt3Fianca_pven"), value)
        End Set
    End Property

    '<summary>
    ' The DataFianca_pven field.
    ' Original Name: DataFianca_pven
    '</summary>
    Public Overridable Property DataFianca_pven() As Date
        Get
            ' Same Date pattern as DataIniContrato_pven. A value set from Nothing arrives as
            ' Date.MinValue.
            Return GetDateTime(GetField(fields.DataFianca_pven, "DataFianca_pven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataFianca_pven, "DataFianca_pven"), value)
        End Set
    End Property

    '<summary>
    ' The ValFianca_pven field.
    ' Original Name: ValFianca_pven
    '</summary>
    Public Overridable Property ValFianca_pven() As Double
        Get
            ' A Double like PorcOportunidade_pven, so the same rounding caution applies when it is
            ' summed or compared.
            Return GetDouble(GetField(fields.ValFianca_pven, "ValFianca_pven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValFianca_pven, "ValFianca_pven"), value)
        End Set
    End Property

    '<summary>
    ' The NomeSegIncendio_pven field.
    ' Original Name: NomeSegIncendio_pven
    '</summary>
    Public Overridable Property NomeSegIncendio_pven() As String
        Get
            Return GetString(GetField(fields.NomeSegIncendio_pven, "NomeSegIncendio_pven"))
        End Get
        Set(ByVal value As String)
            ' The string is passed to SetString without trimming or a length check. Any length
            ' limit of the column is not enforced by this property.
            SetString(GetField(fields.NomeSegIncendio_pven, "NomeSegIncendio_pven"), value)
        End Set
    End Property

    '<summary>
    ' The ApoliceSegIncendio_pven field.
    ' Original Name: ApoliceSegIncendio_pven
    '</summary>
    Public Overridable Property ApoliceSegIncendio_pven() As String
        Get
            Return GetString(GetField(fields.ApoliceSegIncendio_pven, "ApoliceSegIncendio_pven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.ApoliceSegIncendio_pven, "ApoliceSegIncendio_pven"), value)
        End Set
    End Property

    '<summary>
    ' The ValSegIncendio_pven field.
    ' Original Name: ValSegIncendio_pven
    '</summary>
    Public Overridable Property ValSegIncendio_pven() As Double
        Get
            ' Stored as Double, so a value such as 1234.56 is held as the nearest binary fraction,
            ' not as exact decimal digits.
            Return GetDouble(GetField(fields.ValSegIncendio_pven, "ValSegIncendio_pven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.ValSegIncendio_pven, "ValSegIncendio_pven"), value)
        End Set
    End Property

    '<summary>
    ' The DataVencSegIncendio_pven field.
    ' Original Name: DataVencSegIncendio_pven
    '</summary>
    Public Overridable Property DataVencSegIncendio_pven() As Date
        Get
            ' A Date read through GetDateTime. Because the return type is not nullable, callers
            ' cannot tell an unset date from a stored one through this property alone.
            Return GetDateTime(GetField(fields.DataVencSegIncendio_pven, "DataVencSegIncendio_pven"))
        End Get
        Set(ByVal value As Date)
            SetDateTime(GetField(fields.DataVencSegIncendio_pven, "DataVencSegIncendio_pven"), value)
        End Set
    End Property

    '<summary>
    ' The ContratoCEF_pven field.
    ' Original Name: ContratoCEF_pven
    '</summary>
    Public Overridable Property ContratoCEF_pven() As String
        Get
            ' Plain string passthrough. An empty string and Nothing both reach SetString
            ' unchanged.
            Return GetString(GetField(fields.ContratoCEF_pven, "ContratoCEF_pven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.ContratoCEF_pven, "ContratoCEF_pven"), value)
        End Set
    End Property

    '<summary>
    ' The HistLanc_pven field.
    ' Original Name: HistLanc_pven
    '</summary>
    Public Overridable Property HistLanc_pven() As String
        Get
            ' The three HistLanc text columns are separate fields with separate column names, read
            ' and written one at a time.
            Return GetString(GetField(fields.HistLanc_pven, "HistLanc_pven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLanc_pven, "HistLanc_pven"), value)
        End Set
    End Property

    '<summary>
    ' The HistLancRec_pven field.
    ' Original Name: HistLancRec_pven
    '</summary>
    Public Overridable Property HistLancRec_pven() As String
        Get
            Return GetString(GetField(fields.HistLancRec_pven, "HistLancRec_pven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLancRec_pven, "HistLancRec_pven"), value)
        End Set
    End Property

    '<summary>
    ' The HistLancJurosCorrecao_pven field.
    ' Original Name: HistLancJurosCorrecao_pven
    '</summary>
    Public Overridable Property HistLancJurosCorrecao_pven() As String
        Get
            Return GetString(GetField(fields.HistLancJurosCorrecao_pven, "HistLancJurosCorrecao_pven"))
        End Get
        Set(ByVal value As String)
            SetString(GetField(fields.HistLancJurosCorrecao_pven, "HistLancJurosCorrecao_pven"), value)
        End Set
    End Property

    '<summary>
    ' The SPEDPisCofins_pven field.
    ' Original Name: SPEDPisCofins_pven
    '</summary>
    Public Overridable Property SPEDPisCofins_pven() As Boolean
        Get
            ' Same Boolean pattern as the other flags. A Nothing assignment arrives as False.
            Return GetBoolean(GetField(fields.SPEDPisCofins_pven, "SPEDPisCofins_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.SPEDPisCofins_pven, "SPEDPisCofins_pven"), value)
        End Set
    End Property

    '<summary>
    ' The Atividade_pven field.
    ' Original Name: Atividade_pven
    '</summary>
    Public Overridable Property Atividade_pven() As Byte
        Get
            ' The Byte code columns from here to TermoReserva_pven all follow the same GetByte and
            ' SetByte pattern, each with its own field and name.
            Return GetByte(GetField(fields.Atividade_pven, "Atividade_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.Atividade_pven, "Atividade_pven"), value)
        End Set
    End Property

    '<summary>
    ' The DiaRepasse_pven field.
    ' Original Name: DiaRepasse_pven
    '</summary>
    Public Overridable Property DiaRepasse_pven() As Byte
        Get
            ' A Byte caps this value at 255. No range narrower than that is checked here.
            Return GetByte(GetField(fields.DiaRepasse_pven, "DiaRepasse_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.DiaRepasse_pven, "DiaRepasse_pven"), value)
        End Set
    End Property

    '<summary>
    ' The CobrarImposto_pven field.
    ' Original Name: CobrarImposto_pven
    '</summary>
    Public Overridable Property CobrarImposto_pven() As Byte
        Get
            Return GetByte(GetField(fields.CobrarImposto_pven, "CobrarImposto_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.CobrarImposto_pven, "CobrarImposto_pven"), value)
        End Set
    End Property

    '<summary>
    ' The CobrarTaxaAdm_pven field.
    ' Original Name: CobrarTaxaAdm_pven
    '</summary>
    Public Overridable Property CobrarTaxaAdm_pven() As Byte
        Get
            Return GetByte(GetField(fields.CobrarTaxaAdm_pven, "CobrarTaxaAdm_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.CobrarTaxaAdm_pven, "CobrarTaxaAdm_pven"), value)
        End Set
    End Property

    '<summary>
    ' The NumPcb_pven field.
    ' Original Name: NumPcb_pven
    '</summary>
    Public Overridable Property NumPcb_pven() As Integer
        Get
            ' An Integer column read through GetInteger, matching NumCsf_pven in type and range.
            Return GetInteger(GetField(fields.NumPcb_pven, "NumPcb_pven"))
        End Get
        Set(ByVal value As Integer)
            SetInteger(GetField(fields.NumPcb_pven, "NumPcb_pven"), value)
        End Set
    End Property

    '<summary>
    ' The UtilizarDescUltimaParc_pven field.
    ' Original Name: UtilizarDescUltimaParc_pven
    '</summary>
    Public Overridable Property UtilizarDescUltimaParc_pven() As Boolean
        Get
            ' Same Boolean pattern. The getter simply returns what GetBoolean yields.
            Return GetBoolean(GetField(fields.UtilizarDescUltimaParc_pven, "UtilizarDescUltimaParc_pven"))
        End Get
        Set(ByVal value As Boolean)
            SetBoolean(GetField(fields.UtilizarDescUltimaParc_pven, "UtilizarDescUltimaParc_pven"), value)
        End Set
    End Property

    '<summary>
    ' The TipoContrato_pven field.
    ' Original Name: TipoContrato_pven
    '</summary>
    Public Overridable Property TipoContrato_pven() As Byte
        Get
            Return GetByte(GetField(fields.TipoContrato_pven, "TipoContrato_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.TipoContrato_pven, "TipoContrato_pven"), value)
        End Set
    End Property

    '<summary>
    ' The MetodoAmortizacao_pven field.
    ' Original Name: MetodoAmortizacao_pven
    '</summary>
    Public Overridable Property MetodoAmortizacao_pven() As Byte
        Get
            Return GetByte(GetField(fields.MetodoAmortizacao_pven, "MetodoAmortizacao_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.MetodoAmortizacao_pven, "MetodoAmortizacao_pven"), value)
        End Set
    End Property

    '<summary>
    ' The IndicPrecoPreObra_pven field.
    ' Original Name: IndicPrecoPreObra_pven
    '</summary>
    Public Overridable Property IndicPrecoPreObra_pven() As Byte
        Get
            ' The names IndicPrecoPreObra_pven and IndicePrecoPosObra_pven differ in spelling.
            ' Copy each one exactly as it stands when referring to it.
            Return GetByte(GetField(fields.IndicPrecoPreObra_pven, "IndicPrecoPreObra_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.IndicPrecoPreObra_pven, "IndicPrecoPreObra_pven"), value)
        End Set
    End Property

    '<summary>
    ' The IndicePrecoPosObra_pven field.
    ' Original Name: IndicePrecoPosObra_pven
    '</summary>
    Public Overridable Property IndicePrecoPosObra_pven() As Byte
        Get
            ' Same Byte pattern as the column above, with its own field and column name.
            Return GetByte(GetField(fields.IndicePrecoPosObra_pven, "IndicePrecoPosObra_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.IndicePrecoPosObra_pven, "IndicePrecoPosObra_pven"), value)
        End Set
    End Property

    '<summary>
    ' The JurosAnualPercent_pven field.
    ' Original Name: JurosAnualPercent_pven
    '</summary>
    Public Overridable Property JurosAnualPercent_pven() As Double
        Get
            ' This column is separate from JurosAnual_pven, which is a Byte. Setting one does not
            ' update the other.
            Return GetDouble(GetField(fields.JurosAnualPercent_pven, "JurosAnualPercent_pven"))
        End Get
        Set(ByVal value As Double)
            SetDouble(GetField(fields.JurosAnualPercent_pven, "JurosAnualPercent_pven"), value)
        End Set
    End Property

    '<summary>
    ' The AplicacaoJuros_pven field.
    ' Original Name: AplicacaoJuros_pven
    '</summary>
    Public Overridable Property AplicacaoJuros_pven() As Byte
        Get
            ' A Byte code with no validation in this accessor.
            Return GetByte(GetField(fields.AplicacaoJuros_pven, "AplicacaoJuros_pven"))
        End Get
        Set(ByVal value As Byte)
            SetByte(GetField(fields.AplicacaoJuros_pven, "AplicacaoJuros_pven"), value)
        End Set
    End Property

    '<summary>
    ' The TermoReserva_pven field.
    ' Original Name: TermoReserva_pven
    '</summary>
    Public Overridable Property TermoReserva_pven() As Byte
        Get
            Return GetByte(GetField(fields.TermoReserva_pven, "TermoReserva_pven"))
        End Get
        Set(ByVal value As Byte)
            ' The last typed setter. Like the rest, it relies on GetField to locate the field and
            ' on SetByte to store the value.
            SetByte(GetField(fields.TermoReserva_pven, "TermoReserva_pven"), value)
        End Set
    End Property

#End Region


#Region "Helper Methods"
    ''' <summary>
    ''' Text view of NumProp_pven. An empty string stands for a database null, and any other text is
    ''' converted and assigned through the typed NumProp_pven property.
    ''' </summary>
    Public Overridable Property s_NumProp_pven() As String
        Get
            ' The null check comes first and uses only the column name. For a null column,
            ' String.Empty is returned without calling GetField or GetIntegerAsString.
            If Me.IsColumnNull("NumProp_pven") Then
                Return String.Empty
            Else
                ' Reached only when the column is not null. The fields member and name given to
                ' GetField should match the name tested above.
                Return GetIntegerAsString(GetField(fields.NumProp_pven, "NumProp_pven"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB's = on strings treats Nothing as equal to an empty string, so both "" and Nothing
            ' take this branch and clear the column.
            If String.Empty = value Then
                ' Empty text never reaches SetIntegerAsString; it is turned into a null here
                ' instead.
                SetColumnNull("NumProp_pven")
            Else
                ' Non-empty text such as "125" is handed to SetIntegerAsString, and the result is
                ' assigned to NumProp_pven. The handling of text that is not a number is left to
                ' SetIntegerAsString.
                NumProp_pven = SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null pattern as s_NumProp_pven, applied to a Short column read through
    ''' GetShortAsString and written through SetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_pven() As String
        Get
            If Me.IsColumnNull("Empresa_pven") Then
                Return String.Empty
            Else
                ' Conversion to text happens only after the IsColumnNull check has ruled out a
                ' null.
                Return GetShortAsString(GetField(fields.Empresa_pven, "Empresa_pven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Empresa_pven")
            Else
                ' The converted value goes through the typed Empresa_pven property rather than
                ' straight to a set helper.
                Empresa_pven = SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Obra_pven is already text, yet it goes through the same wrapper. Through this property, an
    ''' empty string is stored as a null and never as an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_pven() As String
        Get
            If Me.IsColumnNull("Obra_pven") Then
                Return String.Empty
            Else
                ' GetStringAsString is used even though the column is text, which keeps this
                ' getter shaped like the numeric helpers.
                Return GetStringAsString(GetField(fields.Obra_pven, "Obra_pven"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                SetColumnNull("Obra_pven")
            Else
                ' SetStringAsString sits between the text and Obra_pven, even though both sides
                ' are strings.
                Obra_pven = SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for NumPptCliente_pven, using the Integer conversion helpers as s_NumProp_pven
    ''' does.
    ''' </summary>
    Public Overridable Property s_NumPptCliente_pven() As String
        Get
            If Me.IsColumnNull("NumPptCliente_pven") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumPptCliente_pven, "NumPptCliente_pven"))
            End If
        End Get
        Set(ByVal value As String)
            ' Whitespace such as " " is not equal to String.Empty, so it skips the null branch.
            If String.Empty = value Then
                SetColumnNull("NumPptCliente_pven")
            Else
                ' That whitespace, like any other non-empty text, is passed to SetIntegerAsString,
                ' and the result is assigned to NumPptCliente_pven.
                NumPptCliente_pven = SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

End Class
