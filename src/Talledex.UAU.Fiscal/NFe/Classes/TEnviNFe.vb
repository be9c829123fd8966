' Models the enviNFe root element, built from an idLote element taken from NumLote_nfle, an
' indSinc element, child nodes taken from NFes, and a versao attribute. NFes holds XmlNode objects
' that XmlSerializer writes out as they are instead of mapping them to classes, so each node is
' built separately and added to the list. idLote, indSinc and versao each depend on a Specified
' flag that starts False. Num_nfle is XmlIgnore and stays outside the XML. The root is declared
' nullable, so serializing Nothing as this type writes an element carrying xsi:nil.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes

    '''<remarks/>
    <Global.System.Xml.Serialization.XmlRootAttribute("enviNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=True),
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TEnviNFe

        ''' <summary>
        ''' Serialized under the element name idLote, not under the property name.
        ''' </summary>
        Private _NumLote_nfle As String

        ''' <summary>
        ''' Because the constructor does not set this flag, it starts False like any Boolean field.
        ''' idLote is then left out until a caller sets it to True.
        ''' </summary>
        Private _NumLote_nfleSpecified As Boolean

        ''' <summary>
        ''' Not part of the XML. After deserialization it is Nothing until code sets it.
        ''' </summary>
        Private _Num_nfle As String

        ''' <summary>
        ''' Written as the indSinc element only when _indSincSpecified is True. Otherwise it is
        ''' skipped even if a value is set.
        ''' </summary>
        Private _indSinc As TEnviNFeIndSinc

        Private _indSincSpecified As Boolean

        ''' <summary>
        ''' Holds the nodes written under the root. Replacing it through the setter swaps the whole
        ''' collection.
        ''' </summary>
        Private _NFes As List(Of Xml.XmlNode)

        ''' <summary>
        ''' Written as the versao attribute on the root.
        ''' </summary>
        Private _versao As TVerNFe

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' NumLote_nfleSpecified is not reset here, but its field default is already False.
        ''' </summary>
        Public Sub New()
            ' Starting with an empty list lets callers add nodes straight away. If the list stays
            ' empty, no child nodes are emitted.
            Me.NFes = New List(Of Xml.XmlNode)
            Me.versaoSpecified = False
            Me.indSincSpecified = False
        End Sub

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlElementAttribute("idLote")>
        Public Property NumLote_nfle As String
            Get
                Return Me._NumLote_nfle
            End Get
            Set(ByVal value As String)
                Me._NumLote_nfle = value
            End Set
        End Property

        ''' <summary>
        ''' Companion flag for NumLote_nfle, found by XmlSerializer through the memberSpecified
        ''' naming pattern.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property NumLote_nfleSpecified As Boolean
            Get
                Return Me._NumLote_nfleSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._NumLote_nfleSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore means this value never appears in the XML produced from the object.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property Num_nfle As String
            Get
                Return Me._Num_nfle
            End Get
            Set(ByVal value As String)
                Me._Num_nfle = value
            End Set
        End Property

        '''<remarks/>
        Public Property indSinc() As TEnviNFeIndSinc
            Get
                Return Me._indSinc
            End Get
            Set(ByVal value As TEnviNFeIndSinc)
                Me._indSinc = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indSincSpecified() As Boolean
            Get
                Return Me._indSincSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indSincSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' On writing, XmlSerializer emits each XmlNode in the list as a raw child element. Each
        ''' node must therefore already carry its own name and namespace.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlAnyElement("")>
        Public Property NFes As List(Of Xml.XmlNode)
            Get
                Return _NFes
            End Get
            Set(value As List(Of Xml.XmlNode))
                _NFes = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute("versao")>
        Public Property versao() As TVerNFe
            Get
                Return Me._versao
            End Get
            Set(ByVal value As TVerNFe)
                Me._versao = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property
    End Class

End Namespace
