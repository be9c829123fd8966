' Holds the values of two XML fragments as plain mutable objects that
' System.Xml.Serialization.XmlSerializer reads and writes, one class per fragment shape, with no
' validation or arithmetic of their own. Each data property is paired with a Boolean property
' carrying the same name plus a Specified suffix, and the serializer uses that pair to decide
' whether the element is written. When reading, the serializer sets the flag to True for each
' element it finds. The constructors clear every flag, so a fresh object writes none of these
' child elements until a caller assigns a value and also sets its flag. Rates and amounts are kept
' as String, so whatever text the caller formats is exactly what appears in the XML.
Namespace NFe.Classes.Serializar


    ''' <summary>
    ''' Maps the first fragment shape: orig, CSOSN and modBCST followed by eight String values, each
    ''' optional through its own flag. The ComVisible(False) attribute hides the class from COM
    ''' clients even if the assembly as a whole is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMSSN202

        ''' <summary>
        ''' Backing field for orig; it reaches the XML only while _origSpecified is True, whatever
        ''' value it holds.
        ''' </summary>
        Private _orig As Torig

        ''' <summary>
        ''' Presence flag for _orig. Every later field follows the same value-plus-flag pairing, one
        ''' flag per element.
        ''' </summary>
        Private _origSpecified As Boolean

        ''' <summary>
        ''' Typed as TNFeInfNFeDetImpostoICMSICMSSN202CSOSN, which is a different type from the
        ''' CSOSN of the second class, so each class accepts only its own CSOSN type.
        ''' </summary>
        Private _CSOSN As TNFeInfNFeDetImpostoICMSICMSSN202CSOSN

        Private _CSOSNSpecified As Boolean

        Private _modBCST As TNFeInfNFeDetImpostoICMSICMSSN202ModBCST

        Private _modBCSTSpecified As Boolean

        ''' <summary>
        ''' Kept as text rather than a numeric type, so the serializer neither parses nor formats
        ''' it. Assigning "4.00" emits exactly 4.00, and the decimal separator and the number of
        ''' digits are whatever the caller supplies.
        ''' </summary>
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
        ''' Clears all eleven presence flags, so serializing a new instance writes none of its child
        ''' elements. Boolean fields already start False, so these assignments restate that initial
        ''' state through the property setters.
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
            vBCFCPSTSpecified = False
            pFCPSTSpecified = False
            vFCPSTSpecified = False
        End Sub

        ''' <summary>
        ''' Setting this property does not touch origSpecified, so a caller who assigns a value
        ''' without also setting the flag gets no orig element in the output.
        ''' </summary>
        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, while XmlSerializer still finds it
        ''' through the name pattern. Renaming either this property or orig breaks the pairing, and
        ''' presence would then no longer follow this flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set
                Me._origSpecified = value
            End Set
        End Property

        Public Property CSOSN() As TNFeInfNFeDetImpostoICMSICMSSN202CSOSN
            Get
                Return Me._CSOSN
            End Get
            Set
                Me._CSOSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSOSNSpecified() As Boolean
            Get
                Return Me._CSOSNSpecified
            End Get
            Set
                Me._CSOSNSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Follows the same rule as CSOSN: a value stored with modBCSTSpecified left False is
        ''' dropped on output and does not survive a write-then-read round trip.
        ''' </summary>
        Public Property modBCST() As TNFeInfNFeDetImpostoICMSICMSSN202ModBCST
            Get
                Return Me._modBCST
            End Get
            Set
                Me._modBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modBCSTSpecified() As Boolean
            Get
                Return Me._modBCSTSpecified
            End Get
            Set
                Me._modBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the text unchecked. An empty string with pMVASTSpecified True is
        ''' written as an empty element rather than being omitted.
        ''' </summary>
        Public Property pMVAST() As String
            Get
                Return Me._pMVAST
            End Get
            Set
                Me._pMVAST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pMVASTSpecified() As Boolean
            Get
                Return Me._pMVASTSpecified
            End Get
            Set
                Me._pMVASTSpecified = value
            End Set
        End Property

        Public Property pRedBCST() As String
            Get
                Return Me._pRedBCST
            End Get
            Set
                Me._pRedBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pRedBCSTSpecified() As Boolean
            Get
                Return Me._pRedBCSTSpecified
            End Get
            Set
                Me._pRedBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' When reading XML, the serializer fills vBCST and sets vBCSTSpecified to True only if the
        ''' element is present. An absent element leaves the value Nothing and the flag False, so
        ''' the flag separates an absent element from an empty one.
        ''' </summary>
        Public Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set
                Me._vBCST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set
                Me._vBCSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pICMSST and vICMSST are separate pairs, and nothing here derives one from the other or
        ''' from vBCST. The caller must compute each value, format it and flag it.
        ''' </summary>
        Public Property pICMSST() As String
            Get
                Return Me._pICMSST
            End Get
            Set
                Me._pICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSSTSpecified() As Boolean
            Get
                Return Me._pICMSSTSpecified
            End Get
            Set
                Me._pICMSSTSpecified = value
            End Set
        End Property

        Public Property vICMSST() As String
            Get
                Return Me._vICMSST
            End Get
            Set
                Me._vICMSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSTSpecified() As Boolean
            Get
                Return Me._vICMSSTSpecified
            End Get
            Set
                Me._vICMSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vBCFCPST, pFCPST and vFCPST are three independent pairs. Setting vFCPSTSpecified does
        ''' not turn on the other two, so each one must be flagged on its own.
        ''' </summary>
        Public Property vBCFCPST() As String
            Get
                Return Me._vBCFCPST
            End Get
            Set
                Me._vBCFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCFCPSTSpecified() As Boolean
            Get
                Return Me._vBCFCPSTSpecified
            End Get
            Set
                Me._vBCFCPSTSpecified = value
            End Set
        End Property

        Public Property pFCPST() As String
            Get
                Return Me._pFCPST
            End Get
            Set
                Me._pFCPST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pFCPSTSpecified() As Boolean
            Get
                Return Me._pFCPSTSpecified
            End Get
            Set
                Me._pFCPSTSpecified = value
            End Set
        End Property

        Public Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set
                Me._vFCPST = value
            End Set
        End Property

        ''' <summary>
        ''' Last flag of the first class. Like the others, it is False after construction and True
        ''' after reading XML that contains vFCPST.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set
                Me._vFCPSTSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Maps the second fragment shape, which has a different element set: orig and a CSOSN of its
    ''' own type, then eleven String values. It uses the same value-plus-flag scheme and COM hiding
    ''' as the class above.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMSSN500

        Private _orig As Torig

        Private _origSpecified As Boolean

        ''' <summary>
        ''' Because this type differs from the CSOSN type of the class above, values cannot be moved
        ''' between the two classes without choosing a matching value of this type.
        ''' </summary>
        Private _CSOSN As TNFeInfNFeDetImpostoICMSICMSSN500CSOSN

        Private _CSOSNSpecified As Boolean

        ''' <summary>
        ''' Stored as raw text like every String field here. The serializer writes it verbatim when
        ''' vBCSTRetSpecified is True and ignores it otherwise.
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

        Private _pRedBCEfet As String

        Private _pRedBCEfetSpecified As Boolean

        Private _vBCEfet As String

        Private _vBCEfetSpecified As Boolean

        Private _pICMSEfet As String

        Private _pICMSEfetSpecified As Boolean

        Private _vICMSEfet As String

        Private _vICMSEfetSpecified As Boolean

        ''' <summary>
        ''' Clears all thirteen flags. The assignment order differs from the property order, which
        ''' has no effect because each assignment touches only its own field.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSOSNSpecified = False
            vBCSTRetSpecified = False
            vICMSSTRetSpecified = False
            pSTSpecified = False
            vICMSSubstitutoSpecified = False
            vBCFCPSTRetSpecified = False
            pFCPSTRetSpecified = False
            vFCPSTRetSpecified = False
            pRedBCEfetSpecified = False
            vBCEfetSpecified = False
            pICMSEfetSpecified = False
            vICMSEfetSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML, while its name ties it to orig for the
        ''' serializer. It is set to True on read whenever an orig element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set
                Me._origSpecified = value
            End Set
        End Property

        Public Property CSOSN() As TNFeInfNFeDetImpostoICMSICMSSN500CSOSN
            Get
                Return Me._CSOSN
            End Get
            Set
                Me._CSOSN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSOSNSpecified() As Boolean
            Get
                Return Me._CSOSNSpecified
            End Get
            Set
                Me._CSOSNSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vBCSTRet, pST, vICMSSubstituto and vICMSSTRet are independent pairs. The class does not
        ''' require them to appear together, so whoever sets one flag decides on the others.
        ''' </summary>
        Public Property vBCSTRet() As String
            Get
                Return Me._vBCSTRet
            End Get
            Set
                Me._vBCSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCSTRetSpecified() As Boolean
            Get
                Return Me._vBCSTRetSpecified
            End Get
            Set
                Me._vBCSTRetSpecified = value
            End Set
        End Property

        Public Property pST() As String
            Get
                Return Me._pST
            End Get
            Set
                Me._pST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pSTSpecified() As Boolean
            Get
                Return Me._pSTSpecified
            End Get
            Set
                Me._pSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The flag and the value move together only through the serializer. Code that assigns
        ''' vICMSSubstituto directly must also set vICMSSubstitutoSpecified, or the value stays in
        ''' memory but is never written.
        ''' </summary>
        Public Property vICMSSubstituto() As String
            Get
                Return Me._vICMSSubstituto
            End Get
            Set
                Me._vICMSSubstituto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSubstitutoSpecified() As Boolean
            Get
                Return Me._vICMSSubstitutoSpecified
            End Get
            Set
                Me._vICMSSubstitutoSpecified = value
            End Set
        End Property

        Public Property vICMSSTRet() As String
            Get
                Return Me._vICMSSTRet
            End Get
            Set
                Me._vICMSSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSSTRetSpecified() As Boolean
            Get
                Return Me._vICMSSTRetSpecified
            End Get
            Set
                Me._vICMSSTRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vBCFCPSTRet, pFCPSTRet and vFCPSTRet form a group of three pairs with no cross-checks.
        ''' Flagging only vFCPSTRet, for example, writes that one element alone.
        ''' </summary>
        Public Property vBCFCPSTRet() As String
            Get
                Return Me._vBCFCPSTRet
            End Get
            Set
                Me._vBCFCPSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCFCPSTRetSpecified() As Boolean
            Get
                Return Me._vBCFCPSTRetSpecified
            End Get
            Set
                Me._vBCFCPSTRetSpecified = value
            End Set
        End Property

        Public Property pFCPSTRet() As String
            Get
                Return Me._pFCPSTRet
            End Get
            Set
                Me._pFCPSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pFCPSTRetSpecified() As Boolean
            Get
                Return Me._pFCPSTRetSpecified
            End Get
            Set
                Me._pFCPSTRetSpecified = value
            End Set
        End Property

        Public Property vFCPSTRet() As String
            Get
                Return Me._vFCPSTRet
            End Get
            Set
                Me._vFCPSTRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFCPSTRetSpecified() As Boolean
            Get
                Return Me._vFCPSTRetSpecified
            End Get
            Set
                Me._vFCPSTRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pRedBCEfet through vICMSEfet form another group of four pairs, also unchecked here. No
        ''' code combines pICMSEfet with vBCEfet to produce vICMSEfet, so the caller must supply all
        ''' of them already formatted.
        ''' </summary>
        Public Property pRedBCEfet() As String
            Get
                Return Me._pRedBCEfet
            End Get
            Set
                Me._pRedBCEfet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pRedBCEfetSpecified() As Boolean
            Get
                Return Me._pRedBCEfetSpecified
            End Get
            Set
                Me._pRedBCEfetSpecified = value
            End Set
        End Property

        Public Property vBCEfet() As String
            Get
                Return Me._vBCEfet
            End Get
            Set
                Me._vBCEfet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCEfetSpecified() As Boolean
            Get
                Return Me._vBCEfetSpecified
            End Get
            Set
                Me._vBCEfetSpecified = value
            End Set
        End Property

        Public Property pICMSEfet() As String
            Get
                Return Me._pICMSEfet
            End Get
            Set
                Me._pICMSEfet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSEfetSpecified() As Boolean
            Get
                Return Me._pICMSEfetSpecified
            End Get
            Set
                Me._pICMSEfetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the text exactly as read or assigned. An element containing 12.50 comes back as
        ''' the string "12.50", with no conversion to a number.
        ''' </summary>
        Public Property vICMSEfet() As String
            Get
                Return Me._vICMSEfet
            End Get
            Set
                Me._vICMSEfet = value
            End Set
        End Property

        ''' <summary>
        ''' Last flag of the second class. It is False after construction and True after reading XML
        ''' that contains vICMSEfet, so it can be tested before vICMSEfet is used.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSEfetSpecified() As Boolean
            Get
                Return Me._vICMSEfetSpecified
            End Get
            Set
                Me._vICMSEfetSpecified = value
            End Set
        End Property

    End Class
End Namespace
