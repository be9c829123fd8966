' Exposes a set of percentage, base, value, counter and flag columns of an entity as typed,
' overridable properties. Each property is a thin wrapper: it hands a field reference and that
' field's name to GetField, then converts through the GetX or SetX helper that matches its type.
' No property keeps its own backing variable or derives its value from another, so every slot is
' independent and callers must keep related slots consistent. The properties differ mainly in
' their attributes, which decide whether XmlSerializer writes them. Most are marked XmlIgnore,
' while the INSS adicional group carries none and is serialized.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Talledex.UAU.Framework.Text.Xml

Partial Public MustInherit Class _NotaFiscalEntTotalServico
    Inherits DAL.SqlClientEntity

#Region " Propriedades "

    ''' <summary>
    ''' Every property from here through NumCimpINSS_nfets carries this same set of four attributes.
    ''' Because of XmlIgnore, XmlSerializer neither writes these properties nor sets them on
    ''' deserialization. Their values therefore do not survive an XML round trip and must be filled
    ''' in some other way after loading.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property PorcBaseCalculoCOFINS_nfets() As Double
        Get
            ' The getter passes two things to GetField: the typed entry from Me.fields and the
            ' same name as a string literal. GetDouble then turns the result into a Double. Across
            ' this class the literal always matches the property and field name exactly, so a
            ' rename has to change both spots together.
            Return GetDouble(GetField(Me.fields.PorcBaseCalculoCOFINS_nfets, "PorcBaseCalculoCOFINS_nfets"))
        End Get
        Set(ByVal Value As Double)
            ' This layer applies no range or sign check, so negative numbers or NaN reach
            ' SetDouble unchanged. Any validation has to happen in callers or in an override,
            ' which Overridable allows.
            SetDouble(GetField(Me.fields.PorcBaseCalculoCOFINS_nfets, "PorcBaseCalculoCOFINS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Paired with PorcBaseCalculoCOFINS_nfets, but the two are not linked here. Setting the
    ''' percentage leaves this value untouched, and the reverse is also true. Code that changes one
    ''' must recompute the other itself.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValBaseCalculoCOFINS_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBaseCalculoCOFINS_nfets, "ValBaseCalculoCOFINS_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBaseCalculoCOFINS_nfets, "ValBaseCalculoCOFINS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The CSSL spelling in these two properties differs from the CSLL spelling used by
    ''' NumCimpCSLL_nfets and CSLLPossuiDiferencaXML_nfets. Search for both spellings when tracing
    ''' this tax through the class, and keep each name as it stands so GetField and any bindings
    ''' still match.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property PorcBaseCalculoCSSL_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcBaseCalculoCSSL_nfets, "PorcBaseCalculoCSSL_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcBaseCalculoCSSL_nfets, "PorcBaseCalculoCSSL_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Works like the other base values: it is stored as given and is not recomputed from
    ''' PorcBaseCalculoCSSL_nfets.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValBaseCalculoCSSL_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBaseCalculoCSSL_nfets, "ValBaseCalculoCSSL_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBaseCalculoCSSL_nfets, "ValBaseCalculoCSSL_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This base percentage for INSS is separate from PorcBaseCalculoINSSAdicional_nfets further
    ''' down. Writing one never updates the other.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property PorcBaseCalculoINSS_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcBaseCalculoINSS_nfets, "PorcBaseCalculoINSS_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcBaseCalculoINSS_nfets, "PorcBaseCalculoINSS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This INSS base value is independent of ValBaseCalculoINSSAdicional_nfets. Each is read and
    ''' written only through its own field entry.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValBaseCalculoINSS_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBaseCalculoINSS_nfets, "ValBaseCalculoINSS_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBaseCalculoINSS_nfets, "ValBaseCalculoINSS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A standalone IRRF amount with no percentage partner in this class. Like the others, it takes
    ''' whatever Double the caller assigns.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValParcDeduzirIRRF_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValParcDeduzirIRRF_nfets, "ValParcDeduzirIRRF_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValParcDeduzirIRRF_nfets, "ValParcDeduzirIRRF_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The PIS and COFINS credit bases and values from here through ValCofinsCredito_nfets follow
    ''' the same base-then-value pairing. No setter here multiplies a base by a rate, so each value
    ''' must be computed and assigned explicitly.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValBasePisCredito_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBasePisCredito_nfets, "ValBasePisCredito_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBasePisCredito_nfets, "ValBasePisCredito_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of ValBasePisCredito_nfets. Assigning a new base does not clear or
    ''' refresh this amount.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValPisCredito_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValPisCredito_nfets, "ValPisCredito_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValPisCredito_nfets, "ValPisCredito_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The COFINS credit base. It mirrors the PIS credit pair above and uses the same Double
    ''' accessors.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValBaseCofinsCredito_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBaseCofinsCredito_nfets, "ValBaseCofinsCredito_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBaseCofinsCredito_nfets, "ValBaseCofinsCredito_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last Double in the attributed block. Its value is not tied to ValBaseCofinsCredito_nfets
    ''' by this class.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property ValCofinsCredito_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValCofinsCredito_nfets, "ValCofinsCredito_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValCofinsCredito_nfets, "ValCofinsCredito_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The NumCimp properties switch to Integer, so the accessors use GetInteger and SetInteger
    ''' instead of the Double helpers. A caller assigning a Double gets VB's rounding conversion,
    ''' and an out-of-range value raises an OverflowException before the setter runs.
    ''' </summary>
    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property NumCimpISS_nfets() As Integer
        Get
            ' The getter follows the same GetField-plus-literal pattern as the Double properties.
            ' Only the conversion helper differs.
            Return GetInteger(GetField(Me.fields.NumCimpISS_nfets, "NumCimpISS_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpISS_nfets, "NumCimpISS_nfets"), Value)
        End Set
    End Property

    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property NumCimpIRRF_nfets() As Integer
        Get
            ' The IRRF counterpart of NumCimpISS_nfets. It keeps its own field and is not kept in
            ' step with the others.
            Return GetInteger(GetField(Me.fields.NumCimpIRRF_nfets, "NumCimpIRRF_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpIRRF_nfets, "NumCimpIRRF_nfets"), Value)
        End Set
    End Property

    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property NumCimpPIS_nfets() As Integer
        Get
            ' Same Integer pattern as the other NumCimp properties.
            Return GetInteger(GetField(Me.fields.NumCimpPIS_nfets, "NumCimpPIS_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpPIS_nfets, "NumCimpPIS_nfets"), Value)
        End Set
    End Property

    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property NumCimpCOFINS_nfets() As Integer
        Get
            ' Same Integer pattern, with its own field.
            Return GetInteger(GetField(Me.fields.NumCimpCOFINS_nfets, "NumCimpCOFINS_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpCOFINS_nfets, "NumCimpCOFINS_nfets"), Value)
        End Set
    End Property

    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property NumCimpCSLL_nfets() As Integer
        Get
            ' Uses the CSLL spelling, unlike the two CSSL base properties above.
            Return GetInteger(GetField(Me.fields.NumCimpCSLL_nfets, "NumCimpCSLL_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpCSLL_nfets, "NumCimpCSLL_nfets"), Value)
        End Set
    End Property

    <XmlIgnore(), _
    System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1033", _
    Justification:="Esta Propriedade será usada como nó da Tag de valores do XML "), _
    CmpCalcNaoPersistente(), _
    DataObjectField(True, False, False)> _
    Public Overridable Property NumCimpINSS_nfets() As Integer
        Get
            ' The last property that carries the four-attribute set. Everything after it has
            ' either no attributes or only XmlIgnore.
            Return GetInteger(GetField(Me.fields.NumCimpINSS_nfets, "NumCimpINSS_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpINSS_nfets, "NumCimpINSS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' From here through ValBaseCalculoINSSAdicional_nfets the properties have no XmlIgnore.
    ''' Because they are public and read/write, XmlSerializer writes each one as an element named
    ''' after the property, so renaming any of them changes the XML shape. This one is a Byte, which
    ''' limits it to 0 through 255. Under VB's default checked conversions, CByte(256) throws an
    ''' OverflowException in the caller.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcINSSAdicional_nfets() As Byte
        Get
            ' Reads through GetByte, so the stored value comes back in the narrow Byte range the
            ' setter accepts.
            Return GetByte(GetField(Me.fields.OrigemBaseCalcINSSAdicional_nfets, "OrigemBaseCalcINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.OrigemBaseCalcINSSAdicional_nfets, "OrigemBaseCalcINSSAdicional_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double that is serialized to XML, unlike PorcBaseCalculoINSS_nfets, which is XmlIgnore.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoINSSAdicional_nfets() As Double
        Get
            ' Same getter pattern as the attributed properties. Only the absence of attributes
            ' changes how this property is serialized.
            Return GetDouble(GetField(Me.fields.PorcBaseCalculoINSSAdicional_nfets, "PorcBaseCalculoINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcBaseCalculoINSSAdicional_nfets, "PorcBaseCalculoINSSAdicional_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The rate for the INSS adicional. It is kept separate from the base percentage above, and
    ''' nothing here combines the two.
    ''' </summary>
    Public Overridable Property PorcINSSAdicional_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcINSSAdicional_nfets, "PorcINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcINSSAdicional_nfets, "PorcINSSAdicional_nfets"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A Boolean with no attributes, so XmlSerializer writes it as true or false. Its setter stores
    ''' the flag without touching ValINSSAdicional_nfets or any other amount.
    ''' </summary>
    Public Overridable Property DeduzirNfINSSAdicional_nfets() As Boolean
        Get
            Return GetBoolean(GetField(Me.fields.DeduzirNfINSSAdicional_nfets, "DeduzirNfINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.DeduzirNfINSSAdicional_nfets, "DeduzirNfINSSAdicional_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Byte-typed selector with the same 0 to 255 limit as
    ''' OrigemBaseCalcINSSAdicional_nfets.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_nfets() As Byte
        Get
            Return GetByte(GetField(Me.fields.TipoINSSAdicional_nfets, "TipoINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(Me.fields.TipoINSSAdicional_nfets, "TipoINSSAdicional_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The INSS adicional amount. It is not derived from PorcINSSAdicional_nfets or
    ''' ValBaseCalculoINSSAdicional_nfets, so callers keep the three consistent themselves.
    ''' </summary>
    Public Overridable Property ValINSSAdicional_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValINSSAdicional_nfets, "ValINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValINSSAdicional_nfets, "ValINSSAdicional_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last serialized property. After this one, every property is XmlIgnore again.
    ''' </summary>
    Public Overridable Property ValBaseCalculoINSSAdicional_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBaseCalculoINSSAdicional_nfets, "ValBaseCalculoINSSAdicional_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBaseCalculoINSSAdicional_nfets, "ValBaseCalculoINSSAdicional_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The six PossuiDiferencaXML flags, one per tax, carry only XmlIgnore and lack the other three
    ''' attributes of the first block. They are left out of XML output and keep their default on
    ''' deserialization, so a round trip through XML loses them.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property ISSPossuiDiferencaXML_nfets() As Boolean
        Get
            ' Read through GetBoolean, so the flag reaches callers as a plain True or False.
            Return GetBoolean(GetField(Me.fields.ISSPossuiDiferencaXML_nfets, "ISSPossuiDiferencaXML_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.ISSPossuiDiferencaXML_nfets, "ISSPossuiDiferencaXML_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property IRRFPossuiDiferencaXML_nfets() As Boolean
        Get
            ' The IRRF flag is independent of the ISS flag above. Setting one does not affect the
            ' others.
            Return GetBoolean(GetField(Me.fields.IRRFPossuiDiferencaXML_nfets, "IRRFPossuiDiferencaXML_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.IRRFPossuiDiferencaXML_nfets, "IRRFPossuiDiferencaXML_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property PISPossuiDiferencaXML_nfets() As Boolean
        Get
            ' Same Boolean pattern, tied only to the PIS field entry.
            Return GetBoolean(GetField(Me.fields.PISPossuiDiferencaXML_nfets, "PISPossuiDiferencaXML_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.PISPossuiDiferencaXML_nfets, "PISPossuiDiferencaXML_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property COFINSPossuiDiferencaXML_nfets() As Boolean
        Get
            ' Same Boolean pattern, tied only to the COFINS field entry.
            Return GetBoolean(GetField(Me.fields.COFINSPossuiDiferencaXML_nfets, "COFINSPossuiDiferencaXML_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.COFINSPossuiDiferencaXML_nfets, "COFINSPossuiDiferencaXML_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property CSLLPossuiDiferencaXML_nfets() As Boolean
        Get
            ' Uses the CSLL spelling, matching NumCimpCSLL_nfets.
            Return GetBoolean(GetField(Me.fields.CSLLPossuiDiferencaXML_nfets, "CSLLPossuiDiferencaXML_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.CSLLPossuiDiferencaXML_nfets, "CSLLPossuiDiferencaXML_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property INSSPossuiDiferencaXML_nfets() As Boolean
        Get
            ' The last of the six flags. Like the others, it is written only when a caller assigns
            ' it.
            Return GetBoolean(GetField(Me.fields.INSSPossuiDiferencaXML_nfets, "INSSPossuiDiferencaXML_nfets"))
        End Get
        Set(ByVal Value As Boolean)
            SetBoolean(GetField(Me.fields.INSSPossuiDiferencaXML_nfets, "INSSPossuiDiferencaXML_nfets"), Value)
        End Set
    End Property


#Region "Propriedade IBS e CBS "

    ''' <summary>
    ''' Every property in this region is XmlIgnore only, so none of the CBS and IBS values appear in
    ''' XML produced by XmlSerializer.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property PorcCBS_nfets() As Double
        Get
            ' Same GetField-and-GetDouble pattern as the rest of the class, so a rename again
            ' needs both the field entry and the literal changed.
            Return GetDouble(GetField(Me.fields.PorcCBS_nfets, "PorcCBS_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcCBS_nfets, "PorcCBS_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored alongside PorcCBS_nfets, but the class does not compute one from the other. Each
    ''' holds whatever was last assigned to it.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property PorcCBSEfetiva_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcCBSEfetiva_nfets, "PorcCBSEfetiva_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcCBSEfetiva_nfets, "PorcCBSEfetiva_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The UF share is stored apart from the Municipio share below. Nothing here adds them or
    ''' checks their sum.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property PorcIBSUF_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcIBSUF_nfets, "PorcIBSUF_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcIBSUF_nfets, "PorcIBSUF_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An effective rate kept separately from PorcIBSUF_nfets, with the same independence as the
    ''' CBS pair.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property PorcIBSUFEfetiva_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcIBSUFEfetiva_nfets, "PorcIBSUFEfetiva_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcIBSUFEfetiva_nfets, "PorcIBSUFEfetiva_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Municipio rate. It follows the same nominal-then-effective layout as the UF pair.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property PorcIBSMunicipio_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcIBSMunicipio_nfets, "PorcIBSMunicipio_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcIBSMunicipio_nfets, "PorcIBSMunicipio_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, and not recomputed from PorcIBSMunicipio_nfets.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property PorcIBSMunicipioEfetiva_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.PorcIBSMunicipioEfetiva_nfets, "PorcIBSMunicipioEfetiva_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.PorcIBSMunicipioEfetiva_nfets, "PorcIBSMunicipioEfetiva_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A single base shared by name across CBS and IBS. ValCBS_nfets, ValIBSUF_nfets and
    ''' ValIBSMunicipio_nfets are not recalculated when it changes.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property ValBaseCBSIBS_nfets() As Double
        Get
            Return GetDouble(GetField(Me.fields.ValBaseCBSIBS_nfets, "ValBaseCBSIBS_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValBaseCBSIBS_nfets, "ValBaseCBSIBS_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property ValCBS_nfets() As Double
        Get
            ' Returns the stored CBS amount as is, not a product of the base and a rate.
            Return GetDouble(GetField(Me.fields.ValCBS_nfets, "ValCBS_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValCBS_nfets, "ValCBS_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property ValIBSUF_nfets() As Double
        Get
            ' The UF amount. Its setter below touches only its own field.
            Return GetDouble(GetField(Me.fields.ValIBSUF_nfets, "ValIBSUF_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValIBSUF_nfets, "ValIBSUF_nfets"), Value)
        End Set
    End Property

    <XmlIgnore()> _
    Public Overridable Property ValIBSMunicipio_nfets() As Double
        Get
            ' The Municipio amount, read through the same GetDouble path.
            Return GetDouble(GetField(Me.fields.ValIBSMunicipio_nfets, "ValIBSMunicipio_nfets"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(Me.fields.ValIBSMunicipio_nfets, "ValIBSMunicipio_nfets"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only Integer counter in this region. There is no matching IBS counter in this class, so
    ''' any IBS counterpart has to be handled outside these properties.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property NumCimpCBS_nfets() As Integer
        Get
            ' Uses GetInteger like the NumCimp properties of the first block, so the same Integer
            ' range rules apply.
            Return GetInteger(GetField(Me.fields.NumCimpCBS_nfets, "NumCimpCBS_nfets"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(Me.fields.NumCimpCBS_nfets, "NumCimpCBS_nfets"), Value)
        End Set
    End Property

#End Region

#End Region

End Class
