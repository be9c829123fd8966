' Defines the classes that XmlSerializer reads and writes for the ICMS group of an item's tax
' block in an NFe document. The wrapper class holds a single ICMS payload in a property typed as
' Object. Its XmlElement attributes map each allowed element name to a payload class, and the
' choice identifier ICMSElementName tells the serializer which name to write, or records which
' name it read. Two of those payload classes follow, ICMS00 and ICMS10, each a flat set of enum
' and String properties. Each serialized value is paired with an ignored Boolean flag named after
' it with a Specified suffix. The serializer checks that flag before writing the value and sets it
' when reading, and every flag starts False, so a caller must set both a value and its flag for
' the element to appear.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' ComVisible(False) keeps this class out of the assembly's COM type exposure and has no effect
    ''' on XML serialization.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoICMS

        ''' <summary>
        ''' The serializer accepts only instances of the types listed on the ICMS property here, and
        ''' fails when given an object of any other runtime type.
        ''' </summary>
        Private _ICMS As Object

        ''' <summary>
        ''' Under the serializer's Specified convention, the payload is written only while this flag
        ''' is True, and the flag is set True when a payload element is read.
        ''' </summary>
        Private _ICMSSpecified As Boolean

        ''' <summary>
        ''' Its enum values must correspond to the element names listed on ICMS, or the choice
        ''' identifier cannot resolve.
        ''' </summary>
        Private _ICMSElementName As ItemChoiceICMS

        ''' <summary>
        ''' The serializer needs this public parameterless constructor to create the wrapper when
        ''' reading.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Assigning a payload does not turn this flag on, so a caller that builds a document
            ' must set it True after assigning ICMS, or the payload is left out.
            Me.ICMSSpecified = False
        End Sub

        ''' <summary>
        ''' Each attribute pairs an element name with the class written or read under it. When
        ''' writing, the serializer reads ICMSElementName, writes an element with that name and
        ''' expects the object to be of the mapped type. For example, an ICMS10 instance with
        ''' ICMSElementName set to the value mapped to ICMS10 is written as an ICMS10 element. When
        ''' reading, the element name found picks the class to create and sets ICMSElementName to
        ''' match. Adding a payload class needs both a new attribute here and a matching enum value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ICMS00", GetType(TNFeInfNFeDetImpostoICMSICMS00)),
        System.Xml.Serialization.XmlElementAttribute("ICMS02", GetType(TNFeInfNFeDetImpostoICMSICMS02)),
        System.Xml.Serialization.XmlElementAttribute("ICMS10", GetType(TNFeInfNFeDetImpostoICMSICMS10)),
        System.Xml.Serialization.XmlElementAttribute("ICMS20", GetType(TNFeInfNFeDetImpostoICMSICMS20)),
        System.Xml.Serialization.XmlElementAttribute("ICMS30", GetType(TNFeInfNFeDetImpostoICMSICMS30)),
        System.Xml.Serialization.XmlElementAttribute("ICMS40", GetType(TNFeInfNFeDetImpostoICMSICMS40)),
        System.Xml.Serialization.XmlElementAttribute("ICMS60", GetType(TNFeInfNFeDetImpostoICMSICMS60)),
        System.Xml.Serialization.XmlElementAttribute("ICMS51", GetType(TNFeInfNFeDetImpostoICMSICMS51)),
        System.Xml.Serialization.XmlElementAttribute("ICMS70", GetType(TNFeInfNFeDetImpostoICMSICMS70)),
        System.Xml.Serialization.XmlElementAttribute("ICMS90", GetType(TNFeInfNFeDetImpostoICMSICMS90)),
        System.Xml.Serialization.XmlElementAttribute("ICMSPart", GetType(TNFeInfNFeDetImpostoICMSICMSPart)),
        System.Xml.Serialization.XmlElementAttribute("ICMSSN101", GetType(TNFeInfNFeDetImpostoICMSICMSSN101)),
        System.Xml.Serialization.XmlElementAttribute("ICMSSN102", GetType(TNFeInfNFeDetImpostoICMSICMSSN102)),
        System.Xml.Serialization.XmlElementAttribute("ICMSSN201", GetType(TNFeInfNFeDetImpostoICMSICMSSN201)),
        System.Xml.Serialization.XmlElementAttribute("ICMSSN202", GetType(TNFeInfNFeDetImpostoICMSICMSSN202)),
        System.Xml.Serialization.XmlElementAttribute("ICMSSN500", GetType(TNFeInfNFeDetImpostoICMSICMSSN500)),
        System.Xml.Serialization.XmlElementAttribute("ICMSSN900", GetType(TNFeInfNFeDetImpostoICMSICMSSN900)),
        System.Xml.Serialization.XmlElementAttribute("ICMSST", GetType(TNFeInfNFeDetImpostoICMSICMSST)),
        System.Xml.Serialization.XmlChoiceIdentifierAttribute("ICMSElementName")>
        Public Property ICMS() As Object
            Get
                Return Me._ICMS
            End Get
            Set(value As Object)
                ' The setter does not update ICMSElementName or ICMSSpecified, so the caller must
                ' keep all three consistent with each other.
                Me._ICMS = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while the serializer still finds and
        ''' checks it by its name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ICMSSpecified() As Boolean
            Get
                Return Me._ICMSSpecified
            End Get
            Set(value As Boolean)
                Me._ICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore is needed because the choice identifier is information for the serializer, not
        ''' an element of its own.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ICMSElementName() As ItemChoiceICMS
            Get
                Return Me._ICMSElementName
            End Get
            Set(value As ItemChoiceICMS)
                Me._ICMSElementName = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' This is the payload class written under the ICMS00 name. Its properties become child
    ''' elements named after the properties, and each element depends on its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS00

        ''' <summary>
        ''' orig is a value type, so without origSpecified the serializer could not tell an unset
        ''' value from the enum's default. The flag decides whether orig is written.
        ''' </summary>
        Private _orig As Torig

        Private _origSpecified As Boolean

        ''' <summary>
        ''' Each group has its own CST and modBC enum types, so a value from an ICMS10 enum is not
        ''' the same type as the matching ICMS00 property.
        ''' </summary>
        Private _CST As TNFeInfNFeDetImpostoICMSICMS00CST

        Private _CSTSpecified As Boolean

        Private _modBC As TNFeInfNFeDetImpostoICMSICMS00ModBC

        Private _modBCSpecified As Boolean

        ''' <summary>
        ''' Amounts and rates are held as String and written exactly as given, so the caller chooses
        ''' the number format. For example, a vBC of "100.00" appears as that exact text, and no
        ''' check on its content is made here.
        ''' </summary>
        Private _vBC As String

        Private _vBCSpecified As Boolean

        ''' <summary>
        ''' A String set to Nothing is left out even when its flag is True, while an empty string
        ''' with its flag True is written as an empty element.
        ''' </summary>
        Private _pICMS As String

        Private _pICMSSpecified As Boolean

        Private _vICMS As String

        Private _vICMSSpecified As Boolean

        ''' <summary>
        ''' A value is written only when its flag is True. Setting pFCP to "2.00" while
        ''' pFCPSpecified stays False produces no pFCP element.
        ''' </summary>
        Private _pFCP As String

        Private _pFCPSpecified As Boolean

        Private _vFCP As String

        Private _vFCPSpecified As Boolean

        ''' <summary>
        ''' Kept for callers that set it, but never written, because the ICMS00 group has no such
        ''' element.
        ''' </summary>
        Private _vICMSSTDeson As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST

        Private _vICMSSTDesonSpecified As Boolean

        ''' <summary>
        ''' The constructor resets every flag to False, which is also the Boolean default. A fresh
        ''' instance therefore serializes as an ICMS00 element with no children until flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.modBCSpecified = False
            Me.vBCSpecified = False
            Me.pICMSSpecified = False
            Me.vICMSSpecified = False
            Me.pFCPSpecified = False
            Me.vFCPSpecified = False
            Me.vICMSSTDesonSpecified = False
        End Sub

        ''' <summary>
        ''' With no XmlElement attribute, the element takes the property's name, orig, so renaming
        ''' the property renames the element.
        ''' </summary>
        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer pairs this flag with orig only by the exact name origSpecified, so the
        ''' property must stay public and keep that name for the convention to apply.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CST() As TNFeInfNFeDetImpostoICMSICMS00CST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS00CST)
                Me._CST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' modBC is written as the XML name of its enum value, and only while modBCSpecified is
        ''' True.
        ''' </summary>
        Public Property modBC() As TNFeInfNFeDetImpostoICMSICMS00ModBC
            Get
                Return Me._modBC
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS00ModBC)
                Me._modBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modBCSpecified() As Boolean
            Get
                Return Me._modBCSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Without Order arguments, the serializer takes element order from reflection, which in
        ''' practice follows declaration order. Moving a property such as vBC can therefore move its
        ''' element within the group.
        ''' </summary>
        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        Public Property pICMS() As String
            Get
                Return Me._pICMS
            End Get
            Set(value As String)
                Me._pICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSSpecified() As Boolean
            Get
                Return Me._pICMSSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSpecified = value
            End Set
        End Property

        Public Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(value As String)
                Me._vICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        Public Property pFCP() As String
            Get
                Return Me._pFCP
            End Get
            Set(value As String)
                Me._pFCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pFCPSpecified() As Boolean
            Get
                Return Me._pFCPSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here derives vFCP from vBC and pFCP. A caller that sets vBC "100.00" and pFCP
        ''' "2.00" must still supply vFCP "2.00" and set vFCPSpecified.
        ''' </summary>
        Public Property vFCP() As String
            Get
                Return Me._vFCP
            End Get
            Set(value As String)
                Me._vFCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFCPSpecified() As Boolean
            Get
                Return Me._vFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore also means that a vICMSSTDeson element in incoming XML is not read into this
        ''' property; the serializer treats it as an unknown element and skips it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSTDeson() As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST
            Get
                Return Me._vICMSSTDeson
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST)
                Me._vICMSSTDeson = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSTDesonSpecified() As Boolean
            Get
                Return Me._vICMSSTDesonSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSTDesonSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' This is the payload class written under the ICMS10 name. It has the same leading properties
    ''' as ICMS00, plus a vBCFCP, pFCP and vFCP set and an ST set running from modBCST to vFCPST,
    ''' each value behind its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS10

        Private _orig As Torig

        Private _origSpecified As Boolean

        Private _CST As TNFeInfNFeDetImpostoICMSICMS10CST

        Private _CSTSpecified As Boolean

        Private _modBC As TNFeInfNFeDetImpostoICMSICMS10ModBC

        Private _modBCSpecified As Boolean

        Private _vBC As String

        Private _vBCSpecified As Boolean

        Private _pICMS As String

        Private _pICMSSpecified As Boolean

        Private _vICMS As String

        Private _vICMSSpecified As Boolean

        Private _vBCFCP As String

        Private _vBCFCPSpecified As Boolean

        Private _pFCP As String

        Private _pFCPSpecified As Boolean

        Private _vFCP As String

        Private _vFCPSpecified As Boolean

        ''' <summary>
        ''' modBCST is a value-type enum like modBC, so it relies on modBCSTSpecified in the same
        ''' way to be left out when unset.
        ''' </summary>
        Private _modBCST As TNFeInfNFeDetImpostoICMSICMS10ModBCST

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

        ''' <summary>
        ''' The flags are cleared in a different order from the properties, which has no effect
        ''' because each assignment is independent. All eighteen start False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.modBCSpecified = False
            Me.vBCSpecified = False
            Me.pICMSSpecified = False
            Me.vICMSSpecified = False
            Me.modBCSTSpecified = False
            Me.pMVASTSpecified = False
            Me.pRedBCSTSpecified = False
            Me.vBCSTSpecified = False
            Me.pICMSSTSpecified = False
            Me.vICMSSTSpecified = False
            Me.vBCFCPSpecified = False
            Me.pFCPSpecified = False
            Me.vFCPSpecified = False
            Me.vBCFCPSTSpecified = False
            Me.pFCPSTSpecified = False
            Me.vFCPSTSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CST() As TNFeInfNFeDetImpostoICMSICMS10CST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS10CST)
                Me._CST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Public Property modBC() As TNFeInfNFeDetImpostoICMSICMS10ModBC
            Get
                Return Me._modBC
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS10ModBC)
                Me._modBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modBCSpecified() As Boolean
            Get
                Return Me._modBCSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSpecified = value
            End Set
        End Property

        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        Public Property pICMS() As String
            Get
                Return Me._pICMS
            End Get
            Set(value As String)
                Me._pICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSSpecified() As Boolean
            Get
                Return Me._pICMSSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSpecified = value
            End Set
        End Property

        Public Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(value As String)
                Me._vICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vBCFCP, pFCP and vFCP each have their own flag, and the class does not require them to
        ''' be set together, so a caller can emit any subset of the three.
        ''' </summary>
        Public Property vBCFCP() As String
            Get
                Return Me._vBCFCP
            End Get
            Set(value As String)
                Me._vBCFCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCFCPSpecified() As Boolean
            Get
                Return Me._vBCFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPSpecified = value
            End Set
        End Property

        Public Property pFCP() As String
            Get
                Return Me._pFCP
            End Get
            Set(value As String)
                Me._pFCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pFCPSpecified() As Boolean
            Get
                Return Me._pFCPSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSpecified = value
            End Set
        End Property

        Public Property vFCP() As String
            Get
                Return Me._vFCP
            End Get
            Set(value As String)
                Me._vFCP = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFCPSpecified() As Boolean
            Get
                Return Me._vFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSpecified = value
            End Set
        End Property

        Public Property modBCST() As TNFeInfNFeDetImpostoICMSICMS10ModBCST
            Get
                Return Me._modBCST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS10ModBCST)
                Me._modBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modBCSTSpecified() As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pMVAST and pRedBCST are separate optional strings, so either one can be written without
        ''' the other.
        ''' </summary>
        Public Property pMVAST() As String
            Get
                Return Me._pMVAST
            End Get
            Set(value As String)
                Me._pMVAST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pMVASTSpecified() As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set(value As Boolean)
                Me._pMVASTSpecified = value
            End Set
        End Property

        Public Property pRedBCST() As String
            Get
                Return Me._pRedBCST
            End Get
            Set(value As String)
                Me._pRedBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pRedBCSTSpecified() As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._pRedBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here computes vICMSST from vBCST and pICMSST. Setting vBCST "100.00" and pICMSST
        ''' "18.00" leaves vICMSST unset, so the caller must supply "18.00" and set
        ''' vICMSSTSpecified.
        ''' </summary>
        Public Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set(value As String)
                Me._vBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSTSpecified = value
            End Set
        End Property

        Public Property pICMSST() As String
            Get
                Return Me._pICMSST
            End Get
            Set(value As String)
                Me._pICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSSTSpecified() As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSTSpecified = value
            End Set
        End Property

        Public Property vICMSST() As String
            Get
                Return Me._vICMSST
            End Get
            Set(value As String)
                Me._vICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSTSpecified() As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The vBCFCPST, pFCPST and vFCPST set has the same layout as the FCP set, again with no
        ''' link between its three values.
        ''' </summary>
        Public Property vBCFCPST() As String
            Get
                Return Me._vBCFCPST
            End Get
            Set(value As String)
                Me._vBCFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCFCPSTSpecified() As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPSTSpecified = value
            End Set
        End Property

        Public Property pFCPST() As String
            Get
                Return Me._pFCPST
            End Get
            Set(value As String)
                Me._pFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pFCPSTSpecified() As Boolean
            Get
                Return Me._pFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSTSpecified = value
            End Set
        End Property

        Public Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set(value As String)
                Me._vFCPST = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this last flag out of the XML, while the serializer still uses it to
        ''' decide whether vFCPST is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSTSpecified = value
            End Set
        End Property

    End Class

End Namespace
