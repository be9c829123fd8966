' Holds the data for four ICMS groups of an invoice item as plain classes that XmlSerializer turns
' into XML elements and back. Every class pairs each value property with a Boolean property of the
' same name plus "Specified". The serializer writes a value's element only when its flag is True.
' When reading, it sets the flag to True for each element it finds. Constructors start every flag
' at False, so a caller must set both a value and its flag before that element appears. Values are
' stored as strings or as the namespace's own types and are written without any conversion in
' these classes.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Hidden from COM clients. This class has the largest field set here: orig and CST codes, the
    ''' modBC, vBC, pRedBC, pICMS and vICMS values, the matching ST values from modBCST to vICMSST,
    ''' pBCOp, UFST and three FCP values. Each value has its own Specified flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMSPart

        ''' <summary>
        ''' Backing fields come in pairs: a value and the flag that decides whether the serializer
        ''' writes it. XmlSerializer reads only public members, so these private fields are never
        ''' serialized directly. The properties below are what appear in the XML.
        ''' </summary>
        Private _orig As Torig

        Private _origSpecified As Boolean

        ''' <summary>
        ''' Holds whatever the caller assigns. No check ties the CST value to which of the other
        ''' values are filled, so any combination of flags can be written.
        ''' </summary>
        Private _CST As TNFeInfNFeDetImpostoICMSICMSPartCST

        Private _CSTSpecified As Boolean

        Private _modBC As TNFeInfNFeDetImpostoICMSICMSPartModBC

        Private _modBCSpecified As Boolean

        ''' <summary>
        ''' Amounts and percentages are kept as text, so the serializer writes exactly the string it
        ''' is given. For example, "1234.50" is written as 1234.50, with no rounding, padding or
        ''' change of decimal separator. Any formatting to the expected pattern has to happen before
        ''' assignment, because nothing here does it.
        ''' </summary>
        Private _vBC As String

        Private _vBCSpecified As Boolean

        Private _pRedBC As String

        Private _pRedBCSpecified As Boolean

        Private _pICMS As String

        Private _pICMSSpecified As Boolean

        Private _vICMS As String

        Private _vICMSSpecified As Boolean

        Private _modBCST As TNFeInfNFeDetImpostoICMSICMSPartModBCST

        Private _modBCSTSpecified As Boolean

        Private _pMVAST As String

        Private _pMVASTSpecified As Boolean

        Private _pRedBCST As String

        Private _pRedBCSTSpecified As Boolean

        Private _vBCST As String

        Private _vBCSTSpecified As Boolean

        Private _pICMSST As String

        Private _pICMSSTSpecified As Boolean

        Private _vICMSST As String

        Private _vICMSSTSpecified As Boolean

        Private _pBCOp As String

        Private _pBCOpSpecified As Boolean

        Private _UFST As TUf

        Private _UFSTSpecified As Boolean

        Private _vBCFCPST As String

        Private _vBCFCPSTSpecified As Boolean

        Private _pFCP As String

        Private _pFCPSpecified As Boolean

        Private _vFCPST As String

        Private _vFCPSTSpecified As Boolean

        ''' <summary>
        ''' Clears all eighteen flags, so a new object writes none of its optional child elements.
        ''' For example, a caller that sets vBC to "100.00" but leaves vBCSpecified False still gets
        ''' no vBC element. Boolean fields already start as False, so these assignments only make
        ''' that starting state explicit.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSTSpecified = False
            modBCSpecified = False
            vBCSpecified = False
            pRedBCSpecified = False
            pICMSSpecified = False
            vICMSSpecified = False
            modBCSTSpecified = False
            pMVASTSpecified = False
            pRedBCSTSpecified = False
            vBCSTSpecified = False
            pICMSSTSpecified = False
            vICMSSTSpecified = False
            pBCOpSpecified = False
            UFSTSpecified = False
            vBCFCPSTSpecified = False
            pFCPSpecified = False
            vFCPSTSpecified = False
        End Sub

        ''' <summary>
        ''' There is no XmlElement attribute, so the element name is taken from the property name,
        ''' orig. Renaming this property renames the element in the XML produced and stops existing
        ''' documents from filling it on read.
        ''' </summary>
        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(ByVal value As Torig)
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still finds the flag by
        ''' the name orig plus "Specified" and uses it to decide whether orig is written. On
        ''' deserialization the serializer sets it to True when an orig element is read, so a False
        ''' value after reading means the element was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Output depends on the flag, not on the value. A CST left at its default but flagged True
        ''' is still written, and a CST set to some value but not flagged is dropped.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoICMSICMSPartCST
            Get
                Return Me._CST
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSPartCST)
                Me._CST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Public Property modBC() As TNFeInfNFeDetImpostoICMSICMSPartModBC
            Get
                Return Me._modBC
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSPartModBC)
                Me._modBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property modBCSpecified() As Boolean
            Get
                Return Me._modBCSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._modBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting vBC does not touch vBCSpecified. Both must be set, in either order, before
        ''' serialization for a vBC element to appear. A value set without its flag is kept in
        ''' memory but is silently left out of the XML.
        ''' </summary>
        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(ByVal value As String)
                Me._vBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        Public Property pRedBC() As String
            Get
                Return Me._pRedBC
            End Get
            Set(ByVal value As String)
                Me._pRedBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pRedBCSpecified() As Boolean
            Get
                Return Me._pRedBCSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pRedBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Rates such as pICMS are strings like the amounts. A value such as "18.00" is copied into
        ''' the element text unchanged, and nothing here checks that it fits the rate range.
        ''' </summary>
        Public Property pICMS() As String
            Get
                Return Me._pICMS
            End Get
            Set(ByVal value As String)
                Me._pICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pICMSSpecified() As Boolean
            Get
                Return Me._pICMSSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pICMSSpecified = value
            End Set
        End Property

        Public Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(ByVal value As String)
                Me._vICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The ST properties from here to vICMSST mirror the base properties above but have their
        ''' own flags. Each ST element is therefore included or left out independently of its non-ST
        ''' counterpart.
        ''' </summary>
        Public Property modBCST() As TNFeInfNFeDetImpostoICMSICMSPartModBCST
            Get
                Return Me._modBCST
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSPartModBCST)
                Me._modBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property modBCSTSpecified() As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._modBCSTSpecified = value
            End Set
        End Property

        Public Property pMVAST() As String
            Get
                Return Me._pMVAST
            End Get
            Set(ByVal value As String)
                Me._pMVAST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pMVASTSpecified() As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pMVASTSpecified = value
            End Set
        End Property

        Public Property pRedBCST() As String
            Get
                Return Me._pRedBCST
            End Get
            Set(ByVal value As String)
                Me._pRedBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pRedBCSTSpecified() As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pRedBCSTSpecified = value
            End Set
        End Property

        Public Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set(ByVal value As String)
                Me._vBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSTSpecified = value
            End Set
        End Property

        Public Property pICMSST() As String
            Get
                Return Me._pICMSST
            End Get
            Set(ByVal value As String)
                Me._pICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pICMSSTSpecified() As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pICMSSTSpecified = value
            End Set
        End Property

        Public Property vICMSST() As String
            Get
                Return Me._vICMSST
            End Get
            Set(ByVal value As String)
                Me._vICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSSTSpecified() As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pBCOp is written only when pBCOpSpecified is True, like every other value. Leaving the
        ''' flag False keeps the element out even when the ST values above are present.
        ''' </summary>
        Public Property pBCOp() As String
            Get
                Return Me._pBCOp
            End Get
            Set(ByVal value As String)
                Me._pBCOp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pBCOpSpecified() As Boolean
            Get
                Return Me._pBCOpSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pBCOpSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Typed with the namespace's TUf type rather than a string. The text written for UFST
        ''' therefore depends on how that type maps to XML, not on anything in this class.
        ''' </summary>
        Public Property UFST() As TUf
            Get
                Return Me._UFST
            End Get
            Set(ByVal value As TUf)
                Me._UFST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property UFSTSpecified() As Boolean
            Get
                Return Me._UFSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The three FCP properties end the class and there are no Order attributes. Their elements
        ''' follow the ones above in the order the serializer reflects the properties, so moving a
        ''' property declaration can move its element in the output.
        ''' </summary>
        Public Property vBCFCPST() As String
            Get
                Return Me._vBCFCPST
            End Get
            Set(ByVal value As String)
                Me._vBCFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCFCPSTSpecified() As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCFCPSTSpecified = value
            End Set
        End Property

        Public Property pFCP() As String
            Get
                Return Me._pFCP
            End Get
            Set(ByVal value As String)
                Me._pFCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pFCPSpecified() As Boolean
            Get
                Return Me._pFCPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pFCPSpecified = value
            End Set
        End Property

        Public Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set(ByVal value As String)
                Me._vFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPSTSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Hidden from COM clients. This group holds orig, CSOSN, pCredSN and vCredICMSSN, using the
    ''' same value-plus-Specified pattern as the class above, with one flag per value.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMSSN101

        Private _orig As Torig

        Private _origSpecified As Boolean

        Private _CSOSN As TNFeInfNFeDetImpostoICMSICMSSN101CSOSN

        Private _CSOSNSpecified As Boolean

        Private _pCredSN As String

        Private _pCredSNSpecified As Boolean

        Private _vCredICMSSN As String

        Private _vCredICMSSNSpecified As Boolean

        ''' <summary>
        ''' Starts all four flags at False. A new instance serializes with no child elements until a
        ''' caller flags them. For example, setting only pCredSN and pCredSNSpecified yields a
        ''' single pCredSN child.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSOSNSpecified = False
            pCredSNSpecified = False
            vCredICMSSNSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(ByVal value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CSOSN() As TNFeInfNFeDetImpostoICMSICMSSN101CSOSN
            Get
                Return Me._CSOSN
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN101CSOSN)
                Me._CSOSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CSOSNSpecified() As Boolean
            Get
                Return Me._CSOSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CSOSNSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string like the other numeric values. For example, "2.50" is written as 2.50,
        ''' and an empty string with the flag set still produces an element whose text is that
        ''' string.
        ''' </summary>
        Public Property pCredSN() As String
            Get
                Return Me._pCredSN
            End Get
            Set(ByVal value As String)
                Me._pCredSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pCredSNSpecified() As Boolean
            Get
                Return Me._pCredSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pCredSNSpecified = value
            End Set
        End Property

        Public Property vCredICMSSN() As String
            Get
                Return Me._vCredICMSSN
            End Get
            Set(ByVal value As String)
                Me._vCredICMSSN = value
            End Set
        End Property

        ''' <summary>
        ''' Like every flag here, this one starts False from the constructor. After deserialization
        ''' it shows whether vCredICMSSN was present in the XML read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vCredICMSSNSpecified() As Boolean
            Get
                Return Me._vCredICMSSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vCredICMSSNSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Hidden from COM clients. This group holds only orig and CSOSN, each behind its own flag.
    ''' With both flags False the object serializes with no child elements at all.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMSSN102

        Private _orig As Torig

        Private _origSpecified As Boolean

        Private _CSOSN As TNFeInfNFeDetImpostoICMSICMSSN102CSOSN

        Private _CSOSNSpecified As Boolean

        ''' <summary>
        ''' Clears both flags, so output stays empty until the caller opts each value in.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSOSNSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(ByVal value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CSOSN() As TNFeInfNFeDetImpostoICMSICMSSN102CSOSN
            Get
                Return Me._CSOSN
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN102CSOSN)
                Me._CSOSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CSOSNSpecified() As Boolean
            Get
                Return Me._CSOSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CSOSNSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Hidden from COM clients. This group combines the ST fields of the first class with three FCP
    ''' values and the pCredSN and vCredICMSSN pair. It has no modBC, vBC, pRedBC, pICMS, vICMS,
    ''' pBCOp or UFST. Its FCP rate is named pFCPST here, against pFCP in the first class, so the
    ''' two classes produce differently named elements for it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMSSN201

        Private _orig As Torig

        Private _origSpecified As Boolean

        Private _CSOSN As TNFeInfNFeDetImpostoICMSICMSSN201CSOSN

        Private _CSOSNSpecified As Boolean

        Private _modBCST As TNFeInfNFeDetImpostoICMSICMSSN201ModBCST

        Private _modBCSTSpecified As Boolean

        Private _pMVAST As String

        Private _pMVASTSpecified As Boolean

        Private _pRedBCST As String

        Private _pRedBCSTSpecified As Boolean

        Private _vBCST As String

        Private _vBCSTSpecified As Boolean

        Private _pICMSST As String

        Private _pICMSSTSpecified As Boolean

        Private _vICMSST As String

        Private _vICMSSTSpecified As Boolean

        Private _vBCFCPST As String

        Private _vBCFCPSTSpecified As Boolean

        Private _pFCPST As String

        Private _pFCPSTSpecified As Boolean

        Private _vFCPST As String

        Private _vFCPSTSpecified As Boolean

        Private _pCredSN As String

        Private _pCredSNSpecified As Boolean

        Private _vCredICMSSN As String

        Private _vCredICMSSNSpecified As Boolean

        ''' <summary>
        ''' Clears all thirteen flags. The assignments are listed in a different order from the
        ''' property declarations, which has no effect. Each assignment sets an independent field,
        ''' and output order comes from the properties, not from this constructor.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSOSNSpecified = False
            modBCSTSpecified = False
            pMVASTSpecified = False
            pRedBCSTSpecified = False
            vBCSTSpecified = False
            pICMSSTSpecified = False
            vICMSSTSpecified = False
            pCredSNSpecified = False
            vCredICMSSNSpecified = False
            vBCFCPSTSpecified = False
            pFCPSTSpecified = False
            vFCPSTSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(ByVal value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CSOSN() As TNFeInfNFeDetImpostoICMSICMSSN201CSOSN
            Get
                Return Me._CSOSN
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN201CSOSN)
                Me._CSOSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property CSOSNSpecified() As Boolean
            Get
                Return Me._CSOSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CSOSNSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Typed separately from the modBCST of the first class. The values this property can hold
        ''' are defined by its own type.
        ''' </summary>
        Public Property modBCST() As TNFeInfNFeDetImpostoICMSICMSSN201ModBCST
            Get
                Return Me._modBCST
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN201ModBCST)
                Me._modBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property modBCSTSpecified() As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._modBCSTSpecified = value
            End Set
        End Property

        Public Property pMVAST() As String
            Get
                Return Me._pMVAST
            End Get
            Set(ByVal value As String)
                Me._pMVAST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pMVASTSpecified() As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pMVASTSpecified = value
            End Set
        End Property

        Public Property pRedBCST() As String
            Get
                Return Me._pRedBCST
            End Get
            Set(ByVal value As String)
                Me._pRedBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pRedBCSTSpecified() As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pRedBCSTSpecified = value
            End Set
        End Property

        Public Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set(ByVal value As String)
                Me._vBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSTSpecified = value
            End Set
        End Property

        Public Property pICMSST() As String
            Get
                Return Me._pICMSST
            End Get
            Set(ByVal value As String)
                Me._pICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pICMSSTSpecified() As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pICMSSTSpecified = value
            End Set
        End Property

        Public Property vICMSST() As String
            Get
                Return Me._vICMSST
            End Get
            Set(ByVal value As String)
                Me._vICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSSTSpecified() As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSTSpecified = value
            End Set
        End Property

        Public Property vBCFCPST() As String
            Get
                Return Me._vBCFCPST
            End Get
            Set(ByVal value As String)
                Me._vBCFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCFCPSTSpecified() As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCFCPSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This property is named pFCPST, so its element is written as pFCPST. A value prepared for
        ''' the first class's pFCP must be assigned here under this name to appear in the SN201
        ''' output.
        ''' </summary>
        Public Property pFCPST() As String
            Get
                Return Me._pFCPST
            End Get
            Set(ByVal value As String)
                Me._pFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pFCPSTSpecified() As Boolean
            Get
                Return Me._pFCPSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pFCPSTSpecified = value
            End Set
        End Property

        Public Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set(ByVal value As String)
                Me._vFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The pCredSN and vCredICMSSN properties close the class. By declaration order their
        ''' elements follow the FCP elements in the output.
        ''' </summary>
        Public Property pCredSN() As String
            Get
                Return Me._pCredSN
            End Get
            Set(ByVal value As String)
                Me._pCredSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pCredSNSpecified() As Boolean
            Get
                Return Me._pCredSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pCredSNSpecified = value
            End Set
        End Property

        Public Property vCredICMSSN() As String
            Get
                Return Me._vCredICMSSN
            End Get
            Set(ByVal value As String)
                Me._vCredICMSSN = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False from the constructor. When XmlSerializer reads a vCredICMSSN element, it
        ''' sets this flag to True, so it records whether the value was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vCredICMSSNSpecified() As Boolean
            Get
                Return Me._vCredICMSSNSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vCredICMSSNSpecified = value
            End Set
        End Property
    End Class

End Namespace
