' Models the consReciNFe root element, whose tpAmb and nRec children and versao attribute are
' written and read by XmlSerializer. Each written member is paired with a Specified flag marked
' XmlIgnore. The constructor clears all of them, so serialization emits only what the caller has
' switched on. On reading, XmlSerializer sets a flag to True when its member appears. Num_Nfle,
' NumLote_nfle and EmpresaEscr_nf are also XmlIgnore, so they stay with the object and never reach
' the XML.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes
    <Global.System.Xml.Serialization.XmlRootAttribute("consReciNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=false),  _
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TConsReciNFe
        ''' <summary>
        ''' Written as an element because its property has no attribute marker. Whether it appears
        ''' depends only on _tpAmbSpecified, not on its value.
        ''' </summary>
        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' nRec is a String, and its Specified flag, not a Nothing check, decides whether the
        ''' element is written.
        ''' </summary>
        Private _nRec As String

        Private _nRecSpecified As Boolean

        Private _versao As TVerNFe

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Not part of the XML. After deserialization this field and the two below are Nothing
        ''' until code sets them.
        ''' </summary>
        Private _Num_Nfle As String

        Private _NumLote_nfle As String

        Private _EmpresaEscr_nf As String

        ''' <summary>
        ''' Only tpAmb gets a value here. nRec and versao keep their field defaults.
        ''' </summary>
        Public Sub New()
            ' Assigning Nothing to a TAmb local yields that type's default value, so tpAmb starts
            ' at the same value an untouched field would hold.
            Dim amb As TAmb = Nothing
            Me.tpAmb = amb
            ' With every flag False, a new object serializes as an empty consReciNFe root with no
            ' versao attribute.
            Me.tpAmbSpecified = False
            Me.nRecSpecified = False
            Me.versaoSpecified = False
        End Sub

        Public Property tpAmb As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = Value
            End Set
        End Property

        Public Property nRec As String
            Get
                Return Me._nRec
            End Get
            Set
                Me._nRec = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nRecSpecified As Boolean
            Get
                Return Me._nRecSpecified
            End Get
            Set
                Me._nRecSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the children, versao goes onto the root as an attribute, written in
        ''' XmlSerializer's text form for TVerNFe, and only while versaoSpecified is True.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao As TVerNFe
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property Num_Nfle As String
            Get
                Return Me._Num_Nfle
            End Get
            Set
                Me._Num_Nfle = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumLote_nfle As String
            Get
                Return Me._NumLote_nfle
            End Get
            Set
                Me._NumLote_nfle = Value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmpresaEscr_nf As String
            Get
                Return Me._EmpresaEscr_nf
            End Get
            Set
                Me._EmpresaEscr_nf = Value
            End Set
        End Property

    End Class
End Namespace
