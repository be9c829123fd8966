' Exposes table fields as typed, overridable properties on top of SqlClientEntity, so callers work
' with Double, String, Int32, Int16 and Byte values instead of raw field access. Every getter
' first asks GetField for the field, passing the matching entry of the shared fields member
' together with a literal column name, then converts it through GetDouble, GetString, GetInteger,
' GetShort or GetByte. Every setter resolves the same pair and hands the value to the matching Set
' method. Each property touches only its own field, so no call order is needed between them. Four
' totals are read-only, and MustInherit means only a derived class can be instantiated.
Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Table Fields"

    ''' <summary>
    ''' The string literal in each accessor repeats the property name but is not tied to it, so
    ''' renaming the property alone leaves the fields entry and the literal unchanged; all three
    ''' must be kept in step by hand.
    ''' </summary>
    Public Overridable Property ValIsentaDespAcess_infep() As Double
        Get
            ' The getter and the setter build the identical GetField call, so a value written
            ' through the setter is read back from the same field handle.
            Return Me.GetDouble(Me.GetField(Me.fields.ValIsentaDespAcess_infep, "ValIsentaDespAcess_infep"))
        End Get
        Set(ByVal Value As Double)
            ' Value reaches SetDouble exactly as given, because this class applies no range, sign
            ' or rounding check before storing it.
            Me.SetDouble(Me.GetField(Me.fields.ValIsentaDespAcess_infep, "ValIsentaDespAcess_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The substitution base, its value and its percentage are three independent fields, and none
    ''' of their setters recomputes the others, so a caller that changes the base must also set the
    ''' resulting value itself.
    ''' </summary>
    Public Overridable Property ValBaseICMSSub_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseICMSSub_infep, "ValBaseICMSSub_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseICMSSub_infep, "ValBaseICMSSub_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValICMSSub_infep() As Double
        Get
            ' The read does not derive this value from the base and the percentage; it returns
            ' whatever was last stored in the field.
            Return Me.GetDouble(Me.GetField(Me.fields.ValICMSSub_infep, "ValICMSSub_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValICMSSub_infep, "ValICMSSub_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcICMSSub_infep() As Double
        Get
            ' The percentage is stored as passed, and this class does not fix whether a rate is
            ' written as 18 or 0.18. Callers that multiply it by a base have to agree on that
            ' scale.
            Return Me.GetDouble(Me.GetField(Me.fields.PorcICMSSub_infep, "PorcICMSSub_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcICMSSub_infep, "PorcICMSSub_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String fields go through GetString and SetString without trimming or length handling in this
    ''' class, so a value longer than its column passes through here unchanged.
    ''' </summary>
    Public Overridable Property Tipo_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Tipo_infep, "Tipo_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.Tipo_infep, "Tipo_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The numeric form here and STPis_infep further down are separate fields, and setting one
    ''' never updates the other, so code that writes only one of them leaves the other holding its
    ''' earlier value.
    ''' </summary>
    Public Overridable Property NumSTPis_infep() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTPis_infep, "NumSTPis_infep"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumSTPis_infep, "NumSTPis_infep"), Value)
        End Set
    End Property

    Public Overridable Property NumSTCofins_infep() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTCofins_infep, "NumSTCofins_infep"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumSTCofins_infep, "NumSTCofins_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The PIS credit uses three separate fields for base, percentage and value, and the COFINS
    ''' credit below follows the same pattern; none of their setters computes the value from the
    ''' other two.
    ''' </summary>
    Public Overridable Property ValBasePisCredito_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBasePisCredito_infep, "ValBasePisCredito_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBasePisCredito_infep, "ValBasePisCredito_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcPisCredito_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcPisCredito_infep, "PorcPisCredito_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcPisCredito_infep, "PorcPisCredito_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValPisCredito_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValPisCredito_infep, "ValPisCredito_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValPisCredito_infep, "ValPisCredito_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValBaseCofinsCredito_infep() As Double
        Get
            ' Base, percentage and value for the COFINS credit are read independently of one
            ' another. For example, a base of 100 with a percentage of 7.6 still returns whatever
            ' value was stored, not 7.6 computed here.
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseCofinsCredito_infep, "ValBaseCofinsCredito_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseCofinsCredito_infep, "ValBaseCofinsCredito_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcCofinsCredito_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcCofinsCredito_infep, "PorcCofinsCredito_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcCofinsCredito_infep, "PorcCofinsCredito_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValCofinsCredito_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValCofinsCredito_infep, "ValCofinsCredito_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValCofinsCredito_infep, "ValCofinsCredito_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A string property, so a code with leading zeros such as "01" keeps them, which an integer
    ''' property would drop.
    ''' </summary>
    Public Overridable Property NaturezaCredito_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NaturezaCredito_infep, "NaturezaCredito_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.NaturezaCredito_infep, "NaturezaCredito_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the text counterpart of NumSTPis_infep, held in a separate field. The two can
    ''' disagree if only one of them is written.
    ''' </summary>
    Public Overridable Property STPis_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.STPis_infep, "STPis_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.STPis_infep, "STPis_infep"), Value)
        End Set
    End Property

    Public Overridable Property STCofins_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.STCofins_infep, "STCofins_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.STCofins_infep, "STCofins_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This property is Int32 and goes through GetInteger and SetInteger, unlike the Byte
    ''' properties below, so it accepts any value from -2147483648 to 2147483647 without a
    ''' conversion error.
    ''' </summary>
    Public Overridable Property NumSTIcms_infep() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTIcms_infep, "NumSTIcms_infep"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumSTIcms_infep, "NumSTIcms_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The totals have no setter, so code outside the class cannot assign them. An override must
    ''' keep the ReadOnly signature, so a derived class cannot add a setter through Overrides
    ''' either.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotBaseICMS_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValTotBaseICMS_infep, "ValTotBaseICMS_infep"))
        End Get
    End Property

    ''' <summary>
    ''' This total is read through the same GetField and GetDouble path as the writable properties.
    ''' It simply returns the stored field and is not summed from the item's other values.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotICMS_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValTotICMS_infep, "ValTotICMS_infep"))
        End Get
    End Property

    Public Overridable ReadOnly Property ValTotOutras_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValTotOutras_infep, "ValTotOutras_infep"))
        End Get
    End Property

    Public Overridable ReadOnly Property ValTotIsenta_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValTotIsenta_infep, "ValTotIsenta_infep"))
        End Get
    End Property

    ''' <summary>
    ''' Held as String, so an all-digit code such as "0012345" keeps its leading zeros, and lengths
    ''' vary without any padding applied here.
    ''' </summary>
    Public Overridable Property CodigoEAN_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodigoEAN_infep, "CodigoEAN_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodigoEAN_infep, "CodigoEAN_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The value is a Byte, so it must lie in 0 to 255. A caller converting the Integer 300 with
    ''' CByte gets an OverflowException before SetByte is ever reached.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMS_infep() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.ModalidadeBaseICMS_infep, "ModalidadeBaseICMS_infep"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.ModalidadeBaseICMS_infep, "ModalidadeBaseICMS_infep"), Value)
        End Set
    End Property

    Public Overridable Property ModalidadeBaseICMSSub_infep() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.ModalidadeBaseICMSSub_infep, "ModalidadeBaseICMSSub_infep"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.ModalidadeBaseICMSSub_infep, "ModalidadeBaseICMSSub_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The margin and reduction percentages for substitution are stored as given and are not
    ''' applied to ValBaseICMSSub_infep by this class.
    ''' </summary>
    Public Overridable Property PorcMargemICMSSub_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcMargemICMSSub_infep, "PorcMargemICMSSub_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcMargemICMSSub_infep, "PorcMargemICMSSub_infep"), Value)
        End Set
    End Property

    Public Overridable Property PorcReducICMSSub_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcReducICMSSub_infep, "PorcReducICMSSub_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcReducICMSSub_infep, "PorcReducICMSSub_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the text form that pairs with NumSTIpi_infep; like the other text and numeric pairs,
    ''' each one is read and written on its own.
    ''' </summary>
    Public Overridable Property StIPI_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.StIPI_infep, "StIPI_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.StIPI_infep, "StIPI_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte like the modality fields above, so any code stored here must fit in 0 to 255.
    ''' </summary>
    Public Overridable Property MotivoDesoneracaoICMS_infep() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.MotivoDesoneracaoICMS_infep, "MotivoDesoneracaoICMS_infep"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.MotivoDesoneracaoICMS_infep, "MotivoDesoneracaoICMS_infep"), Value)
        End Set
    End Property

    Public Overridable Property CodNatOper_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CodNatOper_infep, "CodNatOper_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CodNatOper_infep, "CodNatOper_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the numeric counterpart of StIPI_infep. Writing it leaves StIPI_infep unchanged.
    ''' </summary>
    Public Overridable Property NumSTIpi_infep() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTIpi_infep, "NumSTIpi_infep"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumSTIpi_infep, "NumSTIpi_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only Int16 property, limited to -32768 to 32767 through GetShort and SetShort.
    ''' For example, CShort(40000) throws an OverflowException in the caller, whereas an Int32
    ''' property would accept that value.
    ''' </summary>
    Public Overridable Property NumApi_infep() As Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.NumApi_infep, "NumApi_infep"))
        End Get
        Set(ByVal Value As Int16)
            Me.SetShort(Me.GetField(Me.fields.NumApi_infep, "NumApi_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The text is stored unchanged, so any formatting such as separators inside the code survives
    ''' the round trip through SetString and GetString.
    ''' </summary>
    Public Overridable Property CEST_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CEST_infep, "CEST_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CEST_infep, "CEST_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumCSOSN_infep and CSOSN_infep form another numeric and text pair held in two fields, and
    ''' neither setter keeps the other in sync.
    ''' </summary>
    Public Overridable Property NumCSOSN_infep() As Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumCSOSN_infep, "NumCSOSN_infep"))
        End Get
        Set(ByVal Value As Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumCSOSN_infep, "NumCSOSN_infep"), Value)
        End Set
    End Property

    Public Overridable Property CSOSN_infep() As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CSOSN_infep, "CSOSN_infep"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(Me.fields.CSOSN_infep, "CSOSN_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is a Byte, so a value above 255 cannot be assigned. A negative Integer also overflows
    ''' when converted to Byte.
    ''' </summary>
    Public Overridable Property OrigemProduto_infep() As Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.OrigemProduto_infep, "OrigemProduto_infep"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(Me.fields.OrigemProduto_infep, "OrigemProduto_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Simples Nacional percentage and value are separate fields. Setting the percentage does
    ''' not recompute ValCreditoSimplesNacional_infep.
    ''' </summary>
    Public Overridable Property PorcCreditoSimplesNacional_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcCreditoSimplesNacional_infep, "PorcCreditoSimplesNacional_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcCreditoSimplesNacional_infep, "PorcCreditoSimplesNacional_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValCreditoSimplesNacional_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValCreditoSimplesNacional_infep, "ValCreditoSimplesNacional_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValCreditoSimplesNacional_infep, "ValCreditoSimplesNacional_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Freight, insurance and accessory expenses each have their own set of IPI fields: base,
    ''' value, outras and isenta for freight and insurance, and base and value for accessory
    ''' expenses. No check here forces their parts to add up to anything.
    ''' </summary>
    Public Overridable Property ValBaseIPIFrete_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseIPIFrete_infep, "ValBaseIPIFrete_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseIPIFrete_infep, "ValBaseIPIFrete_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValIPIFrete_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIPIFrete_infep, "ValIPIFrete_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValIPIFrete_infep, "ValIPIFrete_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The outras and isenta parts of the freight IPI are stored independently of its base. For
    ''' example, a base of 50 with an outras of 30 is accepted as it stands.
    ''' </summary>
    Public Overridable Property ValOutrasIPIFrete_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValOutrasIPIFrete_infep, "ValOutrasIPIFrete_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValOutrasIPIFrete_infep, "ValOutrasIPIFrete_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValIsentaIPIFrete_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIsentaIPIFrete_infep, "ValIsentaIPIFrete_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValIsentaIPIFrete_infep, "ValIsentaIPIFrete_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The insurance IPI fields mirror the freight ones field for field, so any change to one
    ''' group's handling has to be repeated for the other.
    ''' </summary>
    Public Overridable Property ValBaseIPISeguro_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseIPISeguro_infep, "ValBaseIPISeguro_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseIPISeguro_infep, "ValBaseIPISeguro_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValIPISeguro_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIPISeguro_infep, "ValIPISeguro_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValIPISeguro_infep, "ValIPISeguro_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValOutrasIPISeguro_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValOutrasIPISeguro_infep, "ValOutrasIPISeguro_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValOutrasIPISeguro_infep, "ValOutrasIPISeguro_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last of the four insurance IPI fields. Like the rest, it is written directly
    ''' through SetDouble with no adjustment.
    ''' </summary>
    Public Overridable Property ValIsentaIPISeguro_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIsentaIPISeguro_infep, "ValIsentaIPISeguro_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValIsentaIPISeguro_infep, "ValIsentaIPISeguro_infep"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Accessory expenses have an IPI base and value here, but their exempt amount for this charge
    ''' is stored separately in ValIsentaDespAcess_infep at the top of the class.
    ''' </summary>
    Public Overridable Property ValBaseIPIDespAcess_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseIPIDespAcess_infep, "ValBaseIPIDespAcess_infep"))
        End Get
        Set(ByVal Value As Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseIPIDespAcess_infep, "ValBaseIPIDespAcess_infep"), Value)
        End Set
    End Property

    Public Overridable Property ValIPIDespAcess_infep() As Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValIPIDespAcess_infep, "ValIPIDespAcess_infep"))
        End Get
        Set(ByVal Value As Double)
            ' The setter stores Value as given without relating it to ValBaseIPIDespAcess_infep,
            ' so a caller that changes the base has to update this field as well.
            Me.SetDouble(Me.GetField(Me.fields.ValIPIDespAcess_infep, "ValIPIDespAcess_infep"), Value)
        End Set
    End Property

#End Region

End Class
