' Holds one ICMS90 group as a property bag that System.Xml.Serialization.XmlSerializer turns into
' XML and back. Each public value property becomes one child element named after that property,
' because no attribute renames it. Each value has a Boolean partner with a Specified suffix. The
' serializer reads that partner to decide whether to write the element, and sets it to True when
' it reads the element back in. The constructor starts every partner at False, and the class does
' no calculation, formatting or validation.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    
    ''' <summary>
    ''' ComVisible(False) keeps this type out of any COM type library exported from the assembly, so
    ''' only .NET code can use it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMS90
        
        ''' <summary>
        ''' An enum-typed field such as this one always holds some member, at least the enum's
        ''' default. For these fields the Specified partner is the only thing that keeps the element
        ''' out of the output; without it the default member would be written for every instance.
        ''' </summary>
        Private _orig As Torig
        
        Private _origSpecified As Boolean
        
        Private _CST As TNFeInfNFeDetImpostoICMSICMS90CST
        
        Private _CSTSpecified As Boolean
        
        Private _modBC As TNFeInfNFeDetImpostoICMSICMS90ModBC
        
        Private _modBCSpecified As Boolean
        
        ''' <summary>
        ''' Decimal quantities are stored as String and written verbatim, so the caller chooses the
        ''' separator and the number of places. For example, vBC = "1500.00" with vBCSpecified =
        ''' True yields a vBC element containing 1500.00. The same value with the flag left False
        ''' yields no element.
        ''' </summary>
        Private _vBC As String
        
        Private _vBCSpecified As Boolean
        
        Private _pRedBC As String
        
        Private _pRedBCSpecified As Boolean
        
        Private _pICMS As String
        
        Private _pICMSSpecified As Boolean
        
        Private _vICMS As String
        
        Private _vICMSSpecified As Boolean
        
        ''' <summary>
        ''' These three fields follow the same pairing as those above. Each String value is emitted
        ''' only while its own flag is True, and nothing checks that related values are set
        ''' together.
        ''' </summary>
        Private _vBCFCP As String
        
        Private _vBCFCPSpecified As Boolean
        
        Private _pFCP As String
        
        Private _pFCPSpecified As Boolean
        
        Private _vFCP As String
        
        Private _vFCPSpecified As Boolean
        
        ''' <summary>
        ''' The ST-suffixed fields repeat the pattern of the earlier fields with their own
        ''' independent flags, so either set can be sent without the other.
        ''' </summary>
        Private _modBCST As TNFeInfNFeDetImpostoICMSICMS90ModBCST
        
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
        ''' vICMSDeson and its reason code carry separate flags. Writing one does not force the
        ''' other, so the caller must raise both when both belong in the output.
        ''' </summary>
        Private _vICMSDeson As String
        
        Private _vICMSDesonSpecified As Boolean
        
        Private _motDesICMS As TNFeInfNFeDetImpostoICMSICMS90MotDesICMS
        
        Private _motDesICMSSpecified As Boolean
        
        ''' <summary>
        ''' indDeduzDeson reuses the enum type declared for the ICMS20 group. Any member added to or
        ''' removed from that enum changes what this group accepts and writes too.
        ''' </summary>
        Private _indDeduzDeson As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
        
        Private _indDeduzDesonSpecified As Boolean
        
        ''' <summary>
        ''' motDesICMSST is typed with an enum declared for the ICMS10 group, so changes to that
        ''' enum carry over to this group as well.
        ''' </summary>
        Private _motDesICMSST As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST
        
        Private _motDesICMSSTSpecified As Boolean
        
        ''' <summary>
        ''' The constructor assigns through the public Specified properties rather than the fields.
        ''' The assignments repeat the Boolean default of False but make it explicit that a new
        ''' instance writes no child elements. Setting a value later does not raise its flag, so
        ''' each assignment must be paired with an explicit Specified = True before serializing.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.origSpecified = false
            Me.CSTSpecified = false
            Me.modBCSpecified = false
            Me.vBCSpecified = false
            Me.pRedBCSpecified = false
            Me.pICMSSpecified = false
            Me.vICMSSpecified = false
            Me.modBCSTSpecified = false
            Me.pMVASTSpecified = false
            Me.pRedBCSTSpecified = false
            Me.vBCSTSpecified = false
            Me.pICMSSTSpecified = false
            Me.vICMSSTSpecified = false
            Me.vICMSDesonSpecified = false
            Me.motDesICMSSpecified = false
            Me.vBCFCPSpecified = false
            Me.pFCPSpecified = false
            Me.vFCPSpecified = false
            Me.vBCFCPSTSpecified = false
            Me.pFCPSTSpecified = false
            Me.vFCPSTSpecified = false
            Me.indDeduzDesonSpecified = false
            Me.motDesICMSSTSpecified = false
        End Sub
        
        ''' <summary>
        ''' Setting orig alone leaves the XML unchanged; origSpecified must also be True for the
        ''' element to appear.
        ''' </summary>
        Public Property orig As Torig
            Get
                Return Me._orig
            End Get
            Set
                Me._orig = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore stops the serializer from writing origSpecified as an element of its own. The
        ''' serializer still consults it, by naming convention, when deciding whether to write orig.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property origSpecified As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set
                Me._origSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like orig, CST is an enum, so its default member would be serialized on every instance
        ''' if its flag were not checked.
        ''' </summary>
        Public Property CST As TNFeInfNFeDetImpostoICMSICMS90CST
            Get
                Return Me._CST
            End Get
            Set
                Me._CST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property CSTSpecified As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set
                Me._CSTSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' modBC is read and written only as a whole enum member; the property does not check it
        ''' against CST or any other field.
        ''' </summary>
        Public Property modBC As TNFeInfNFeDetImpostoICMSICMS90ModBC
            Get
                Return Me._modBC
            End Get
            Set
                Me._modBC = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modBCSpecified As Boolean
            Get
                Return Me._modBCSpecified
            End Get
            Set
                Me._modBCSpecified = value
            End Set
        End Property
        
        Public Property vBC As String
            Get
                Return Me._vBC
            End Get
            Set
                ' The setter stores the text unchanged. An empty string with the flag set
                ' therefore produces an empty vBC element rather than no element.
                Me._vBC = value
            End Set
        End Property
        
        ''' <summary>
        ''' After deserialization, a flag still at False means the element was absent from the
        ''' input. The paired value then holds its default: Nothing for a String, or the enum's
        ''' default member.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vBCSpecified As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set
                Me._vBCSpecified = value
            End Set
        End Property
        
        Public Property pRedBC As String
            Get
                Return Me._pRedBC
            End Get
            Set
                Me._pRedBC = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pRedBCSpecified As Boolean
            Get
                Return Me._pRedBCSpecified
            End Get
            Set
                Me._pRedBCSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' pICMS and vICMS are independent strings. The class does not derive one from the other,
        ''' so a caller that changes a rate must also update the amount it computed from it.
        ''' </summary>
        Public Property pICMS As String
            Get
                Return Me._pICMS
            End Get
            Set
                Me._pICMS = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pICMSSpecified As Boolean
            Get
                Return Me._pICMSSpecified
            End Get
            Set
                Me._pICMSSpecified = value
            End Set
        End Property
        
        Public Property vICMS As String
            Get
                Return Me._vICMS
            End Get
            Set
                Me._vICMS = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vICMSSpecified As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set
                Me._vICMSSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' vBCFCP, pFCP and vFCP are emitted individually. Setting only one of them with its flag
        ''' produces just that one element.
        ''' </summary>
        Public Property vBCFCP As String
            Get
                Return Me._vBCFCP
            End Get
            Set
                Me._vBCFCP = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vBCFCPSpecified As Boolean
            Get
                Return Me._vBCFCPSpecified
            End Get
            Set
                Me._vBCFCPSpecified = value
            End Set
        End Property
        
        Public Property pFCP As String
            Get
                Return Me._pFCP
            End Get
            Set
                Me._pFCP = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pFCPSpecified As Boolean
            Get
                Return Me._pFCPSpecified
            End Get
            Set
                Me._pFCPSpecified = value
            End Set
        End Property
        
        Public Property vFCP As String
            Get
                Return Me._vFCP
            End Get
            Set
                Me._vFCP = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vFCPSpecified As Boolean
            Get
                Return Me._vFCPSpecified
            End Get
            Set
                Me._vFCPSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' modBCST, being an enum, relies on modBCSTSpecified in the same way that modBC relies on
        ''' modBCSpecified.
        ''' </summary>
        Public Property modBCST As TNFeInfNFeDetImpostoICMSICMS90ModBCST
            Get
                Return Me._modBCST
            End Get
            Set
                Me._modBCST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modBCSTSpecified As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set
                Me._modBCSTSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' From here through vFCPST every value is a String. Each follows the rule of vBC: text is
        ''' copied as given, and output depends only on the paired flag.
        ''' </summary>
        Public Property pMVAST As String
            Get
                Return Me._pMVAST
            End Get
            Set
                Me._pMVAST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pMVASTSpecified As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set
                Me._pMVASTSpecified = value
            End Set
        End Property
        
        Public Property pRedBCST As String
            Get
                Return Me._pRedBCST
            End Get
            Set
                Me._pRedBCST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pRedBCSTSpecified As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set
                Me._pRedBCSTSpecified = value
            End Set
        End Property
        
        Public Property vBCST As String
            Get
                Return Me._vBCST
            End Get
            Set
                Me._vBCST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vBCSTSpecified As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set
                Me._vBCSTSpecified = value
            End Set
        End Property
        
        Public Property pICMSST As String
            Get
                Return Me._pICMSST
            End Get
            Set
                Me._pICMSST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pICMSSTSpecified As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set
                Me._pICMSSTSpecified = value
            End Set
        End Property
        
        Public Property vICMSST As String
            Get
                Return Me._vICMSST
            End Get
            Set
                Me._vICMSST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vICMSSTSpecified As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set
                Me._vICMSSTSpecified = value
            End Set
        End Property
        
        Public Property vBCFCPST As String
            Get
                Return Me._vBCFCPST
            End Get
            Set
                Me._vBCFCPST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vBCFCPSTSpecified As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set
                Me._vBCFCPSTSpecified = value
            End Set
        End Property
        
        Public Property pFCPST As String
            Get
                Return Me._pFCPST
            End Get
            Set
                Me._pFCPST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property pFCPSTSpecified As Boolean
            Get
                Return Me._pFCPSTSpecified
            End Get
            Set
                Me._pFCPSTSpecified = value
            End Set
        End Property
        
        Public Property vFCPST As String
            Get
                Return Me._vFCPST
            End Get
            Set
                Me._vFCPST = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vFCPSTSpecified As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set
                Me._vFCPSTSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' vICMSDeson is text in the same format as the other String values; the class does not
        ''' compare it with any other amount.
        ''' </summary>
        Public Property vICMSDeson As String
            Get
                Return Me._vICMSDeson
            End Get
            Set
                Me._vICMSDeson = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vICMSDesonSpecified As Boolean
            Get
                Return Me._vICMSDesonSpecified
            End Get
            Set
                Me._vICMSDesonSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' motDesICMS is written only while motDesICMSSpecified is True, even when vICMSDeson is
        ''' being sent.
        ''' </summary>
        Public Property motDesICMS As TNFeInfNFeDetImpostoICMSICMS90MotDesICMS
            Get
                Return Me._motDesICMS
            End Get
            Set
                Me._motDesICMS = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property motDesICMSSpecified As Boolean
            Get
                Return Me._motDesICMSSpecified
            End Get
            Set
                Me._motDesICMSSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' indDeduzDeson's enum comes from the ICMS20 group's type, so its default member is what
        ''' an unset value holds here too.
        ''' </summary>
        Public Property indDeduzDeson As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
            Get
                Return Me._indDeduzDeson
            End Get
            Set
                Me._indDeduzDeson = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indDeduzDesonSpecified As Boolean
            Get
                Return Me._indDeduzDesonSpecified
            End Get
            Set
                Me._indDeduzDesonSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' motDesICMSST follows the enum rule of motDesICMS but has its own flag, so the two codes
        ''' can be sent independently.
        ''' </summary>
        Public Property motDesICMSST As TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST
            Get
                Return Me._motDesICMSST
            End Get
            Set
                Me._motDesICMSST = value
            End Set
        End Property
        
        ''' <summary>
        ''' Clearing a flag after a value was assigned removes the element from the next
        ''' serialization without erasing motDesICMSST. Setting the flag to True again brings the
        ''' previous value back into the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property motDesICMSSTSpecified As Boolean
            Get
                Return Me._motDesICMSSTSpecified
            End Get
            Set
                Me._motDesICMSSTSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
