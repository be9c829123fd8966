' Exposes one record's columns as typed, overridable properties on an abstract entity derived from
' SqlClientEntity. Every getter and setter does the same two steps. First it resolves its column
' through the inherited GetField, passing both the matching member of [fields] and the same name
' as a string literal. Then it hands that result to the inherited reader or writer for the
' property's type: String, Double, Byte, Short, Integer, Date or Boolean. The class declares no
' fields of its own, so every read and write goes through the base class, and a derived type may
' override any accessor because all of them are Overridable.
Partial Public MustInherit Class _CapacitacaoRH
    Inherits Talledex.UAU.DAL.SqlClientEntity

    '**************************************************************
    'Propriedade para acessar ao campo 
    'NumCartao_CapRh
    '
    '**************************************************************
    Public Overridable Property NumCartao_CapRh() As String
        Get
            ' The getter and setter of each property resolve the column with an identical GetField
            ' call, so a read and a write always address the same column. If a column is renamed,
            ' the [fields] member and the string literal must change together, or the two
            ' arguments will name different things.
            Return MyBase.GetString(MyBase.GetField([fields].[NumCartao_CapRh], "NumCartao_CapRh"))
        End Get
        Set(ByVal value As String)
            ' String is a reference type, so this setter accepts Nothing as well as an empty
            ' string and forwards either to SetString unchanged; the property itself does no
            ' trimming, length check or null check.
            MyBase.SetString(MyBase.GetField([fields].[NumCartao_CapRh], "NumCartao_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'PorcAlim_CapRh
    '
    '**************************************************************
    Public Overridable Property PorcAlim_CapRh() As Double
        Get
            ' This value is a Double, so fractions come back in binary floating point: a stored
            ' 0.1 + 0.2 reads as 0.30000000000000004, not 0.3. Compare values read here with a
            ' tolerance rather than with equality.
            Return MyBase.GetDouble(MyBase.GetField([fields].[PorcAlim_CapRh], "PorcAlim_CapRh"))
        End Get
        Set(ByVal value As Double)
            ' No rounding or range check happens in the property; negative values, zero and any
            ' fractional part are passed to SetDouble exactly as given.
            MyBase.SetDouble(MyBase.GetField([fields].[PorcAlim_CapRh], "PorcAlim_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'CartaoPonto_CapRh
    '
    '**************************************************************
    Public Overridable Property CartaoPonto_CapRh() As Byte
        Get
            ' The Byte type limits this column to 0 through 255 at the property boundary. A caller
            ' that converts 300 with CByte gets an OverflowException before the setter runs, so
            ' out-of-range codes never reach SetByte through here.
            Return MyBase.GetByte(MyBase.GetField([fields].[CartaoPonto_CapRh], "CartaoPonto_CapRh"))
        End Get
        Set(ByVal value As Byte)
            ' Any Byte from 0 to 255 is forwarded as is; which of those values are meaningful is
            ' not checked by this setter.
            MyBase.SetByte(MyBase.GetField([fields].[CartaoPonto_CapRh], "CartaoPonto_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ValFgtsAc_CapRh
    '
    '**************************************************************
    Public Overridable Property ValFgtsAc_CapRh() As Double
        Get
            ' Read through GetDouble like the other Double columns, so the same floating-point
            ' comparison caution applies to totals built from this value.
            Return MyBase.GetDouble(MyBase.GetField([fields].[ValFgtsAc_CapRh], "ValFgtsAc_CapRh"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[ValFgtsAc_CapRh], "ValFgtsAc_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'TxConvencao_CapRh
    '
    '**************************************************************
    Public Overridable Property TxConvencao_CapRh() As Byte
        Get
            ' Another Byte column: the getter returns whatever GetByte yields for this field,
            ' always within 0 to 255 because of the return type.
            Return MyBase.GetByte(MyBase.GetField([fields].[TxConvencao_CapRh], "TxConvencao_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[TxConvencao_CapRh], "TxConvencao_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ValDecTercAc_CapRh
    '
    '**************************************************************
    Public Overridable Property ValDecTercAc_CapRh() As Double
        Get
            ' Summing several Double values read from here can accumulate rounding error. Adding
            ' 0.1 ten times gives 0.9999999999999999, so round before displaying or comparing
            ' totals.
            Return MyBase.GetDouble(MyBase.GetField([fields].[ValDecTercAc_CapRh], "ValDecTercAc_CapRh"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[ValDecTercAc_CapRh], "ValDecTercAc_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ValSaldoDev_CapRh
    '
    '**************************************************************
    Public Overridable Property ValSaldoDev_CapRh() As Double
        Get
            ' Negative amounts are representable, since Double is signed and nothing in the
            ' accessor rejects them.
            Return MyBase.GetDouble(MyBase.GetField([fields].[ValSaldoDev_CapRh], "ValSaldoDev_CapRh"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[ValSaldoDev_CapRh], "ValSaldoDev_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'QtdeFerias_CapRh
    '
    '**************************************************************
    Public Overridable Property QtdeFerias_CapRh() As Byte
        Get
            ' Because the property is a Byte, a count above 255 cannot be stored through it; for
            ' example, CByte(256) throws in the caller.
            Return MyBase.GetByte(MyBase.GetField([fields].[QtdeFerias_CapRh], "QtdeFerias_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[QtdeFerias_CapRh], "QtdeFerias_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'NumCracha_CapRh
    '
    '**************************************************************
    Public Overridable Property NumCracha_CapRh() As String
        Get
            ' Same String pattern as the other text columns: no formatting is applied on the way
            ' out, so any padding or casing comes from GetString or from what was stored.
            Return MyBase.GetString(MyBase.GetField([fields].[NumCracha_CapRh], "NumCracha_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[NumCracha_CapRh], "NumCracha_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DataFerias_CapRh
    '
    '**************************************************************
    Public Overridable Property DataFerias_CapRh() As Date
        Get
            ' Date is a value type, so this getter can never return Nothing to the caller; the
            ' result is always some Date produced by GetDateTime.
            Return MyBase.GetDateTime(MyBase.GetField([fields].[DataFerias_CapRh], "DataFerias_CapRh"))
        End Get
        Set(ByVal value As Date)
            ' Assigning Nothing to this Date property passes Date's default, #1/1/0001 12:00:00 AM
            ' (DateTime.MinValue), to SetDateTime, not an absent value.
            MyBase.SetDateTime(MyBase.GetField([fields].[DataFerias_CapRh], "DataFerias_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ValeRef_CapRh
    '
    '**************************************************************
    Public Overridable Property ValeRef_CapRh() As Byte
        Get
            ' The column is resolved by the same [fields] member in both accessors, so overriding
            ' only one of the two in a derived class can make reads and writes diverge.
            Return MyBase.GetByte(MyBase.GetField([fields].[ValeRef_CapRh], "ValeRef_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[ValeRef_CapRh], "ValeRef_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DataRetLic_CapRh
    '
    '**************************************************************
    Public Overridable Property DataRetLic_CapRh() As Date
        Get
            ' As with every Date property here, callers that need to tell "no date" apart from a
            ' real one must compare against DateTime.MinValue or rely on whatever GetDateTime
            ' returns; the accessor adds no sentinel of its own.
            Return MyBase.GetDateTime(MyBase.GetField([fields].[DataRetLic_CapRh], "DataRetLic_CapRh"))
        End Get
        Set(ByVal value As Date)
            ' The full Date, including its time part, is forwarded to SetDateTime; the property
            ' does not strip the time of day.
            MyBase.SetDateTime(MyBase.GetField([fields].[DataRetLic_CapRh], "DataRetLic_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'SegVida_CapRh
    '
    '**************************************************************
    Public Overridable Property SegVida_CapRh() As Byte
        Get
            ' Byte column with the standard accessor pair; the value 0 is forwarded like any
            ' other, with no special meaning given to it here.
            Return MyBase.GetByte(MyBase.GetField([fields].[SegVida_CapRh], "SegVida_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[SegVida_CapRh], "SegVida_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ValeTransp_CapRh
    '
    '**************************************************************
    Public Overridable Property ValeTransp_CapRh() As Byte
        Get
            ' Read straight from GetByte with no conversion, so the caller receives the stored
            ' number exactly as the base class returns it.
            Return MyBase.GetByte(MyBase.GetField([fields].[ValeTransp_CapRh], "ValeTransp_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[ValeTransp_CapRh], "ValeTransp_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'LivroReg_CapRh
    '
    '**************************************************************
    Public Overridable Property LivroReg_CapRh() As String
        Get
            ' Text column: an empty string and Nothing are both accepted by the setter, and the
            ' property does not distinguish them.
            Return MyBase.GetString(MyBase.GetField([fields].[LivroReg_CapRh], "LivroReg_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[LivroReg_CapRh], "LivroReg_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'FolhaReg_CapRh
    '
    '**************************************************************
    Public Overridable Property FolhaReg_CapRh() As String
        Get
            ' Length limits, if any, are not enforced in this accessor; an overlong string is
            ' passed to SetString and any failure would come from there.
            Return MyBase.GetString(MyBase.GetField([fields].[FolhaReg_CapRh], "FolhaReg_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[FolhaReg_CapRh], "FolhaReg_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'CartTrab_CapRh
    '
    '**************************************************************
    Public Overridable Property CartTrab_CapRh() As String
        Get
            ' Same two-step lookup and typed read as the other String properties; keep the literal
            ' identical to the [fields] member when editing.
            Return MyBase.GetString(MyBase.GetField([fields].[CartTrab_CapRh], "CartTrab_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[CartTrab_CapRh], "CartTrab_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DataAfastCorr_CapRh
    '
    '**************************************************************
    Public Overridable Property DataAfastCorr_CapRh() As Date
        Get
            ' Another Date column: setting Nothing stores DateTime.MinValue through SetDateTime,
            ' exactly as with the other Date properties.
            Return MyBase.GetDateTime(MyBase.GetField([fields].[DataAfastCorr_CapRh], "DataAfastCorr_CapRh"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField([fields].[DataAfastCorr_CapRh], "DataAfastCorr_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DvSerieCt_CapRh
    '
    '**************************************************************
    Public Overridable Property DvSerieCt_CapRh() As String
        Get
            ' The string literal repeats the member name verbatim; a typo in only one of the two
            ' arguments to GetField would not be caught by the compiler.
            Return MyBase.GetString(MyBase.GetField([fields].[DvSerieCt_CapRh], "DvSerieCt_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[DvSerieCt_CapRh], "DvSerieCt_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'NomeAbrev_CapRh
    '
    '**************************************************************
    Public Overridable Property NomeAbrev_CapRh() As String
        Get
            ' Returned unchanged from GetString, so any comparison by callers is affected by case
            ' and spacing exactly as stored.
            Return MyBase.GetString(MyBase.GetField([fields].[NomeAbrev_CapRh], "NomeAbrev_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[NomeAbrev_CapRh], "NomeAbrev_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'MatInss_CapRh
    '
    '**************************************************************
    Public Overridable Property MatInss_CapRh() As String
        Get
            ' Text column with no format validation in the property; any string, including
            ' Nothing, is handed to SetString.
            Return MyBase.GetString(MyBase.GetField([fields].[MatInss_CapRh], "MatInss_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[MatInss_CapRh], "MatInss_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'Substituicao_CapRh
    '
    '**************************************************************
    Public Overridable Property Substituicao_CapRh() As Byte
        Get
            ' Byte limits the stored code to 0 through 255; the setter forwards any value in that
            ' range.
            Return MyBase.GetByte(MyBase.GetField([fields].[Substituicao_CapRh], "Substituicao_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[Substituicao_CapRh], "Substituicao_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'NumHor_CapRH
    '
    '**************************************************************
    Public Overridable Property NumHor_CapRH() As Integer
        Get
            ' This is the only Integer column here, so it accepts values up to 2,147,483,647 and
            ' down to -2,147,483,648, far wider than the Byte and Short columns.
            Return MyBase.GetInteger(MyBase.GetField([fields].[NumHor_CapRH], "NumHor_CapRH"))
        End Get
        Set(ByVal value As Integer)
            ' The value is forwarded to SetInteger as is; negative numbers are not rejected by the
            ' property.
            MyBase.SetInteger(MyBase.GetField([fields].[NumHor_CapRH], "NumHor_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'Foto_CapRH
    '
    '**************************************************************
    Public Overridable Property Foto_CapRH() As Byte
        Get
            ' Typed as a single Byte, so this property holds one value from 0 to 255 and cannot
            ' carry an array of bytes.
            Return MyBase.GetByte(MyBase.GetField([fields].[Foto_CapRH], "Foto_CapRH"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[Foto_CapRH], "Foto_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'AtInat_CapRH
    '
    '**************************************************************
    Public Overridable Property AtInat_CapRH() As Byte
        Get
            ' The suffix on this and the next names is spelled with an uppercase RH in both the
            ' member and the literal; the two must match character for character when the property
            ' is copied or renamed.
            Return MyBase.GetByte(MyBase.GetField([fields].[AtInat_CapRH], "AtInat_CapRH"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[AtInat_CapRH], "AtInat_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'Funcionario_CapRH
    '
    '**************************************************************
    Public Overridable Property Funcionario_CapRH() As Byte
        Get
            ' Same Byte accessor pair as above, reading and writing through GetByte and SetByte on
            ' one resolved field.
            Return MyBase.GetByte(MyBase.GetField([fields].[Funcionario_CapRH], "Funcionario_CapRH"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[Funcionario_CapRH], "Funcionario_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DiasContratoExp_CapRH
    '
    '**************************************************************
    Public Overridable Property DiasContratoExp_CapRH() As Short
        Get
            ' Short gives a range of -32,768 to 32,767: a value of 90 fits easily, but
            ' CShort(40000) throws in the caller before the setter runs.
            Return MyBase.GetShort(MyBase.GetField([fields].[DiasContratoExp_CapRH], "DiasContratoExp_CapRH"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField([fields].[DiasContratoExp_CapRH], "DiasContratoExp_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DiasContratoExpProrr_CapRH
    '
    '**************************************************************
    Public Overridable Property DiasContratoExpProrr_CapRH() As Short
        Get
            ' Same Short handling as the preceding property; the two are independent columns, and
            ' nothing here checks one against the other.
            Return MyBase.GetShort(MyBase.GetField([fields].[DiasContratoExpProrr_CapRH], "DiasContratoExpProrr_CapRH"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField([fields].[DiasContratoExpProrr_CapRH], "DiasContratoExpProrr_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'Estagiario_CapRH
    '
    '**************************************************************
    Public Overridable Property Estagiario_CapRH() As Boolean
        Get
            ' A caller converting a number with CBool gets True for any nonzero value, so CBool(2)
            ' reaches SetBoolean as True and the original number is lost.
            Return MyBase.GetBoolean(MyBase.GetField([fields].[Estagiario_CapRH], "Estagiario_CapRH"))
        End Get
        Set(ByVal value As Boolean)
            ' Only True or False can reach SetBoolean through this setter, since the parameter is
            ' a Boolean.
            MyBase.SetBoolean(MyBase.GetField([fields].[Estagiario_CapRH], "Estagiario_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ContConfederativa_CapRh
    '
    '**************************************************************
    Public Overridable Property ContConfederativa_CapRh() As Byte
        Get
            ' Byte column; the getter returns the value from GetByte, always between 0 and 255.
            Return MyBase.GetByte(MyBase.GetField([fields].[ContConfederativa_CapRh], "ContConfederativa_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[ContConfederativa_CapRh], "ContConfederativa_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ContAssociativa_CapRh
    '
    '**************************************************************
    Public Overridable Property ContAssociativa_CapRh() As Byte
        Get
            ' Identical in shape to the previous property, differing only in the [fields] member
            ' and literal it passes to GetField.
            Return MyBase.GetByte(MyBase.GetField([fields].[ContAssociativa_CapRh], "ContAssociativa_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[ContAssociativa_CapRh], "ContAssociativa_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'PorcAlimFGTSRes_CapRh
    '
    '**************************************************************
    Public Overridable Property PorcAlimFGTSRes_CapRh() As Double
        Get
            ' Double column handled like the other Double properties: no rounding or clamping, so
            ' values outside 0 to 100 are stored if given.
            Return MyBase.GetDouble(MyBase.GetField([fields].[PorcAlimFGTSRes_CapRh], "PorcAlimFGTSRes_CapRh"))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField([fields].[PorcAlimFGTSRes_CapRh], "PorcAlimFGTSRes_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'TipoContrato_CapRh
    '
    '**************************************************************
    Public Overridable Property TipoContrato_CapRh() As Byte
        Get
            ' The Byte range from 0 to 255 bounds this code at the property boundary, and no
            ' further check is made.
            Return MyBase.GetByte(MyBase.GetField([fields].[TipoContrato_CapRh], "TipoContrato_CapRh"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[TipoContrato_CapRh], "TipoContrato_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'CodDep_CapRh
    '
    '**************************************************************
    Public Overridable Property CodDep_CapRh() As String
        Get
            ' Although the name suggests a code, this column is typed as String here, so leading
            ' zeros such as "007" are preserved, where a numeric type would turn them into 7.
            Return MyBase.GetString(MyBase.GetField([fields].[CodDep_CapRh], "CodDep_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[CodDep_CapRh], "CodDep_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'CodMovRes_CapRH
    '
    '**************************************************************
    Public Overridable Property CodMovRes_CapRH() As Byte
        Get
            ' Byte-typed code read through GetByte; 0 is a valid value and is returned like any
            ' other.
            Return MyBase.GetByte(MyBase.GetField([fields].[CodMovRes_CapRH], "CodMovRes_CapRH"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField([fields].[CodMovRes_CapRH], "CodMovRes_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DataAlt_CapRh
    '
    '**************************************************************
    Public Overridable Property DataAlt_CapRh() As Date
        Get
            ' Date getter: the result is always a Date value, never Nothing, because Date is a
            ' value type.
            Return MyBase.GetDateTime(MyBase.GetField([fields].[DataAlt_CapRh], "DataAlt_CapRh"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField([fields].[DataAlt_CapRh], "DataAlt_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'UsrAlt_CapRh
    '
    '**************************************************************
    Public Overridable Property UsrAlt_CapRh() As String
        Get
            ' String column: the setter forwards Nothing or any text unchanged to SetString.
            Return MyBase.GetString(MyBase.GetField([fields].[UsrAlt_CapRh], "UsrAlt_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[UsrAlt_CapRh], "UsrAlt_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'EmpresaProc_CapRh
    '
    '**************************************************************
    Public Overridable Property EmpresaProc_CapRh() As Short
        Get
            ' Short range from -32,768 to 32,767 applies; larger numbers must fail at the caller's
            ' conversion before reaching SetShort.
            Return MyBase.GetShort(MyBase.GetField([fields].[EmpresaProc_CapRh], "EmpresaProc_CapRh"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField([fields].[EmpresaProc_CapRh], "EmpresaProc_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'ObraProc_CapRh
    '
    '**************************************************************
    Public Overridable Property ObraProc_CapRh() As String
        Get
            ' Stored as String rather than a number, so values with leading zeros or non-digit
            ' characters pass through intact.
            Return MyBase.GetString(MyBase.GetField([fields].[ObraProc_CapRh], "ObraProc_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[ObraProc_CapRh], "ObraProc_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'TipoEmissao_CapRH
    '
    '**************************************************************
    Public Overridable Property TipoEmissao_CapRH() As String
        Get
            ' The accessor keeps no list of allowed values; any string is forwarded, and
            ' validation would have to happen elsewhere.
            Return MyBase.GetString(MyBase.GetField([fields].[TipoEmissao_CapRH], "TipoEmissao_CapRH"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[TipoEmissao_CapRH], "TipoEmissao_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DataEmissaoCT_CapRH
    '
    '**************************************************************
    Public Overridable Property DataEmissaoCT_CapRH() As Date
        Get
            ' Setting Nothing forwards DateTime.MinValue, so an unset issue date and a default
            ' Date look the same to SetDateTime.
            Return MyBase.GetDateTime(MyBase.GetField([fields].[DataEmissaoCT_CapRH], "DataEmissaoCT_CapRH"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField([fields].[DataEmissaoCT_CapRH], "DataEmissaoCT_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'OcorrenciaSefip_CapRH
    '
    '**************************************************************
    Public Overridable Property OcorrenciaSefip_CapRH() As String
        Get
            ' Same String pattern; an empty string is passed through, not converted to Nothing, by
            ' this property.
            Return MyBase.GetString(MyBase.GetField([fields].[OcorrenciaSefip_CapRH], "OcorrenciaSefip_CapRH"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[OcorrenciaSefip_CapRH], "OcorrenciaSefip_CapRH"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'MotivoEstabilidade_CapRh
    '
    '**************************************************************
    Public Overridable Property MotivoEstabilidade_CapRh() As String
        Get
            ' Text column read and written through GetString and SetString with no transformation.
            Return MyBase.GetString(MyBase.GetField([fields].[MotivoEstabilidade_CapRh], "MotivoEstabilidade_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[MotivoEstabilidade_CapRh], "MotivoEstabilidade_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'DataTermEstab_CapRh
    '
    '**************************************************************
    Public Overridable Property DataTermEstab_CapRh() As Date
        Get
            ' Like the other Date properties, this one forwards the time of day as well as the
            ' date, and accepts DateTime.MinValue as a plain value.
            Return MyBase.GetDateTime(MyBase.GetField([fields].[DataTermEstab_CapRh], "DataTermEstab_CapRh"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField([fields].[DataTermEstab_CapRh], "DataTermEstab_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'NumEndBeneficio_CapRh
    '
    '**************************************************************
    Public Overridable Property NumEndBeneficio_CapRh() As Short
        Get
            ' Short column: for example, 5 fits, while 70000 overflows CShort in the caller before
            ' the setter is reached.
            Return MyBase.GetShort(MyBase.GetField([fields].[NumEndBeneficio_CapRh], "NumEndBeneficio_CapRh"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField([fields].[NumEndBeneficio_CapRh], "NumEndBeneficio_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'MatriculaBeneficio_CapRh
    '
    '**************************************************************
    Public Overridable Property MatriculaBeneficio_CapRh() As String
        Get
            ' String column: any length or content is forwarded, so format rules for this value
            ' must be enforced by callers.
            Return MyBase.GetString(MyBase.GetField([fields].[MatriculaBeneficio_CapRh], "MatriculaBeneficio_CapRh"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField([fields].[MatriculaBeneficio_CapRh], "MatriculaBeneficio_CapRh"), value)
        End Set
    End Property

    '**************************************************************
    'Propriedade para acessar ao campo 
    'RegimeJornada_CapRh
    '
    '**************************************************************
    Public Overridable Property RegimeJornada_CapRh() As Byte
        Get
            ' This is the last accessor pair, resolving its column the same way as every property
            ' above, with values limited to 0 through 255 by the Byte type.
            Return MyBase.GetByte(MyBase.GetField([fields].[RegimeJornada_CapRh], "RegimeJornada_CapRh"))
        End Get
        Set(ByVal value As Byte)
            ' The value is forwarded unchanged to SetByte, with no range check beyond what the
            ' Byte type already enforces.
            MyBase.SetByte(MyBase.GetField([fields].[RegimeJornada_CapRh], "RegimeJornada_CapRh"), value)
        End Set
    End Property

End Class
