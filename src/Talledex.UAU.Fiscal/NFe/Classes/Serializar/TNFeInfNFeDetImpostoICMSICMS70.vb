' Holds the fields of an ICMS70 element as a plain data class that XmlSerializer writes to XML and
' reads back. Each value sits in a private field behind a public property and is paired with a
' Boolean property named after it plus "Specified". XmlSerializer writes a value's element only
' while its flag is True, and sets the flag to True when it reads that element. The class stores
' raw strings and enum members with no parsing, rounding, checking or cross-field logic. Callers
' must therefore set each value together with its flag, and must format the numeric text
' themselves.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) keeps this type out of any COM type library exported from the assembly,
    ''' even when the assembly as a whole is COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS70
        ''' <summary>
        ''' Every value field below is followed by its Specified flag; the pair only works through
        ''' the public properties, since XmlSerializer sees neither private field.
        ''' </summary>
        Private _orig As Torig
        Private _origSpecified As Boolean

        Private _CST As TNFeInfNFeDetImpostoICMSICMS70CST
        Private _CSTSpecified As Boolean

        Private _modBC As TNFeInfNFeDetImpostoICMSICMS70ModBC
        Private _modBCSpecified As Boolean

        ''' <summary>
        ''' Numeric values are kept as String, so the text is written exactly as given: "12.50"
        ''' stays "12.50", and a culture-formatted "12,50" would also be written unchanged.
        ''' </summary>
        Private _pRedBC As String
        Private _pRedBCSpecified As Boolean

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

        Private _modBCST As TNFeInfNFeDetImpostoICMSICMS70ModBCST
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

        Private _vICMSDeson As String
        Private _vICMSDesonSpecified As Boolean

        Private _motDesICMS As TNFeInfNFeDetImpostoICMSICMS70MotDesICMS
        Private _motDesICMSSpecified As Boolean

        ''' <summary>
        ''' This field's type is the enum declared for the ICMS20 group, so any change to that enum
        ''' also changes what this class accepts and writes.
        ''' </summary>
        Private _indDeduzDeson As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
        Private _indDeduzDesonSpecified As Boolean

        ''' <summary>
        ''' This field's type is the enum declared for the ICMS10 group; like indDeduzDeson, it
        ''' shares its set of values with that other class.
        ''' </summary>
        Private _motDesICMSST As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST
        Private _motDesICMSSTSpecified As Boolean


        ''' <summary>
        ''' Boolean fields already start as False, so these assignments only make the starting state
        ''' explicit: a new instance serializes to an empty element until flags are set. Each
        ''' assignment is independent, so their order here, which differs from the declaration
        ''' order, has no effect.
        ''' </summary>
        Sub New()

            _origSpecified = False

            _CSTSpecified = False

            _modBCSpecified = False

            _pRedBCSpecified = False

            _vBCSpecified = False

            _pICMSSpecified = False

            _vICMSSpecified = False

            _modBCSTSpecified = False

            _pMVASTSpecified = False

            _pRedBCSTSpecified = False

            _vBCSTSpecified = False

            _pICMSSTSpecified = False

            _vICMSSTSpecified = False

            _vICMSDesonSpecified = False

            _motDesICMSSpecified = False

            _vBCFCPSpecified = False

            _pFCPSpecified = False

            _vFCPSpecified = False

            _vBCFCPSTSpecified = False

            _pFCPSTSpecified = False

            _vFCPSTSpecified = False

            _indDeduzDesonSpecified = False

            _motDesICMSSTSpecified = False

        End Sub

        ''' <summary>
        ''' With no XmlElement attribute, the element is named after the property, so renaming it
        ''' renames the XML element. A value set here while origSpecified stays False is silently
        ''' left out of the output.
        ''' </summary>
        Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag from being written as an element of its own, but XmlSerializer
        ''' still finds it by name. The name must stay exactly the value property's name plus
        ''' "Specified"; otherwise the pairing is lost and an enum value would always be written.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When XML lacking a CST element is read, CSTSpecified stays False and CST keeps the
        ''' enum's default member. Readers should check the flag before trusting the value.
        ''' </summary>
        Property CST() As TNFeInfNFeDetImpostoICMSICMS70CST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS70CST)
                Me._CST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same pairing as orig: setting modBC alone produces no element; modBCSpecified must also
        ''' be True.
        ''' </summary>
        Property modBC() As TNFeInfNFeDetImpostoICMSICMS70ModBC
            Get
                Return Me._modBC
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS70ModBC)
                Me._modBC = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property modBCSpecified() As Boolean
            Get
                Return Me._modBCSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' For string members, the flag decides inclusion. If the flag is True but the string is
        ''' Nothing, XmlSerializer writes no element either, so both must be set.
        ''' </summary>
        Property pRedBC() As String
            Get
                Return Me._pRedBC
            End Get
            Set(value As String)
                Me._pRedBC = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pRedBCSpecified() As Boolean
            Get
                Return Me._pRedBCSpecified
            End Get
            Set(value As Boolean)
                Me._pRedBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vBC is not derived from pRedBC or any other member here; the caller computes it and
        ''' stores the finished text.
        ''' </summary>
        Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pICMS and vICMS are stored independently, so nothing keeps the amount consistent with
        ''' the rate and base; any such rule lives with the caller.
        ''' </summary>
        Property pICMS() As String
            Get
                Return Me._pICMS
            End Get
            Set(value As String)
                Me._pICMS = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pICMSSpecified() As Boolean
            Get
                Return Me._pICMSSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each of these flags is separate, so marking vICMS as specified does not mark pICMS or
        ''' vBC.
        ''' </summary>
        Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(value As String)
                Me._vICMS = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The vBCFCP, pFCP and vFCP trio have three separate flags; turning on one leaves the
        ''' other two out of the XML until they are set too.
        ''' </summary>
        Property vBCFCP() As String
            Get
                Return Me._vBCFCP
            End Get
            Set(value As String)
                Me._vBCFCP = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vBCFCPSpecified() As Boolean
            Get
                Return Me._vBCFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPSpecified = value
            End Set
        End Property

        Property pFCP() As String
            Get
                Return Me._pFCP
            End Get
            Set(value As String)
                Me._pFCP = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pFCPSpecified() As Boolean
            Get
                Return Me._pFCPSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' On deserialization, an absent vFCP element leaves this property as Nothing and
        ''' vFCPSpecified False.
        ''' </summary>
        Property vFCP() As String
            Get
                Return Me._vFCP
            End Get
            Set(value As String)
                Me._vFCP = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vFCPSpecified() As Boolean
            Get
                Return Me._vFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' modBCST follows the same enum pairing as modBC; its type is separate, so its values
        ''' cannot be assigned to modBC directly.
        ''' </summary>
        Property modBCST() As TNFeInfNFeDetImpostoICMSICMS70ModBCST
            Get
                Return Me._modBCST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS70ModBCST)
                Me._modBCST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property modBCSTSpecified() As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pMVAST, pRedBCST and vBCST are free text with no link between them; vBCST is not
        ''' computed from the other two.
        ''' </summary>
        Property pMVAST() As String
            Get
                Return Me._pMVAST
            End Get
            Set(value As String)
                Me._pMVAST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pMVASTSpecified() As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set(value As Boolean)
                Me._pMVASTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' If the XML does not contain pRedBCST, both this property and its flag keep their
        ''' defaults after reading.
        ''' </summary>
        Property pRedBCST() As String
            Get
                Return Me._pRedBCST
            End Get
            Set(value As String)
                Me._pRedBCST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pRedBCSTSpecified() As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._pRedBCSTSpecified = value
            End Set
        End Property

        Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set(value As String)
                Me._vBCST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pICMSST and vICMSST are stored independently, just like pICMS and vICMS.
        ''' </summary>
        Property pICMSST() As String
            Get
                Return Me._pICMSST
            End Get
            Set(value As String)
                Me._pICMSST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pICMSSTSpecified() As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Without XmlElement Order attributes, XmlSerializer emits elements in the order
        ''' reflection returns the properties, which in practice is the declaration order here.
        ''' Moving a property block can therefore move its element in the output.
        ''' </summary>
        Property vICMSST() As String
            Get
                Return Me._vICMSST
            End Get
            Set(value As String)
                Me._vICMSST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vICMSSTSpecified() As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vBCFCPST, pFCPST and vFCPST each need their own flag set to True before they are
        ''' written.
        ''' </summary>
        Property vBCFCPST() As String
            Get
                Return Me._vBCFCPST
            End Get
            Set(value As String)
                Me._vBCFCPST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vBCFCPSTSpecified() As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPSTSpecified = value
            End Set
        End Property

        Property pFCPST() As String
            Get
                Return Me._pFCPST
            End Get
            Set(value As String)
                Me._pFCPST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property pFCPSTSpecified() As Boolean
            Get
                Return Me._pFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vFCPST is written only while vFCPSTSpecified is True and the string is not Nothing.
        ''' </summary>
        Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set(value As String)
                Me._vFCPST = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vICMSDeson is a separate string with its own flag; setting motDesICMS does not cause it
        ''' to be written, and the reverse is also true.
        ''' </summary>
        Property vICMSDeson() As String
            Get
                Return Me._vICMSDeson
            End Get
            Set(value As String)
                Me._vICMSDeson = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property vICMSDesonSpecified() As Boolean
            Get
                Return Me._vICMSDesonSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSDesonSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An enum value for motDesICMS is dropped from the output unless motDesICMSSpecified is
        ''' True. After reading, a False flag means the element was absent.
        ''' </summary>
        Property motDesICMS() As TNFeInfNFeDetImpostoICMSICMS70MotDesICMS
            Get
                Return Me._motDesICMS
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS70MotDesICMS)
                Me._motDesICMS = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property motDesICMSSpecified() As Boolean
            Get
                Return Me._motDesICMSSpecified
            End Get
            Set(value As Boolean)
                Me._motDesICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' indDeduzDeson is written only while indDeduzDesonSpecified is True; its type is shared
        ''' with the ICMS20 class.
        ''' </summary>
        Property indDeduzDeson() As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
            Get
                Return Me._indDeduzDeson
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson)
                Me._indDeduzDeson = value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Property indDeduzDesonSpecified() As Boolean
            Get
                Return Me._indDeduzDesonSpecified
            End Get
            Set(value As Boolean)
                Me._indDeduzDesonSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' motDesICMSST holds a value of the ICMS10 enum type and is only written when
        ''' motDesICMSSTSpecified is True.
        ''' </summary>
        Property motDesICMSST() As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST
            Get
                Return Me._motDesICMSST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST)
                Me._motDesICMSST = value
            End Set
        End Property

        ''' <summary>
        ''' This is the last flag of the class; like the others, it is excluded from the XML but
        ''' still controls whether motDesICMSST is written.
        ''' </summary>
        <XmlIgnoreAttribute()>
        Property motDesICMSSTSpecified() As Boolean
            Get
                Return Me._motDesICMSSTSpecified
            End Get
            Set(value As Boolean)
                Me._motDesICMSSTSpecified = value
            End Set
        End Property

    End Class

End Namespace
