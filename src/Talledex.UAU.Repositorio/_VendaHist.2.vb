' Exposes the columns of one record as typed, overridable properties on top of the field storage
' inherited from SqlClientEntity. Every accessor follows one path: it passes the matching member
' of Me.fields, together with the column name as a literal, to GetField, then hands the result to
' the typed Get or Set method that matches the property's declared type (DateTime, Short, Byte,
' Double, String or Boolean). No accessor keeps state of its own, caches a value or checks one
' property against another, so properties can be read and written in any order. Range limits come
' only from the .NET types themselves, and within them every value reaches the base setter as
' given.
Partial Public MustInherit Class _VendaHist

    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' The literal "DataCancel_vhist" is separate from the property name, so renaming the property
    ''' does not change the column it reads and writes. The same holds for every property in this
    ''' class. Because the class is MustInherit and each property is Overridable, a derived class
    ''' can replace either accessor, and an override that does not call MyBase never reaches the
    ''' base storage for that column.
    ''' </summary>
    Public Overridable Property DataCancel_vhist() As Date
        Get
            ' GetField runs again on every read, with both the Me.fields member and the literal,
            ' before GetDateTime converts the result. Date is a value type, so this getter hands
            ' its caller a Date value and never a null reference.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCancel_vhist, "DataCancel_vhist"))
        End Get
        Set(ByVal value As Date)
            ' This line passes the same member and literal as the getter above. If only one
            ' accessor's arguments are edited, the two no longer call GetField with matching
            ' arguments. Any time of day in value reaches SetDateTime as given, because nothing
            ' here truncates it.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCancel_vhist, "DataCancel_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Short holds -32768 to 32767. A caller that converts a larger number, such as CShort(40000),
    ''' gets an OverflowException before this setter runs.
    ''' </summary>
    Public Overridable Property CodDvg_vhist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodDvg_vhist, "CodDvg_vhist"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodDvg_vhist, "CodDvg_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumFin_vhist has the same Short range as CodDvg_vhist. With VB's default overflow checking,
    ''' a caller that computes 32767 + 1 in Short arithmetic before assigning gets an
    ''' OverflowException instead of a wrapped value.
    ''' </summary>
    Public Overridable Property NumFin_vhist() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumFin_vhist, "NumFin_vhist"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumFin_vhist, "NumFin_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' This value is a Byte number, unlike the Boolean properties further down. Callers pass 0 to
    ''' 255, not True or False.
    ''' </summary>
    Public Overridable Property CobrarTaxaBol_vhist() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.CobrarTaxaBol_vhist, "CobrarTaxaBol_vhist"))
        End Get
        Set(ByVal value As Byte)
            ' In VB, CByte(True) gives 255, not 1, and CByte(False) gives 0. A caller that
            ' converts a Boolean before assigning therefore stores 255 here.
            MyBase.SetByte(MyBase.GetField(Me.fields.CobrarTaxaBol_vhist, "CobrarTaxaBol_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCadVen_vhist takes the same Date read and write path as DataCancel_vhist. Its setter
    ''' accepts any Date the type can hold, from 1 January 0001 to 31 December 9999.
    ''' </summary>
    Public Overridable Property DataCadVen_vhist() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCadVen_vhist, "DataCadVen_vhist"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCadVen_vhist, "DataCadVen_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Also a Byte rather than a Boolean, so it takes the same 0 to 255 range as
    ''' CobrarTaxaBol_vhist.
    ''' </summary>
    Public Overridable Property AlmoxCentral_vhist() As Byte
        Get
            ' The result is a plain Byte. A caller that tests it with CBool treats every nonzero
            ' value as True, not only 1, so 2 and 255 both count as True.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AlmoxCentral_vhist, "AlmoxCentral_vhist"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AlmoxCentral_vhist, "AlmoxCentral_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' No enumeration or named constants are defined for this Byte in the class, so the setter
    ''' accepts any code from 0 to 255, and callers compare raw numbers.
    ''' </summary>
    Public Overridable Property TipoVenda_vhist() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoVenda_vhist, "TipoVenda_vhist"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoVenda_vhist, "TipoVenda_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte bounds this to 0 to 255. Nothing in this setter limits it to a day of the month, so 0
    ''' or 40 reach SetByte as given.
    ''' </summary>
    Public Overridable Property DiaRepasse_vhist() As Byte
        Get
            ' The stored number comes back unadjusted. A caller that passes it to New Date(year,
            ' month, day) gets an ArgumentOutOfRangeException for 0, or for a day past the month's
            ' end, such as 31 in April.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.DiaRepasse_vhist, "DiaRepasse_vhist"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.DiaRepasse_vhist, "DiaRepasse_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double is binary floating point, so decimal amounts are approximate: 0.1 + 0.2 evaluates to
    ''' 0.30000000000000004 rather than 0.3.
    ''' </summary>
    Public Overridable Property ValProvisaoCurto_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_vhist, "ValProvisaoCurto_vhist"))
        End Get
        Set(ByVal value As Double)
            ' Any Double reaches SetDouble untouched, including negative numbers, NaN and
            ' infinities. This setter does not round to cents.
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoCurto_vhist, "ValProvisaoCurto_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The long amount is read and written apart from the short amount. Nothing here sums the two
    ''' or compares one with the other.
    ''' </summary>
    Public Overridable Property ValProvisaoLongo_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_vhist, "ValProvisaoLongo_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoLongo_vhist, "ValProvisaoLongo_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The Cap* values are strings, kept apart from the Double amounts above. Nothing here links a
    ''' CapProvisaoCurto_vhist value to ValProvisaoCurto_vhist, and setting one leaves the other's
    ''' accessor untouched.
    ''' </summary>
    Public Overridable Property CapProvisaoCurto_vhist() As String
        Get
            ' The GetString result is returned as is. This getter does not trim it or turn Nothing
            ' into an empty string, so callers get exactly what GetString produces.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapProvisaoCurto_vhist, "CapProvisaoCurto_vhist"))
        End Get
        Set(ByVal value As String)
            ' A VB String argument may be Nothing, and this setter forwards it to SetString
            ' without a check. No length limit is applied here.
            MyBase.SetString(MyBase.GetField(Me.fields.CapProvisaoCurto_vhist, "CapProvisaoCurto_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' This property shares its name pattern with CapProvisaoCurto_vhist and uses the same string
    ''' read and write path.
    ''' </summary>
    Public Overridable Property CapProvisaoLongo_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapProvisaoLongo_vhist, "CapProvisaoLongo_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapProvisaoLongo_vhist, "CapProvisaoLongo_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' A Date carries a time of day. If a caller compares this value with DataFimContrato_vhist,
    ''' two values on the same day at different hours are unequal.
    ''' </summary>
    Public Overridable Property DataIniContrato_vhist() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIniContrato_vhist, "DataIniContrato_vhist"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIniContrato_vhist, "DataIniContrato_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' This setter does not compare the value with DataIniContrato_vhist. An end date earlier than
    ''' the start date is accepted here.
    ''' </summary>
    Public Overridable Property DataFimContrato_vhist() As Date
        Get
            ' The end date is read through the same GetDateTime conversion as the start date, so
            ' both get whatever handling that conversion applies.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFimContrato_vhist, "DataFimContrato_vhist"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFimContrato_vhist, "DataFimContrato_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' TipoFianca_vhist is another raw Byte code. It is read and written without any mapping to
    ''' names.
    ''' </summary>
    Public Overridable Property TipoFianca_vhist() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoFianca_vhist, "TipoFianca_vhist"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoFianca_vhist, "TipoFianca_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Txt1, Txt2 and Txt3 each have their own member and column name. Writing one does not go
    ''' through the accessors of the other two.
    ''' </summary>
    Public Overridable Property Txt1Fianca_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Txt1Fianca_vhist, "Txt1Fianca_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Txt1Fianca_vhist, "Txt1Fianca_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The three text slots are reached only through their own properties. No indexed accessor
    ''' exists, so code that walks all three must name each property in turn.
    ''' </summary>
    Public Overridable Property Txt2Fianca_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Txt2Fianca_vhist, "Txt2Fianca_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Txt2Fianca_vhist, "Txt2Fianca_vhist"), value)
        End Set
    End Property

    Public Overridable Property Txt3Fianca_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Txt3Fianca_vhist, "Txt3Fianca_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Txt3Fianca_vhist, "Txt3Fianca_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' DataFianca_vhist is stored with no check against the contract dates above, or against any
    ''' other Date in the class.
    ''' </summary>
    Public Overridable Property DataFianca_vhist() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFianca_vhist, "DataFianca_vhist"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFianca_vhist, "DataFianca_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' After arithmetic, an equality test on Double amounts can fail. In VB, 0.1 * 3 = 0.3 is
    ''' False, so comparisons on this value need a tolerance.
    ''' </summary>
    Public Overridable Property ValFianca_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValFianca_vhist, "ValFianca_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValFianca_vhist, "ValFianca_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The name is stored exactly as passed. Case and surrounding spaces are kept, because the
    ''' setter changes nothing.
    ''' </summary>
    Public Overridable Property NomeSegIncendio_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NomeSegIncendio_vhist, "NomeSegIncendio_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NomeSegIncendio_vhist, "NomeSegIncendio_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Because the policy number is held as a String, leading zeros such as "00123" survive. A
    ''' numeric type would have reduced that to 123.
    ''' </summary>
    Public Overridable Property ApoliceSegIncendio_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ApoliceSegIncendio_vhist, "ApoliceSegIncendio_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ApoliceSegIncendio_vhist, "ApoliceSegIncendio_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' ValSegIncendio_vhist is independent of ValFianca_vhist and of the provision amounts.
    ''' Assigning one never changes another.
    ''' </summary>
    Public Overridable Property ValSegIncendio_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValSegIncendio_vhist, "ValSegIncendio_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValSegIncendio_vhist, "ValSegIncendio_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Nothing here compares this due date with today's date. An expired date is read and written
    ''' like any other.
    ''' </summary>
    Public Overridable Property DataVencSegIncendio_vhist() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVencSegIncendio_vhist, "DataVencSegIncendio_vhist"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVencSegIncendio_vhist, "DataVencSegIncendio_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The setter does not weigh this amount against any total. A negative value, or one larger
    ''' than every other amount, passes through.
    ''' </summary>
    Public Overridable Property ValDescontoImposto_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValDescontoImposto_vhist, "ValDescontoImposto_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValDescontoImposto_vhist, "ValDescontoImposto_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Assigning DataAprovacao_vhist leaves UsrAprovacao_vhist as it was, and the reverse holds
    ''' too. Each goes through its own GetField call.
    ''' </summary>
    Public Overridable Property DataAprovacao_vhist() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAprovacao_vhist, "DataAprovacao_vhist"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAprovacao_vhist, "DataAprovacao_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The user text is stored as given. No lookup or format check happens in this accessor.
    ''' </summary>
    Public Overridable Property UsrAprovacao_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAprovacao_vhist, "UsrAprovacao_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAprovacao_vhist, "UsrAprovacao_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' HistLanc_vhist, HistLancRec_vhist and HistLancJurosCorrecao_vhist are three separate
    ''' strings. Writing one never fills in the others.
    ''' </summary>
    Public Overridable Property HistLanc_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLanc_vhist, "HistLanc_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLanc_vhist, "HistLanc_vhist"), value)
        End Set
    End Property

    Public Overridable Property HistLancRec_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLancRec_vhist, "HistLancRec_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLancRec_vhist, "HistLancRec_vhist"), value)
        End Set
    End Property

    Public Overridable Property HistLancJurosCorrecao_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLancJurosCorrecao_vhist, "HistLancJurosCorrecao_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLancJurosCorrecao_vhist, "HistLancJurosCorrecao_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' From here the settings are Boolean and take True/False. That differs from the Byte-typed
    ''' properties above, which take numbers.
    ''' </summary>
    Public Overridable Property ZerarCorrecaoNegativa_vhist() As Boolean
        Get
            ' The getter returns whatever GetBoolean produces for this column, and no default is
            ' applied on top of it.
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ZerarCorrecaoNegativa_vhist, "ZerarCorrecaoNegativa_vhist"))
        End Get
        Set(ByVal value As Boolean)
            ' A caller that turns this value into a number gets CInt(True) = -1 and CInt(False) =
            ' 0 in VB, not 1 and 0.
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ZerarCorrecaoNegativa_vhist, "ZerarCorrecaoNegativa_vhist"), value)
        End Set
    End Property

    Public Overridable Property JuroAtrasoMensal_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.JuroAtrasoMensal_vhist, "JuroAtrasoMensal_vhist"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.JuroAtrasoMensal_vhist, "JuroAtrasoMensal_vhist"), value)
        End Set
    End Property

    Public Overridable Property CorrecaoCrescente_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CorrecaoCrescente_vhist, "CorrecaoCrescente_vhist"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CorrecaoCrescente_vhist, "CorrecaoCrescente_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' SPEDPisCofins_vhist is one more independent Boolean. It is not combined with the other flags
    ''' here.
    ''' </summary>
    Public Overridable Property SPEDPisCofins_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.SPEDPisCofins_vhist, "SPEDPisCofins_vhist"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.SPEDPisCofins_vhist, "SPEDPisCofins_vhist"), value)
        End Set
    End Property

    Public Overridable Property CorrecaoAtrasoPerson_vhist() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.CorrecaoAtrasoPerson_vhist, "CorrecaoAtrasoPerson_vhist"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.CorrecaoAtrasoPerson_vhist, "CorrecaoAtrasoPerson_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Held as text, a contract identifier keeps its leading zeros and any separators. "0012-3"
    ''' reads back exactly as it was written.
    ''' </summary>
    Public Overridable Property ContratoCEF_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ContratoCEF_vhist, "ContratoCEF_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ContratoCEF_vhist, "ContratoCEF_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Atividade_vhist is a raw Byte code, like TipoVenda_vhist, and is accepted anywhere from 0 to
    ''' 255.
    ''' </summary>
    Public Overridable Property Atividade_vhist() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Atividade_vhist, "Atividade_vhist"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Atividade_vhist, "Atividade_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The Baixa and Cessao amounts have their own columns, apart from ValProvisaoCurto_vhist and
    ''' ValProvisaoLongo_vhist. Setting any one of them does not touch the others in this class.
    ''' </summary>
    Public Overridable Property ValProvisaoCurtoBaixa_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoCurtoBaixa_vhist, "ValProvisaoCurtoBaixa_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoCurtoBaixa_vhist, "ValProvisaoCurtoBaixa_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The long Baixa amount follows the same Double path as the short one. The class does not
    ''' subtract it from ValProvisaoLongo_vhist.
    ''' </summary>
    Public Overridable Property ValProvisaoLongoBaixa_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoLongoBaixa_vhist, "ValProvisaoLongoBaixa_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoLongoBaixa_vhist, "ValProvisaoLongoBaixa_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Cessao amounts are kept apart from the Baixa amounts. Writing ValProvisaoCurtoCessao_vhist
    ''' leaves both Baixa values untouched.
    ''' </summary>
    Public Overridable Property ValProvisaoCurtoCessao_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoCurtoCessao_vhist, "ValProvisaoCurtoCessao_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoCurtoCessao_vhist, "ValProvisaoCurtoCessao_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Like every Double property here, this one accepts negative amounts, because SetDouble
    ''' receives the value unchanged.
    ''' </summary>
    Public Overridable Property ValProvisaoLongoCessao_vhist() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValProvisaoLongoCessao_vhist, "ValProvisaoLongoCessao_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValProvisaoLongoCessao_vhist, "ValProvisaoLongoCessao_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' The Baixa Cap strings use the same String path as CapProvisaoCurto_vhist. They are not tied
    ''' to the matching Double amounts.
    ''' </summary>
    Public Overridable Property CapProvisaoCurtoBaixa_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapProvisaoCurtoBaixa_vhist, "CapProvisaoCurtoBaixa_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapProvisaoCurtoBaixa_vhist, "CapProvisaoCurtoBaixa_vhist"), value)
        End Set
    End Property

    Public Overridable Property CapProvisaoLongoBaixa_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CapProvisaoLongoBaixa_vhist, "CapProvisaoLongoBaixa_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CapProvisaoLongoBaixa_vhist, "CapProvisaoLongoBaixa_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' HistLancBaixaProvisao_vhist is yet another free-text string, stored without trimming or a
    ''' length check.
    ''' </summary>
    Public Overridable Property HistLancBaixaProvisao_vhist() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLancBaixaProvisao_vhist, "HistLancBaixaProvisao_vhist"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLancBaixaProvisao_vhist, "HistLancBaixaProvisao_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Double like the amount properties. Whole and fractional numbers both pass to
    ''' SetDouble unchanged by this setter.
    ''' </summary>
    Public Overridable Property Validador_vhist() As Double
        Get
            ' A Double holds whole numbers exactly only up to 9007199254740992 (2^53). Above that,
            ' 9007199254740993 assigned here reads back as 9007199254740992.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Validador_vhist, "Validador_vhist"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Validador_vhist, "Validador_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds whole numbers 0 to 255 only. A Double assigned through CByte is first rounded to
    ''' even, so CByte(12.5) gives 12 and CByte(13.5) gives 14. Values above 255 or below 0 raise
    ''' OverflowException in the caller.
    ''' </summary>
    Public Overridable Property JurosAnual_vhist() As Byte
        Get
            ' In VB, 12 / 100 on this Byte gives the Double 0.12, while integer division 12 \ 100
            ' gives 0, so callers must pick the operator they mean.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.JurosAnual_vhist, "JurosAnual_vhist"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.JurosAnual_vhist, "JurosAnual_vhist"), value)
        End Set
    End Property

    ''' <summary>
    ''' Short allows zero and negative values, and nothing here rejects them. The upper limit is
    ''' 32767.
    ''' </summary>
    Public Overridable Property PeriodoMesJuros_vhist() As Short
        Get
            ' When a caller narrows a fractional value, CShort rounds half to even first, so
            ' CShort(2.5) gives 2 and CShort(3.5) gives 4.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.PeriodoMesJuros_vhist, "PeriodoMesJuros_vhist"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.PeriodoMesJuros_vhist, "PeriodoMesJuros_vhist"), value)
        End Set
    End Property

End Class
