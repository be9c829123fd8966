' Holds one typed property per database column of an item record, and each property reads and
' writes through helpers inherited from Talledex.UAU.DAL.SqlClientEntity. Every accessor pairs a
' member of fields with the column name as a string literal and hands both to GetField. It passes
' the result to a Get or Set helper matching the property's type (Double, String, Integer, Short
' or Byte), so the declared type decides the conversion. The class is MustInherit and every
' property is Overridable, so objects come from derived classes, which may replace any accessor.
' Four totals have only a getter and cannot be assigned through this type.
Partial Public MustInherit Class _ItensNotaFiscalProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Attributes"

#End Region 'Attributes

#Region "Properties"

    ''' <summary>
    ''' Both accessors pass fields.ValOutrasDespAcess_infp together with the literal
    ''' "ValOutrasDespAcess_infp". A column rename has to change the fields member and both string
    ''' copies at once, or the getter and setter could stop addressing the same entry. The same
    ''' pairing rule holds for every property below.
    ''' </summary>
    Public Overridable Property ValOutrasDespAcess_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValOutrasDespAcess_infp, "ValOutrasDespAcess_infp"))
        End Get
        Set
            ' The setter forwards value to SetDouble unchanged and does no rounding or sign check,
            ' so whatever the caller computes is what gets stored.
            SetDouble(GetField(fields.ValOutrasDespAcess_infp, "ValOutrasDespAcess_infp"), value)
        End Set
    End Property

    Public Overridable Property ValIsentaDespAcess_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValIsentaDespAcess_infp, "ValIsentaDespAcess_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValIsentaDespAcess_infp, "ValIsentaDespAcess_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Amounts are Double, a binary floating-point type, so 0.1 + 0.2 yields 0.30000000000000004.
    ''' Round or compare with a tolerance before matching this base against sums of other Double
    ''' amounts.
    ''' </summary>
    Public Overridable Property ValBaseICMSSub_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValBaseICMSSub_infp, "ValBaseICMSSub_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValBaseICMSSub_infp, "ValBaseICMSSub_infp"), value)
        End Set
    End Property

    Public Overridable Property ValICMSSub_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValICMSSub_infp, "ValICMSSub_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValICMSSub_infp, "ValICMSSub_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The percentage goes to SetDouble exactly as given. A caller holding 18% must decide whether
    ''' to pass 18 or 0.18, because this property applies no scaling.
    ''' </summary>
    Public Overridable Property PorcICMSSub_infp() As Double
        Get
            Return GetDouble(GetField(fields.PorcICMSSub_infp, "PorcICMSSub_infp"))
        End Get
        Set
            SetDouble(GetField(fields.PorcICMSSub_infp, "PorcICMSSub_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Strings, Nothing included, go to SetString as is, and this class adds no trimming, padding
    ''' or length check before the value reaches the column.
    ''' </summary>
    Public Overridable Property Tipo_infp() As String
        Get
            Return GetString(GetField(fields.Tipo_infp, "Tipo_infp"))
        End Get
        Set
            SetString(GetField(fields.Tipo_infp, "Tipo_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumSTPis_infp (Integer) and STPis_infp (String) map to separate columns. Setting one never
    ''' touches the other here, so code that keeps both must assign both.
    ''' </summary>
    Public Overridable Property NumSTPis_infp() As Integer
        Get
            Return GetInteger(GetField(fields.NumSTPis_infp, "NumSTPis_infp"))
        End Get
        Set
            ' SetInteger receives the full Integer range, −2147483648 to 2147483647, and this
            ' class does not narrow it.
            SetInteger(GetField(fields.NumSTPis_infp, "NumSTPis_infp"), value)
        End Set
    End Property

    Public Overridable Property NumSTCofins_infp() As Integer
        Get
            Return GetInteger(GetField(fields.NumSTCofins_infp, "NumSTCofins_infp"))
        End Get
        Set
            SetInteger(GetField(fields.NumSTCofins_infp, "NumSTCofins_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The debit base, rate and value below are three independent columns. Assigning
    ''' ValBasePisDebito_infp = 100 and PorcPisDebito_infp = 1.65 leaves ValPisDebito_infp as it was
    ''' until it is set itself.
    ''' </summary>
    Public Overridable Property ValBasePisDebito_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValBasePisDebito_infp, "ValBasePisDebito_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValBasePisDebito_infp, "ValBasePisDebito_infp"), value)
        End Set
    End Property

    Public Overridable Property PorcPisDebito_infp() As Double
        Get
            Return GetDouble(GetField(fields.PorcPisDebito_infp, "PorcPisDebito_infp"))
        End Get
        Set
            SetDouble(GetField(fields.PorcPisDebito_infp, "PorcPisDebito_infp"), value)
        End Set
    End Property

    Public Overridable Property ValPisDebito_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValPisDebito_infp, "ValPisDebito_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValPisDebito_infp, "ValPisDebito_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the group above: nothing here derives ValCofinsDebito_infp from the base and
    ''' rate, so callers compute and assign it.
    ''' </summary>
    Public Overridable Property ValBaseCofinsDebito_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValBaseCofinsDebito_infp, "ValBaseCofinsDebito_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValBaseCofinsDebito_infp, "ValBaseCofinsDebito_infp"), value)
        End Set
    End Property

    Public Overridable Property PorcCofinsDebito_infp() As Double
        Get
            Return GetDouble(GetField(fields.PorcCofinsDebito_infp, "PorcCofinsDebito_infp"))
        End Get
        Set
            SetDouble(GetField(fields.PorcCofinsDebito_infp, "PorcCofinsDebito_infp"), value)
        End Set
    End Property

    Public Overridable Property ValCofinsDebito_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValCofinsDebito_infp, "ValCofinsDebito_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValCofinsDebito_infp, "ValCofinsDebito_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as String, so a code such as "0012345" keeps its leading zeros through this property,
    ''' which a numeric type would drop.
    ''' </summary>
    Public Overridable Property CodigoEAN_infp() As String
        Get
            Return GetString(GetField(fields.CodigoEAN_infp, "CodigoEAN_infp"))
        End Get
        Set
            SetString(GetField(fields.CodigoEAN_infp, "CodigoEAN_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte limits the value to 0 through 255. Converting 256 with CByte throws OverflowException
    ''' in the caller before the setter runs.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMS_infp() As Byte
        Get
            Return GetByte(GetField(fields.ModalidadeBaseICMS_infp, "ModalidadeBaseICMS_infp"))
        End Get
        Set
            SetByte(GetField(fields.ModalidadeBaseICMS_infp, "ModalidadeBaseICMS_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Separate column from ModalidadeBaseICMS_infp, with the same 0–255 Byte range, and the two
    ''' are never kept in step by this class.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMSSub_infp() As Byte
        Get
            Return GetByte(GetField(fields.ModalidadeBaseICMSSub_infp, "ModalidadeBaseICMSSub_infp"))
        End Get
        Set
            SetByte(GetField(fields.ModalidadeBaseICMSSub_infp, "ModalidadeBaseICMSSub_infp"), value)
        End Set
    End Property

    Public Overridable Property PorcMargemICMSSub_infp() As Double
        Get
            Return GetDouble(GetField(fields.PorcMargemICMSSub_infp, "PorcMargemICMSSub_infp"))
        End Get
        Set
            SetDouble(GetField(fields.PorcMargemICMSSub_infp, "PorcMargemICMSSub_infp"), value)
        End Set
    End Property

    Public Overridable Property PorcReducICMSSub_infp() As Double
        Get
            Return GetDouble(GetField(fields.PorcReducICMSSub_infp, "PorcReducICMSSub_infp"))
        End Get
        Set
            SetDouble(GetField(fields.PorcReducICMSSub_infp, "PorcReducICMSSub_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' StIPI_infp is the String column and NumSTIpi_infp the Integer one. Each accessor reaches
    ''' only its own field.
    ''' </summary>
    Public Overridable Property StIPI_infp() As String
        Get
            Return GetString(GetField(fields.StIPI_infp, "StIPI_infp"))
        End Get
        Set
            SetString(GetField(fields.StIPI_infp, "StIPI_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Another Byte column. A value such as 9 is stored as given, since the setter does not check
    ''' it against any list.
    ''' </summary>
    Public Overridable Property MotivoDesoneracaoICMS_infp() As Byte
        Get
            Return GetByte(GetField(fields.MotivoDesoneracaoICMS_infp, "MotivoDesoneracaoICMS_infp"))
        End Get
        Set
            SetByte(GetField(fields.MotivoDesoneracaoICMS_infp, "MotivoDesoneracaoICMS_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' STPis_infp and STCofins_infp are the String counterparts of NumSTPis_infp and
    ''' NumSTCofins_infp, and each is read and written on its own.
    ''' </summary>
    Public Overridable Property STPis_infp() As String
        Get
            Return GetString(GetField(fields.STPis_infp, "STPis_infp"))
        End Get
        Set
            SetString(GetField(fields.STPis_infp, "STPis_infp"), value)
        End Set
    End Property

    Public Overridable Property STCofins_infp() As String
        Get
            Return GetString(GetField(fields.STCofins_infp, "STCofins_infp"))
        End Get
        Set
            SetString(GetField(fields.STCofins_infp, "STCofins_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer counterpart of no String property in this class. It is read and written only through
    ''' its own field.
    ''' </summary>
    Public Overridable Property NumSTIcms_infp() As Integer
        Get
            Return GetInteger(GetField(fields.NumSTIcms_infp, "NumSTIcms_infp"))
        End Get
        Set
            SetInteger(GetField(fields.NumSTIcms_infp, "NumSTIcms_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' There is no Set accessor, so callers can read the total but not assign it through this type.
    ''' A derived class overriding it can replace only the getter.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotBaseICMS_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValTotBaseICMS_infp, "ValTotBaseICMS_infp"))
        End Get
    End Property

    Public Overridable ReadOnly Property ValTotICMS_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValTotICMS_infp, "ValTotICMS_infp"))
        End Get
    End Property

    ''' <summary>
    ''' Read-only like the other totals, and nothing here sums the per-item Outras amounts into it.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotOutras_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValTotOutras_infp, "ValTotOutras_infp"))
        End Get
    End Property

    Public Overridable ReadOnly Property ValTotIsenta_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValTotIsenta_infp, "ValTotIsenta_infp"))
        End Get
    End Property

    ''' <summary>
    ''' Stored as String, so a code keeps any punctuation or leading zeros it carries.
    ''' </summary>
    Public Overridable Property CodNatOper_infp() As String
        Get
            Return GetString(GetField(fields.CodNatOper_infp, "CodNatOper_infp"))
        End Get
        Set
            SetString(GetField(fields.CodNatOper_infp, "CodNatOper_infp"), value)
        End Set
    End Property

    Public Overridable Property NumSTIpi_infp() As Integer
        Get
            Return GetInteger(GetField(fields.NumSTIpi_infp, "NumSTIpi_infp"))
        End Get
        Set
            SetInteger(GetField(fields.NumSTIpi_infp, "NumSTIpi_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Short holds −32768 through 32767. Converting 40000 with CShort throws OverflowException
    ''' before SetShort is reached.
    ''' </summary>
    Public Overridable Property NumApi_infp() As Short
        Get
            Return GetShort(GetField(fields.NumApi_infp, "NumApi_infp"))
        End Get
        Set
            SetShort(GetField(fields.NumApi_infp, "NumApi_infp"), value)
        End Set
    End Property

    Public Overridable Property CEST_infp() As String
        Get
            Return GetString(GetField(fields.CEST_infp, "CEST_infp"))
        End Get
        Set
            SetString(GetField(fields.CEST_infp, "CEST_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumCSOSN_infp (Integer) and CSOSN_infp (String) are two separate columns, and assigning one
    ''' does not update the other.
    ''' </summary>
    Public Overridable Property NumCSOSN_infp() As Integer
        Get
            Return GetInteger(GetField(fields.NumCSOSN_infp, "NumCSOSN_infp"))
        End Get
        Set
            SetInteger(GetField(fields.NumCSOSN_infp, "NumCSOSN_infp"), value)
        End Set
    End Property

    Public Overridable Property CSOSN_infp() As String
        Get
            Return GetString(GetField(fields.CSOSN_infp, "CSOSN_infp"))
        End Get
        Set
            SetString(GetField(fields.CSOSN_infp, "CSOSN_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte again, 0 through 255, converted by GetByte on read and SetByte on write.
    ''' </summary>
    Public Overridable Property OrigemProduto_infp() As Byte
        Get
            Return GetByte(GetField(fields.OrigemProduto_infp, "OrigemProduto_infp"))
        End Get
        Set
            SetByte(GetField(fields.OrigemProduto_infp, "OrigemProduto_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The credit rate and the credit value are stored independently. Setting the rate to 2.5 does
    ''' not recompute ValCreditoSimplesNacional_infp, which must be assigned by the caller.
    ''' </summary>
    Public Overridable Property PorcCreditoSimplesNacional_infp() As Double
        Get
            Return GetDouble(GetField(fields.PorcCreditoSimplesNacional_infp, "PorcCreditoSimplesNacional_infp"))
        End Get
        Set
            SetDouble(GetField(fields.PorcCreditoSimplesNacional_infp, "PorcCreditoSimplesNacional_infp"), value)
        End Set
    End Property

    Public Overridable Property ValCreditoSimplesNacional_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValCreditoSimplesNacional_infp, "ValCreditoSimplesNacional_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValCreditoSimplesNacional_infp, "ValCreditoSimplesNacional_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Base, tax, other and exempt amounts for the freight share are four independent Double
    ''' columns, and no accessor checks that they add up to anything.
    ''' </summary>
    Public Overridable Property ValBaseIPIFrete_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValBaseIPIFrete_infp, "ValBaseIPIFrete_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValBaseIPIFrete_infp, "ValBaseIPIFrete_infp"), value)
        End Set
    End Property

    Public Overridable Property ValIPIFrete_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValIPIFrete_infp, "ValIPIFrete_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValIPIFrete_infp, "ValIPIFrete_infp"), value)
        End Set
    End Property

    Public Overridable Property ValOutrasIPIFrete_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValOutrasIPIFrete_infp, "ValOutrasIPIFrete_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValOutrasIPIFrete_infp, "ValOutrasIPIFrete_infp"), value)
        End Set
    End Property

    Public Overridable Property ValIsentaIPIFrete_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValIsentaIPIFrete_infp, "ValIsentaIPIFrete_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValIsentaIPIFrete_infp, "ValIsentaIPIFrete_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The insurance share uses the same four-column layout as the freight group above, with no
    ''' cross-checks between the amounts.
    ''' </summary>
    Public Overridable Property ValBaseIPISeguro_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValBaseIPISeguro_infp, "ValBaseIPISeguro_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValBaseIPISeguro_infp, "ValBaseIPISeguro_infp"), value)
        End Set
    End Property

    Public Overridable Property ValIPISeguro_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValIPISeguro_infp, "ValIPISeguro_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValIPISeguro_infp, "ValIPISeguro_infp"), value)
        End Set
    End Property

    Public Overridable Property ValOutrasIPISeguro_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValOutrasIPISeguro_infp, "ValOutrasIPISeguro_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValOutrasIPISeguro_infp, "ValOutrasIPISeguro_infp"), value)
        End Set
    End Property

    Public Overridable Property ValIsentaIPISeguro_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValIsentaIPISeguro_infp, "ValIsentaIPISeguro_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValIsentaIPISeguro_infp, "ValIsentaIPISeguro_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Same layout for accessory expenses. Only the base and the tax amount are present here, and
    ''' each is set on its own.
    ''' </summary>
    Public Overridable Property ValBaseIPIDespAcess_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValBaseIPIDespAcess_infp, "ValBaseIPIDespAcess_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValBaseIPIDespAcess_infp, "ValBaseIPIDespAcess_infp"), value)
        End Set
    End Property

    ''' <summary>
    ''' Last accessor of the group. Like every setter in this class, it writes only its own column
    ''' through GetField and SetDouble.
    ''' </summary>
    Public Overridable Property ValIPIDespAcess_infp() As Double
        Get
            Return GetDouble(GetField(fields.ValIPIDespAcess_infp, "ValIPIDespAcess_infp"))
        End Get
        Set
            SetDouble(GetField(fields.ValIPIDespAcess_infp, "ValIPIDespAcess_infp"), value)
        End Set
    End Property

#End Region 'Properties

End Class
