Imports System.Security.Cryptography
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols
Imports System.Security.Cryptography.Xml
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar
Imports System.Web.Services
Imports System.Web.Services.Description

Namespace NFe.Classes

#Region "Retorno da Consulta Status Serviço"

    ''' <summary> 
    ''' Retorno da consulta de status do serviço
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     System.Xml.Serialization.XmlRootAttribute("retConsStatServ", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TRetConsStatServ
        Inherits System.Object

        ''' <summary>
        ''' Each backing field below is followed by a Boolean that records whether the value is
        ''' present. XmlSerializer writes an element only while its flag is True, and after reading
        ''' a document the flag is True only for elements that appeared in it.
        ''' </summary>
        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _cUF As TCodUfIBGE

        Private _cUFSpecified As Boolean

        ''' <summary>
        ''' Date is a value type, so an absent dhRecbto still holds Date.MinValue. Only
        ''' _dhRecbtoSpecified separates a real receipt time from a missing one.
        ''' </summary>
        Private _dhRecbto As Date

        Private _dhRecbtoSpecified As Boolean

        ''' <summary>
        ''' tMed is kept as raw text and never parsed here. Any numeric meaning is left to the
        ''' caller, and a missing element leaves it Nothing with _tMedSpecified False.
        ''' </summary>
        Private _tMed As String

        Private _tMedSpecified As Boolean

        Private _dhRetorno As Date

        Private _dhRetornoSpecified As Boolean

        Private _xObs As String

        Private _xObsSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before it fills properties from XML.
        ''' Clearing every flag here means each flag ends True only if its element was read. A new
        ''' instance built in code serializes to a bare retConsStatServ root until the caller sets
        ''' the flags it needs.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.cUFSpecified = False
            Me.dhRecbtoSpecified = False
            Me.tMedSpecified = False
            Me.dhRetornoSpecified = False
            Me.xObsSpecified = False
            Me.versaoSpecified = False
        End Sub

        ''' <summary>
        ''' When the element is absent, tpAmb keeps its type's default value, so read tpAmbSpecified
        ''' before trusting it.
        ''' </summary>
        Public Property tpAmb() As TAmb

            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As TAmb)
                Me._tpAmb = value
            End Set

        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer still pairs it with tpAmb
        ''' because the name is tpAmb plus "Specified". Renaming either property breaks that
        ''' pairing, and the value would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean

            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set

        End Property

        Public Property verAplic() As String

            Get
                Return Me._verAplic
            End Get
            Set(ByVal value As String)
                Me._verAplic = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verAplicSpecified() As Boolean

            Get
                Return Me._verAplicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verAplicSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' cStat is kept as a String rather than a number, so leading zeros or other text in the
        ''' reply reach the caller unchanged.
        ''' </summary>
        Public Property cStat() As String

            Get
                Return Me._cStat
            End Get
            Set(ByVal value As String)
                Me._cStat = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cStatSpecified() As Boolean

            Get
                Return Me._cStatSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cStatSpecified = value
            End Set

        End Property

        Public Property xMotivo() As String

            Get
                Return Me._xMotivo
            End Get
            Set(ByVal value As String)
                Me._xMotivo = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xMotivoSpecified() As Boolean

            Get
                Return Me._xMotivoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMotivoSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' cUF works like tpAmb: the serializer reads and writes it through its type, and an absent
        ''' element leaves the type's default with cUFSpecified False.
        ''' </summary>
        Public Property cUF() As TCodUfIBGE

            Get
                Return Me._cUF
            End Get
            Set(ByVal value As TCodUfIBGE)
                Me._cUF = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cUFSpecified() As Boolean

            Get
                Return Me._cUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cUFSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' If dhRecbtoSpecified is set True while this is left unset, the output carries
        ''' Date.MinValue as the receipt time.
        ''' </summary>
        Public Property dhRecbto() As Date

            Get
                Return Me._dhRecbto
            End Get
            Set(ByVal value As Date)
                Me._dhRecbto = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dhRecbtoSpecified() As Boolean

            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhRecbtoSpecified = value
            End Set

        End Property

        Public Property tMed() As String

            Get
                Return Me._tMed
            End Get
            Set(ByVal value As String)
                Me._tMed = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tMedSpecified() As Boolean

            Get
                Return Me._tMedSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tMedSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' dhRetorno follows the same rule as dhRecbto: an unset value with its flag True is
        ''' written as Date.MinValue.
        ''' </summary>
        Public Property dhRetorno() As Date

            Get
                Return Me._dhRetorno
            End Get
            Set(ByVal value As Date)
                Me._dhRetorno = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dhRetornoSpecified() As Boolean

            Get
                Return Me._dhRetornoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhRetornoSpecified = value
            End Set

        End Property

        Public Property xObs() As String

            Get
                Return Me._xObs
            End Get
            Set(ByVal value As String)
                Me._xObs = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xObsSpecified() As Boolean

            Get
                Return Me._xObsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xObsSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' versao maps to an XML attribute on the root, not a child element, and is typed as
        ''' xs:token in the generated schema mapping.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>
        Public Property versao() As String

            Get
                Return Me._versao
            End Get
            Set(ByVal value As String)
                Me._versao = value
            End Set

        End Property

        ''' <summary>
        ''' The Specified convention also applies to attributes. While versaoSpecified is False, no
        ''' versao attribute is written, even if versao holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean

            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set

        End Property

    End Class

    ''' <summary>
    ''' Retorno do lote de Envio
    ''' </summary>
    ''' <remarks>
    ''' Namespace Utilizado: http://www.portalfiscal.inf.br/nfe
    ''' </remarks>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     System.Xml.Serialization.XmlRootAttribute("retEnviNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TRetEnviNFe
        Inherits System.Object

        ''' <summary>
        ''' Same flag-per-value layout as retConsStatServ, but the reply can also carry two nested
        ''' structures, infRec and protNFe, each with its own presence flag.
        ''' </summary>
        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _cUF As TCodUfIBGE

        Private _cUFSpecified As Boolean

        ''' <summary>
        ''' As with the status reply, an absent dhRecbto leaves Date.MinValue here, so check
        ''' _dhRecbtoSpecified first.
        ''' </summary>
        Private _dhRecbto As Date

        Private _dhRecbtoSpecified As Boolean

        ''' <summary>
        ''' Holds the nested receipt block. The constructor always fills it with an empty instance,
        ''' so this field is not Nothing unless a caller assigns Nothing.
        ''' </summary>
        Private _infRec As TRetEnviNFeInfRec

        Private _infRecSpecified As Boolean

        ''' <summary>
        ''' Holds the nested protocol block. Like _infRec, it starts as an empty instance rather
        ''' than Nothing.
        ''' </summary>
        Private _protNFe As TProtNFe

        Private _protNFeSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Besides clearing every flag, this creates empty infRec and protNFe objects. Code can
        ''' then set their members straight away without a Nothing check. Until infRecSpecified or
        ''' protNFeSpecified is set True, those objects are not written.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.cUFSpecified = False
            Me.dhRecbtoSpecified = False
            ' After deserializing a reply that has no infRec element, infRec is still this empty
            ' object with infRecSpecified False. A test like "infRec IsNot Nothing" therefore does
            ' not show that the element was present.
            Me.infRec = New TRetEnviNFeInfRec()
            Me.infRecSpecified = False
            Me.versaoSpecified = False
            Me.protNFeSpecified = False
            ' protNFe is created after its flag is cleared. The order does not matter, because
            ' setting the object never touches protNFeSpecified.
            Me.protNFe = New TProtNFe()
        End Sub

        Public Property tpAmb() As TAmb

            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As TAmb)
                Me._tpAmb = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean

            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set

        End Property

        Public Property verAplic() As String

            Get
                Return Me._verAplic
            End Get
            Set(ByVal value As String)
                Me._verAplic = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verAplicSpecified() As Boolean

            Get
                Return Me._verAplicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verAplicSpecified = value
            End Set

        End Property

        Public Property cStat() As String

            Get
                Return Me._cStat
            End Get
            Set(ByVal value As String)
                Me._cStat = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cStatSpecified() As Boolean

            Get
                Return Me._cStatSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cStatSpecified = value
            End Set

        End Property

        Public Property xMotivo() As String

            Get
                Return Me._xMotivo
            End Get
            Set(ByVal value As String)
                Me._xMotivo = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xMotivoSpecified() As Boolean

            Get
                Return Me._xMotivoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMotivoSpecified = value
            End Set

        End Property

        Public Property cUF() As TCodUfIBGE

            Get
                Return Me._cUF
            End Get
            Set(ByVal value As TCodUfIBGE)
                Me._cUF = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cUFSpecified() As Boolean

            Get
                Return Me._cUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cUFSpecified = value
            End Set

        End Property

        Public Property dhRecbto() As Date

            Get
                Return Me._dhRecbto
            End Get
            Set(ByVal value As Date)
                Me._dhRecbto = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dhRecbtoSpecified() As Boolean

            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhRecbtoSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' Names the child element and fixes its serialized type to TRetEnviNFeInfRec. Reading and
        ''' writing this element therefore use that type, whatever subclass object might be
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infRec", GetType(TRetEnviNFeInfRec))>
        Public Property infRec() As TRetEnviNFeInfRec

            Get
                Return Me._infRec
            End Get
            Set(ByVal value As TRetEnviNFeInfRec)
                Me._infRec = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infRecSpecified() As Boolean

            Get
                Return Me._infRecSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infRecSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' Same mapping for the protocol element. It is written only when protNFeSpecified is True,
        ''' even though protNFe is never Nothing after construction.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("protNFe", GetType(TProtNFe))>
        Public Property protNFe() As TProtNFe

            Get
                Return Me._protNFe
            End Get
            Set(ByVal value As TProtNFe)
                Me._protNFe = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property protNFeSpecified() As Boolean

            Get
                Return Me._protNFeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._protNFeSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' Unlike the other two replies, this versao attribute has no token DataType, so
        ''' XmlSerializer treats it as a plain string attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As String

            Get
                Return Me._versao
            End Get
            Set(ByVal value As String)
                Me._versao = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean

            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set

        End Property

    End Class

    ''' <summary>
    ''' Maps the retInutNFe root in the same namespace. Deserializing XML whose root name or
    ''' namespace differs makes XmlSerializer throw an InvalidOperationException rather than return
    ''' a partial object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5420"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
     System.Xml.Serialization.XmlRootAttribute("retInutNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TRetInutNFe
        Inherits System.Object

        ''' <summary>
        ''' All data of this reply except versao sits inside one nested infInut block. That block's
        ''' presence is tracked by _infInutSpecified.
        ''' </summary>
        Private _infInut As TRetInutNFeInfInut

        Private _infInutSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Creates an empty infInut so that its members can be set at once. It is written only
        ''' after infInutSpecified is set True. When read from XML with no infInut element, it stays
        ''' this empty object.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.infInut = New TRetInutNFeInfInut()
            Me.infInutSpecified = False
            Me.versaoSpecified = False
        End Sub

        ''' <summary>
        ''' Has no XmlElement attribute, so the element name is taken from the property name,
        ''' infInut, in the class's namespace.
        ''' </summary>
        Public Property infInut() As TRetInutNFeInfInut

            Get
                Return Me._infInut
            End Get
            Set(ByVal value As TRetInutNFeInfInut)
                Me._infInut = value
            End Set

        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infInutSpecified() As Boolean

            Get
                Return Me._infInutSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infInutSpecified = value
            End Set

        End Property

        ''' <summary>
        ''' As in retConsStatServ, versao is a token-typed root attribute, controlled by
        ''' versaoSpecified below.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>
        Public Property versao() As String

            Get
                Return Me._versao
            End Get
            Set(ByVal value As String)
                Me._versao = value
            End Set

        End Property

        ''' <summary>
        ''' Leaving this False drops the versao attribute from the output, and after reading it
        ''' tells whether the attribute was present at all.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean

            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set

        End Property

    End Class

#End Region

End Namespace
