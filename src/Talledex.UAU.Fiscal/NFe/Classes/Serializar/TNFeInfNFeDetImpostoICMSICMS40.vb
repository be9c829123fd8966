' Holds one item's ICMS40 tax group for XML serialization, with origin, CST, vICMS, vICMSDeson,
' motDesICMS and indDeduzDeson. Each value has an XmlIgnore flag named after it plus Specified.
' XmlSerializer writes the element only when the flag is True and sets the flag True when reading
' finds the element. Elements follow property declaration order, and amounts are strings written
' exactly as assigned.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    ''' <summary>
    ''' ComVisible(False) hides this class from COM clients.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TNFeInfNFeDetImpostoICMSICMS40

        ''' <summary>
        ''' Clears the flags so a new instance writes no elements; each value needs its flag set
        ''' True before it appears in the XML.
        ''' </summary>
        Public Sub New()
            origSpecified = False
            CSTSpecified = False
            vICMSSpecified = False
            motDesICMSSpecified = False
            vICMSDesonSpecified = False
            vICMSSpecified = False
            indDeduzDesonSpecified = False
        End Sub

        Private _orig As Torig


        Private _origSpecified As Boolean

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Private _CST As TNFeInfNFeDetImpostoICMSICMS40CST


        Private _CSTSpecified As Boolean

        ''' <summary>
        ''' The element name comes from the property name, CST, and it is written only while
        ''' CSTSpecified is True.
        ''' </summary>
        Public Property CST() As TNFeInfNFeDetImpostoICMSICMS40CST
            Get
                Return Me._CST
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS40CST)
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

        Private _vICMS As String


        Private vICMSSpecifiedValue As Boolean

        Private _vICMSSpecified As Boolean

        Public Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(value As String)
                Me._vICMS = value
            End Set
        End Property

        ''' <summary>
        ''' Stored in _vICMSSpecified; only this property's value decides whether vICMS is written.
        ''' </summary>
        <XmlIgnore()>
        Public Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        Private _vICMSDeson As String


        Private _vICMSDesonSpecified As Boolean

        ''' <summary>
        ''' Written verbatim, so the caller sets precision and decimal separator. It is omitted
        ''' unless vICMSDesonSpecified is True.
        ''' </summary>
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

        Private _motDesICMS As TNFeInfNFeDetImpostoICMSICMS40MotDesICMS


        Private _motDesICMSSpecified As Boolean

        Public Property motDesICMS() As TNFeInfNFeDetImpostoICMSICMS40MotDesICMS
            Get
                Return Me._motDesICMS
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS40MotDesICMS)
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

        ''' <summary>
        ''' Uses the indicator type declared for ICMS20, so a change to that type also changes this
        ''' group's accepted values.
        ''' </summary>
        Public Property indDeduzDeson() As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson
            Get
                Return Me._indDeduzDeson
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson)
                Me._indDeduzDeson = value
            End Set
        End Property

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
