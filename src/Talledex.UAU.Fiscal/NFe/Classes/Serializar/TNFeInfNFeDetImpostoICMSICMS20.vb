' Holds one item's ICMS20 tax group as a plain data object that System.Xml.Serialization writes to
' XML and reads back from it. Each value property is paired with a Boolean property named after it
' plus Specified and marked XmlIgnore. Under the XmlSerializer convention, an element is written
' only while its flag is True, and reading XML sets the flag True for each element found. The
' constructor clears every flag, so a caller must assign a value and also set its flag. Amounts
' and rates are kept as strings and written exactly as given, so the caller does all formatting.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) hides this class from COM clients, even when the assembly itself is
    ''' exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMS20

        ''' <summary>
        ''' Sets all thirteen flags False, so a new instance serializes to an empty ICMS20 element.
        ''' Any value a caller fills in is dropped unless its flag is also set True.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSTSpecified = False
            modBCSpecified = False
            pRedBCSpecified = False
            vBCSpecified = False
            pICMSSpecified = False
            vICMSSpecified = False
            vICMSDesonSpecified = False
            motDesICMSSpecified = False
            vBCFCPSpecified = False
            pFCPSpecified = False
            vFCPSpecified = False
            indDeduzDesonSpecified = False
        End Sub

        ''' <summary>
        ''' Private fields are never serialized; element names and content come from the public
        ''' properties only.
        ''' </summary>
        Private _orig As Torig


        Private _origSpecified As Boolean

        ''' <summary>
        ''' With no XmlElement attribute, the element is named after the property, orig, so renaming
        ''' a property changes both the XML produced and the XML accepted.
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
        ''' XmlIgnore keeps the flag out of the XML, while XmlSerializer still reads it by the Name
        ''' plus Specified convention to decide whether orig is written.
        ''' </summary>
        <XmlIgnore()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The Specified rule applies to non-string types too: CST is left out unless CSTSpecified
        ''' is True, whatever value _CST holds.
        ''' </summary>
        Private _CST As TNFeInfNFeDetImpostoICMSICMS20CST


        Private _CSTSpecified As Boolean

        Public Property CST() As TNFeInfNFeDetImpostoICMSICMS20CST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20CST)
                Me._CST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Private _modBC As TNFeInfNFeDetImpostoICMSICMS20ModBC


        Private _modBCSpecified As Boolean

        Public Property modBC() As TNFeInfNFeDetImpostoICMSICMS20ModBC
            Get
                Return Me._modBC
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20ModBC)
                Me._modBC = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property modBCSpecified() As Boolean
            Get
                Return Me._modBCSpecified
            End Get
            Set(value As Boolean)
                Me._modBCSpecified = value
            End Set
        End Property

        Private _pRedBC As String


        Private _pRedBCSpecified As Boolean

        ''' <summary>
        ''' Kept as text and written exactly as assigned, so "12.50" stays "12.50". Parsing,
        ''' rounding and the decimal separator are the caller's concern, and the same holds for vBC,
        ''' pICMS, vICMS and the FCP values.
        ''' </summary>
        Public Property pRedBC() As String
            Get
                Return Me._pRedBC
            End Get
            Set(value As String)
                Me._pRedBC = value
            End Set
        End Property

        ''' <summary>
        ''' If pRedBC is assigned but this stays False, the element is silently omitted. After
        ''' reading XML, it is True only when pRedBC was present.
        ''' </summary>
        <XmlIgnore()>
        Public Property pRedBCSpecified() As Boolean
            Get
                Return Me._pRedBCSpecified
            End Get
            Set(value As Boolean)
                Me._pRedBCSpecified = value
            End Set
        End Property

        Private _vBC As String


        Private _vBCSpecified As Boolean

        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(value As String)
                Me._vBC = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        Private _pICMS As String


        Private _pICMSSpecified As Boolean

        Public Property pICMS() As String
            Get
                Return Me._pICMS
            End Get
            Set(value As String)
                Me._pICMS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property pICMSSpecified() As Boolean
            Get
                Return Me._pICMSSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSSpecified = value
            End Set
        End Property

        Private _vICMS As String


        Private _vICMSSpecified As Boolean

        Public Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(value As String)
                Me._vICMS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes public members in declaration order when none sets an Order, so the
        ''' FCP elements follow vICMS and come before vICMSDeson. Moving these property blocks
        ''' reorders the output, while moving the private fields does not.
        ''' </summary>
        Public Property vBCFCP() As String
            Get
                Return Me._vBCFCP
            End Get
            Set(value As String)
                Me._vBCFCP = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vBCFCPSpecified() As Boolean
            Get
                Return Me._vBCFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPSpecified = value
            End Set
        End Property

        Private _vBCFCP As String
        Private _vBCFCPSpecified As Boolean


        Public Property pFCP() As String
            Get
                Return Me._pFCP
            End Get
            Set(value As String)
                Me._pFCP = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property pFCPSpecified() As Boolean
            Get
                Return Me._pFCPSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPSpecified = value
            End Set
        End Property

        Private _pFCP As String
        Private _pFCPSpecified As Boolean

        Public Property vFCP() As String
            Get
                Return Me._vFCP
            End Get
            Set(value As String)
                Me._vFCP = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vFCPSpecified() As Boolean
            Get
                Return Me._vFCPSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPSpecified = value
            End Set
        End Property

        Private _vFCP As String
        Private _vFCPSpecified As Boolean


        Private _vICMSDeson As String


        Private _vICMSDesonSpecified As Boolean

        Public Property vICMSDeson() As String
            Get
                Return Me._vICMSDeson
            End Get
            Set(value As String)
                Me._vICMSDeson = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSDesonSpecified() As Boolean
            Get
                Return Me._vICMSDesonSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSDesonSpecified = value
            End Set
        End Property

        Private _motDesICMS As TNFeInfNFeDetImpostoICMSICMS20MotDesICMS


        Private _motDesICMSSpecified As Boolean

        ''' <summary>
        ''' motDesICMS and vICMSDeson have separate flags; setting one does not set the other, so
        ''' each must be switched on by the caller.
        ''' </summary>
        Public Property motDesICMS() As TNFeInfNFeDetImpostoICMSICMS20MotDesICMS
            Get
                Return Me._motDesICMS
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20MotDesICMS)
                Me._motDesICMS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property motDesICMSSpecified() As Boolean
            Get
                Return Me._motDesICMSSpecified
            End Get
            Set(value As Boolean)
                Me._motDesICMSSpecified = value
            End Set
        End Property

        Private _indDeduzDeson As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson


        Private _indDeduzDesonSpecified As Boolean

        Public Property indDeduzDeson() As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
            Get
                Return Me._indDeduzDeson
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson)
                Me._indDeduzDeson = value
            End Set
        End Property

        ''' <summary>
        ''' indDeduzDeson is declared last, so when this is True its element closes the group.
        ''' </summary>
        <XmlIgnore()>
        Public Property indDeduzDesonSpecified() As Boolean
            Get
                Return Me._indDeduzDesonSpecified
            End Get
            Set(value As Boolean)
                Me._indDeduzDesonSpecified = value
            End Set
        End Property
    End Class

End Namespace
