' Builds an XML document whose root, Reinf, lives in a fixed schema namespace and holds one event
' object plus an XML digital-signature element. The event object carries three child sections and
' an id attribute, each gated by a Specified flag that its constructor sets to False. A caller
' fills the event, turns on the flags it needs, assigns the event to Reinf.evtComProd and
' serializes Reinf.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoProdutorRural
    ''' <summary>
    ''' Root type. IsNullable False means a Nothing root is not written as an xsi:nil element. Its
    ''' two members have no Specified flags, so each is written whenever it is not Nothing.
    ''' </summary>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    <SerializableAttribute()>
    <DesignerCategoryAttribute("code")>
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoProdRural/v1_05_01")>
    <XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoProdRural/v1_05_01", IsNullable:=False)>
    Public Class Reinf

        #Region "XMLs e variaveis do XML"
        Private _evtComProd As ReinfEvtComProd

        Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

        Public Property evtComProd As ReinfEvtComProd
            Get
                Return Me._evtComProd
            End Get
            Set
                Me._evtComProd = value
            End Set
        End Property

        ''' <summary>
        ''' The signature element is placed in the W3C xmldsig namespace rather than the root's
        ''' namespace, which is where signature processing looks for it.
        ''' </summary>
        <XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set
                Me._Signature = value
            End Set
        End Property
        #End Region

    End Class

    ''' <summary>
    ''' The event body. Its three child sections are object references, and each is written only
    ''' when it is set and its matching flag is True.
    ''' </summary>
    <Serializable()>
    <DesignerCategory("code")>
    <GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
    Public Class ReinfEvtComProd

        #Region "XMLs e variaveis do XML"
        Private _ideEvento As ReinfEvtComProdIdeEvento
        Private _ideEventoSpecified As Boolean

        Private _ideContri As ReinfEvtComProdIdeContri
        Private _ideContriSpecified As Boolean

        Private _infoComProd As ReinfEvtComProdInfoComProd
        Private _infoComProdSpecified As Boolean

        Private _id As String
        Private _idSpecified As Boolean

        ''' <summary>
        ''' All four flags, including idSpecified, start False, so even the id attribute is absent
        ''' until the caller turns it on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ideEventoSpecified = False
            ideContriSpecified = False
            infoComProdSpecified = False
            idSpecified = False
        End Sub

        Public Property ideEvento As ReinfEvtComProdIdeEvento
            Get
                Return _ideEvento
            End Get
            Set
                _ideEvento = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property ideEventoSpecified As Boolean
            Get
                Return _ideEventoSpecified
            End Get
            Set
                _ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri As ReinfEvtComProdIdeContri
            Get
                Return _ideContri
            End Get
            Set
                _ideContri = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property ideContriSpecified As Boolean
            Get
                Return _ideContriSpecified
            End Get
            Set
                _ideContriSpecified = value
            End Set
        End Property

        Public Property infoComProd As ReinfEvtComProdInfoComProd
            Get
                Return _infoComProd
            End Get
            Set
                _infoComProd = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property infoComProdSpecified As Boolean
            Get
                Return _infoComProdSpecified
            End Get
            Set
                _infoComProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' id carries XmlAttribute, so it is written as an attribute named id, not as a child
        ''' element. It appears only when idSpecified is True.
        ''' </summary>
        <XmlAttributeAttribute()>
        Public Property id As String
            Get
                Return _id
            End Get
            Set
                _id = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property idSpecified As Boolean
            Get
                Return _idSpecified
            End Get
            Set
                _idSpecified = value
            End Set
        End Property
        #End Region
    End Class
End Namespace
