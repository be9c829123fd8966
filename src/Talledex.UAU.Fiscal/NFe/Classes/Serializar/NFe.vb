' Holds the values of three groups of XML elements as plain .NET objects so that
' System.Xml.Serialization.XmlSerializer can write them out or read them back. Each value property
' is paired with a Boolean property that has the same name plus "Specified". The serializer finds
' that partner by name and writes the element only when the flag is True. When reading, it sets
' the flag to True for each element it finds. Every constructor starts all flags at False, so a
' new object produces no child elements until a caller assigns a value and raises its flag. No
' class here validates, formats or computes anything: amounts and rates pass through as the exact
' strings assigned.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) keeps this type out of COM type libraries and registration even if the
    ''' assembly itself is exposed to COM. The class pairs eighteen values with eighteen flags. The
    ''' shown code marks none of them as required, so the serializer treats every one as optional
    ''' and the caller decides which elements appear.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMSSN900

        ''' <summary>
        ''' XmlSerializer handles only public members, so it never sees this private field. The
        ''' value reaches the XML only through the orig property below, and the same holds for every
        ''' backing field in this document.
        ''' </summary>
        Private _orig As Torig

        ''' <summary>
        ''' This flag, not the content of _orig, decides whether orig is written. A value assigned
        ''' without raising this flag is left out of the XML without any error.
        ''' </summary>
        Private _origSpecified As Boolean

        Private _CSOSN As TNFeInfNFeDetImpostoICMSICMSSN900CSOSN

        Private _CSOSNSpecified As Boolean

        Private _modBC As TNFeInfNFeDetImpostoICMSICMSSN900ModBC

        Private _modBCSpecified As Boolean

        ''' <summary>
        ''' Amounts are held as String rather than as a numeric type, so the serializer writes the
        ''' text as given, apart from XML escaping. For example, assigning "1234.50" produces
        ''' 1234.50 in the element. There is no rounding, no culture conversion and no check that
        ''' the text is numeric.
        ''' </summary>
        Private _vBC As String

        Private _vBCSpecified As Boolean

        Private _pRedBC As String

        Private _pRedBCSpecified As Boolean

        Private _pICMS As String

        Private _pICMSSpecified As Boolean

        Private _vICMS As String

        Private _vICMSSpecified As Boolean

        Private _modBCST As TNFeInfNFeDetImpostoICMSICMSSN900ModBCST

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
        ''' Like every rate and amount field here, this is text. A caller that needs arithmetic must
        ''' parse it, compute, and then assign the result back as a formatted string.
        ''' </summary>
        Private _pCredSN As String

        Private _pCredSNSpecified As Boolean

        Private _vCredICMSSN As String

        Private _vCredICMSSNSpecified As Boolean

        ''' <summary>
        ''' Sets all eighteen flags to False, which is also the value a Boolean field starts with,
        ''' so a new object serializes with no child elements. The assignments here run in a
        ''' different order from the properties, with pCredSN and vCredICMSSN reset before the FCP
        ''' flags. That has no effect, because each assignment is independent and the serializer
        ''' never looks at the constructor. A new property should get its flag reset here too, so
        ''' the starting state stays complete.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Goes through the property setter instead of the field. The setter only stores the
            ' value, so the result is the same as assigning _origSpecified directly.
            Me.origSpecified = False
            Me.CSOSNSpecified = False
            Me.modBCSpecified = False
            Me.vBCSpecified = False
            Me.pRedBCSpecified = False
            Me.pICMSSpecified = False
            Me.vICMSSpecified = False
            Me.modBCSTSpecified = False
            Me.pMVASTSpecified = False
            Me.pRedBCSTSpecified = False
            Me.vBCSTSpecified = False
            Me.pICMSSTSpecified = False
            Me.vICMSSTSpecified = False
            Me.pCredSNSpecified = False
            Me.vCredICMSSNSpecified = False
            Me.vBCFCPSTSpecified = False
            Me.pFCPSTSpecified = False
            Me.vFCPSTSpecified = False
        End Sub

        ''' <summary>
        ''' There is no XmlElement attribute, so the serializer uses the property name as the
        ''' element name, and renaming this property changes the XML tag. The partner origSpecified
        ''' must be renamed with it. Otherwise the pairing by name is lost, and the element's
        ''' presence stops depending on the flag.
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
        ''' XmlIgnore keeps the flag from being written as an element of its own. XmlSerializer
        ''' still reads it by name to decide whether orig is emitted. On deserialization it sets the
        ''' flag to True when an orig element is present and leaves it False otherwise.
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
        ''' Shows the required pairing. Assigning CSOSN and then setting CSOSNSpecified to True
        ''' makes the element appear. Assigning CSOSN alone leaves the flag at the False set by the
        ''' constructor, so the element is omitted.
        ''' </summary>
        Public Property CSOSN() As TNFeInfNFeDetImpostoICMSICMSSN900CSOSN
            Get
                Return Me._CSOSN
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN900CSOSN)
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
        ''' Independent of modBCST further down: each has its own flag. A caller filling both groups
        ''' must raise modBCSpecified and modBCSTSpecified separately, because setting one leaves
        ''' the other untouched.
        ''' </summary>
        Public Property modBC() As TNFeInfNFeDetImpostoICMSICMSSN900ModBC
            Get
                Return Me._modBC
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN900ModBC)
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
        ''' Two conditions govern output for a string element: the flag must be True and the string
        ''' must not be Nothing. XmlSerializer omits a null reference-type element unless IsNullable
        ''' is requested, and nothing here requests it. So vBC = Nothing with vBCSpecified = True
        ''' still writes no vBC element.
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

        ''' <summary>
        ''' No property derives its value from another. pRedBC, vBC, pICMS and vICMS are each stored
        ''' as given, so any relation between them must be worked out by the caller before
        ''' assignment.
        ''' </summary>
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

        ''' <summary>
        ''' Deserialization example: reading XML that contains vICMS but not pICMS fills vICMS and
        ''' sets vICMSSpecified to True. pICMS stays Nothing, and pICMSSpecified stays False from
        ''' the constructor.
        ''' </summary>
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
        ''' Typed with its own type rather than the one used for modBC, even though the two share
        ''' the same value-and-flag handling. Code that copies one into the other has to account for
        ''' the distinct declared types.
        ''' </summary>
        Public Property modBCST() As TNFeInfNFeDetImpostoICMSICMSSN900ModBCST
            Get
                Return Me._modBCST
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSN900ModBCST)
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

        ''' <summary>
        ''' The ST base, rate and amount (vBCST, pICMSST, vICMSST) are written or omitted one at a
        ''' time. Raising only vICMSSTSpecified emits vICMSST without the base or the rate.
        ''' </summary>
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
        ''' The three FCP-ST members, vBCFCPST, pFCPST and vFCPST, follow the same pattern. Each
        ''' element is controlled only by its own flag, so the serializer writes them as a partial
        ''' set if only some flags are True.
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
        ''' Text like the other rates. Its output depends on pCredSNSpecified alone and is unrelated
        ''' to whether vCredICMSSN is written.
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
        ''' The last flag of this class. Like the others, it is False after construction and becomes
        ''' True on deserialization only when a vCredICMSSN element is read.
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
    ''' Holds fifteen value/flag pairs built the same way as the class above. It repeats orig with
    ''' its own flag, so setting orig on one object has no effect on the other. Neither class
    ''' declares Inherits, so they share no base type except Object and cannot be handled through a
    ''' common type.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMSST

        Private _orig As Torig

        Private _origSpecified As Boolean

        ''' <summary>
        ''' Declared with a type distinct from the CSOSN type of the class above. Only the
        ''' CSTSpecified flag decides whether it is written.
        ''' </summary>
        Private _CST As TNFeInfNFeDetImpostoICMSICMSSTCST

        Private _CSTSpecified As Boolean

        ''' <summary>
        ''' The Ret, Dest and Efet members below are separate pairs with no object grouping them. To
        ''' emit a complete group, the caller must raise every member's flag; for example, vBCSTDest
        ''' and vICMSSTDest each need their own.
        ''' </summary>
        Private _vBCSTRet As String

        Private _vBCSTRetSpecified As Boolean

        Private _pST As String

        Private _pSTSpecified As Boolean

        Private _vICMSSubstituto As String

        Private _vICMSSubstitutoSpecified As Boolean

        Private _vICMSSTRet As String

        Private _vICMSSTRetSpecified As Boolean

        Private _vBCFCPSTRet As String

        Private _vBCFCPSTRetSpecified As Boolean

        Private _pFCPSTRet As String

        Private _pFCPSTRetSpecified As Boolean

        Private _vFCPSTRet As String

        Private _vFCPSTRetSpecified As Boolean

        Private _vBCSTDest As String

        Private _vBCSTDestSpecified As Boolean

        Private _vICMSSTDest As String

        Private _vICMSSTDestSpecified As Boolean

        Private _pRedBCEfet As String

        Private _pRedBCEfetSpecified As Boolean

        Private _vBCEfet As String

        Private _vBCEfetSpecified As Boolean

        Private _pICMSEfet As String

        Private _pICMSEfetSpecified As Boolean

        Private _vICMSEfet As String

        Private _vICMSEfetSpecified As Boolean

        ''' <summary>
        ''' Resets all fifteen flags, one per value property, so a new object serializes with no
        ''' child elements. When a property is added to this class, its flag belongs in this list as
        ''' well.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.vBCSTRetSpecified = False
            Me.pSTSpecified = False
            Me.vICMSSubstitutoSpecified = False
            Me.vICMSSTRetSpecified = False
            Me.vBCFCPSTRetSpecified = False
            Me.pFCPSTRetSpecified = False
            Me.vFCPSTRetSpecified = False
            Me.vBCSTDestSpecified = False
            Me.vICMSSTDestSpecified = False
            Me.pRedBCEfetSpecified = False
            Me.vBCEfetSpecified = False
            Me.pICMSEfetSpecified = False
            Me.vICMSEfetSpecified = False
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

        Public Property CST() As TNFeInfNFeDetImpostoICMSICMSSTCST
            Get
                Return Me._CST
            End Get
            Set(ByVal value As TNFeInfNFeDetImpostoICMSICMSSTCST)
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

        ''' <summary>
        ''' Example: setting vBCSTRet = "50.00" and vBCSTRetSpecified = True writes a vBCSTRet
        ''' element containing 50.00. Leaving the flag False drops it, even though the value stays
        ''' stored in the object.
        ''' </summary>
        Public Property vBCSTRet() As String
            Get
                Return Me._vBCSTRet
            End Get
            Set(ByVal value As String)
                Me._vBCSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCSTRetSpecified() As Boolean
            Get
                Return Me._vBCSTRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSTRetSpecified = value
            End Set
        End Property

        Public Property pST() As String
            Get
                Return Me._pST
            End Get
            Set(ByVal value As String)
                Me._pST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pSTSpecified() As Boolean
            Get
                Return Me._pSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and written independently of vICMSSTRet. The class performs no check that the two
        ''' agree, so the caller is the only source of any consistency between them.
        ''' </summary>
        Public Property vICMSSubstituto() As String
            Get
                Return Me._vICMSSubstituto
            End Get
            Set(ByVal value As String)
                Me._vICMSSubstituto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSSubstitutoSpecified() As Boolean
            Get
                Return Me._vICMSSubstitutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSubstitutoSpecified = value
            End Set
        End Property

        Public Property vICMSSTRet() As String
            Get
                Return Me._vICMSSTRet
            End Get
            Set(ByVal value As String)
                Me._vICMSSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSSTRetSpecified() As Boolean
            Get
                Return Me._vICMSSTRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSTRetSpecified = value
            End Set
        End Property

        Public Property vBCFCPSTRet() As String
            Get
                Return Me._vBCFCPSTRet
            End Get
            Set(ByVal value As String)
                Me._vBCFCPSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCFCPSTRetSpecified() As Boolean
            Get
                Return Me._vBCFCPSTRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCFCPSTRetSpecified = value
            End Set
        End Property

        Public Property pFCPSTRet() As String
            Get
                Return Me._pFCPSTRet
            End Get
            Set(ByVal value As String)
                Me._pFCPSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pFCPSTRetSpecified() As Boolean
            Get
                Return Me._pFCPSTRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pFCPSTRetSpecified = value
            End Set
        End Property

        Public Property vFCPSTRet() As String
            Get
                Return Me._vFCPSTRet
            End Get
            Set(ByVal value As String)
                Me._vFCPSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vFCPSTRetSpecified() As Boolean
            Get
                Return Me._vFCPSTRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPSTRetSpecified = value
            End Set
        End Property

        Public Property vBCSTDest() As String
            Get
                Return Me._vBCSTDest
            End Get
            Set(ByVal value As String)
                Me._vBCSTDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCSTDestSpecified() As Boolean
            Get
                Return Me._vBCSTDestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSTDestSpecified = value
            End Set
        End Property

        Public Property vICMSSTDest() As String
            Get
                Return Me._vICMSSTDest
            End Get
            Set(ByVal value As String)
                Me._vICMSSTDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSSTDestSpecified() As Boolean
            Get
                Return Me._vICMSSTDestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSTDestSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Begins the Efet group: pRedBCEfet, vBCEfet, pICMSEfet and vICMSEfet. As with every pair
        ''' here, each element's presence follows its own Specified flag.
        ''' </summary>
        Public Property pRedBCEfet() As String
            Get
                Return Me._pRedBCEfet
            End Get
            Set(ByVal value As String)
                Me._pRedBCEfet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pRedBCEfetSpecified() As Boolean
            Get
                Return Me._pRedBCEfetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pRedBCEfetSpecified = value
            End Set
        End Property

        Public Property vBCEfet() As String
            Get
                Return Me._vBCEfet
            End Get
            Set(ByVal value As String)
                Me._vBCEfet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vBCEfetSpecified() As Boolean
            Get
                Return Me._vBCEfetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCEfetSpecified = value
            End Set
        End Property

        Public Property pICMSEfet() As String
            Get
                Return Me._pICMSEfet
            End Get
            Set(ByVal value As String)
                Me._pICMSEfet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pICMSEfetSpecified() As Boolean
            Get
                Return Me._pICMSEfetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pICMSEfetSpecified = value
            End Set
        End Property

        Public Property vICMSEfet() As String
            Get
                Return Me._vICMSEfet
            End Get
            Set(ByVal value As String)
                Me._vICMSEfet = value
            End Set
        End Property

        ''' <summary>
        ''' The final flag of this class. The serializer matches it to vICMSEfet by name, so the two
        ''' must keep matching names.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vICMSEfetSpecified() As Boolean
            Get
                Return Me._vICMSEfetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSEfetSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds four amounts, all as text, with no enum-typed members. Each has a flag, so any subset
    ''' of the four elements can be written.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TNFeInfNFeDetImpostoII

        Private _vBC As String

        Private _vBCSpecified As Boolean

        Private _vDespAdu As String

        Private _vDespAduSpecified As Boolean

        Private _vII As String

        Private _vIISpecified As Boolean

        Private _vIOF As String

        Private _vIOFSpecified As Boolean

        ''' <summary>
        ''' Starts all four flags at False, so a new object emits none of vBC, vDespAdu, vII or vIOF
        ''' until the caller raises their flags.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.vBCSpecified = False
            Me.vDespAduSpecified = False
            Me.vIISpecified = False
            Me.vIOFSpecified = False
        End Sub

        ''' <summary>
        ''' Has the same name as vBC in the ICMSSN900 class but belongs to a different object. It is
        ''' written inside whatever parent element this object is serialized under, and setting one
        ''' never changes the other.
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

        Public Property vDespAdu() As String
            Get
                Return Me._vDespAdu
            End Get
            Set(ByVal value As String)
                Me._vDespAdu = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vDespAduSpecified() As Boolean
            Get
                Return Me._vDespAduSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vDespAduSpecified = value
            End Set
        End Property

        Public Property vII() As String
            Get
                Return Me._vII
            End Get
            Set(ByVal value As String)
                Me._vII = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vIISpecified() As Boolean
            Get
                Return Me._vIISpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vIISpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Text like the other three amounts. Output depends only on vIOFSpecified and on the value
        ''' not being Nothing.
        ''' </summary>
        Public Property vIOF() As String
            Get
                Return Me._vIOF
            End Get
            Set(ByVal value As String)
                Me._vIOF = value
            End Set
        End Property

        ''' <summary>
        ''' The last flag in the document. It is ignored as an element itself, yet still read by
        ''' name to decide whether vIOF appears, and set to True when vIOF is read back.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vIOFSpecified() As Boolean
            Get
                Return Me._vIOFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vIOFSpecified = value
            End Set
        End Property
    End Class
End Namespace
