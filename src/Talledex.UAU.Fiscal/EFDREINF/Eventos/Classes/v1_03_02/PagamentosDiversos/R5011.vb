' Models a payment event as a tree of nested classes that XmlSerializer maps to XML and back.
' Reinf wraps one ReinfEvtPgtosDivs and a Signature. The event holds identification blocks and a
' beneficiary, and the beneficiary holds payment info listing establishments, each with a
' pgtoResidBR block split into pgtoPF and pgtoPJ lists. No values are computed here. Each optional
' member has a matching Specified flag that is ignored as XML, but XmlSerializer consults it: the
' member is written only when the flag is True, and reading sets the flag for each element
' present. To build an event, create each child, assign it to its parent and set the parent's flag
' for it.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.PagamentosDiversos
  ''' <summary>
  ''' Root object. With no XmlRoot attribute, the root element takes the class name Reinf and has no
  ''' namespace unless one is given when the XmlSerializer is created. Neither member has a
  ''' Specified flag, so each is written whenever it is non-null and left out when it is Nothing.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class Reinf

    Private _evtPgtosDivs As ReinfEvtPgtosDivs
    Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType

    Public Property evtPgtosDivs As ReinfEvtPgtosDivs
      Get
        Return _evtPgtosDivs
      End Get
      Set(value As ReinfEvtPgtosDivs)
        _evtPgtosDivs = value
      End Set
    End Property

    ''' <summary>
    ''' The namespace argument makes Signature serialize in the XML-DSig namespace beside
    ''' evtPgtosDivs, rather than in the root's namespace. Leaving it Nothing omits the element.
    ''' </summary>
    <XmlElement(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
    Public Property Signature As Certificado.SignatureType
      Get
        Return Me._Signature
      End Get
      Set(value As Certificado.SignatureType)
        Me._Signature = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Event body. ideEvento and ideContri use shared types from the Tipos namespace, ideBenef nests
  ''' the beneficiary, and Id becomes an attribute of this element. All four are gated by flags, so
  ''' an object assigned without its flag is absent from the XML.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class ReinfEvtPgtosDivs

    Private _ideEvento As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdeEventoPeriodico

    Private _ideEventoSpecified As Boolean

    Private _ideContri As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdeContribuinte

    Private _ideContriSpecified As Boolean

    Private _ideBenef As ReinfEvtPgtosDivsIdeBenef

    Private _ideBenefSpecified As Boolean

    Private _Id As String

    Private _IdSpecified As Boolean

    ''' <summary>
    ''' All flags start False, so a freshly built event serializes with no children and no Id
    ''' attribute until each flag is set True.
    ''' </summary>
    Public Sub New()
      Me.ideEventoSpecified = False
      Me.ideContriSpecified = False
      Me.ideBenefSpecified = False
      Me.IdSpecified = False
    End Sub

    Public Property ideEvento() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdeEventoPeriodico
      Get
        Return Me._ideEvento
      End Get
      Set(value As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdeEventoPeriodico)
        Me._ideEvento = value
      End Set
    End Property

    ''' <summary>
    ''' Setting this to False drops ideEvento from the output even while the object is assigned, so
    ''' a block can be excluded without clearing it.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideEventoSpecified() As Boolean
      Get
        Return Me._ideEventoSpecified
      End Get
      Set(value As Boolean)
        Me._ideEventoSpecified = value
      End Set
    End Property

    Public Property ideContri() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdeContribuinte
      Get
        Return Me._ideContri
      End Get
      Set(value As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos.TIdeContribuinte)
        Me._ideContri = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideContriSpecified() As Boolean
      Get
        Return Me._ideContriSpecified
      End Get
      Set(value As Boolean)
        Me._ideContriSpecified = value
      End Set
    End Property

    Public Property ideBenef() As ReinfEvtPgtosDivsIdeBenef
      Get
        Return Me._ideBenef
      End Get
      Set(value As ReinfEvtPgtosDivsIdeBenef)
        Me._ideBenef = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideBenefSpecified() As Boolean
      Get
        Return Me._ideBenefSpecified
      End Get
      Set(value As Boolean)
        Me._ideBenefSpecified = value
      End Set
    End Property

    ''' <summary>
    ''' Written as the Id attribute with schema type xs:ID. Such a value must be an NCName, which
    ''' starts with a letter or an underscore, and must be unique within the document. IdSpecified
    ''' must also be True for the attribute to appear.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
    Public Property Id() As String
      Get
        Return Me._Id
      End Get
      Set(value As String)
        Me._Id = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property IdSpecified() As Boolean
      Get
        Return Me._IdSpecified
      End Get
      Set(value As Boolean)
        Me._IdSpecified = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Beneficiary block, made of scalar identifiers followed by three optional sub-blocks. Each part
  ''' needs its own flag, independent of the parent's ideBenefSpecified.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class ReinfEvtPgtosDivsIdeBenef

    Private _codPgto As String

    Private _codPgtoSpecified As Boolean

    ''' <summary>
    ''' SByte is written as xs:byte, so only values from -128 to 127 fit.
    ''' </summary>
    Private _tpInscBenef As SByte

    Private _tpInscBenefSpecified As Boolean

    Private _nrInscBenef As String

    Private _nrInscBenefSpecified As Boolean

    Private _nmRazaoBenef As String

    Private _nmRazaoBenefSpecified As Boolean

    Private _infoResidExt As ReinfEvtPgtosDivsIdeBenefInfoResidExt

    Private _infoResidExtSpecified As Boolean

    Private _infoMolestia As ReinfEvtPgtosDivsIdeBenefInfoMolestia

    Private _infoMolestiaSpecified As Boolean

    Private _infoPgto As ReinfEvtPgtosDivsIdeBenefInfoPgto

    Private _infoPgtoSpecified As Boolean

    ''' <summary>
    ''' All seven flags start False. A beneficiary attached with ideBenefSpecified True therefore
    ''' writes only those of its own fields whose flags have been set.
    ''' </summary>
    Public Sub New()
      Me.codPgtoSpecified = False
      Me.tpInscBenefSpecified = False
      Me.nrInscBenefSpecified = False
      Me.nmRazaoBenefSpecified = False
      Me.infoResidExtSpecified = False
      Me.infoMolestiaSpecified = False
      Me.infoPgtoSpecified = False
    End Sub

    ''' <summary>
    ''' DataType integer labels the element as xs:integer, but the property type stays String, so
    ''' the caller supplies the digits as text.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
    Public Property codPgto() As String
      Get
        Return Me._codPgto
      End Get
      Set(value As String)
        Me._codPgto = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property codPgtoSpecified() As Boolean
      Get
        Return Me._codPgtoSpecified
      End Get
      Set(value As Boolean)
        Me._codPgtoSpecified = value
      End Set
    End Property

    Public Property tpInscBenef() As SByte
      Get
        Return Me._tpInscBenef
      End Get
      Set(value As SByte)
        Me._tpInscBenef = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpInscBenefSpecified() As Boolean
      Get
        Return Me._tpInscBenefSpecified
      End Get
      Set(value As Boolean)
        Me._tpInscBenefSpecified = value
      End Set
    End Property

    Public Property nrInscBenef() As String
      Get
        Return Me._nrInscBenef
      End Get
      Set(value As String)
        Me._nrInscBenef = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrInscBenefSpecified() As Boolean
      Get
        Return Me._nrInscBenefSpecified
      End Get
      Set(value As Boolean)
        Me._nrInscBenefSpecified = value
      End Set
    End Property

    Public Property nmRazaoBenef() As String
      Get
        Return Me._nmRazaoBenef
      End Get
      Set(value As String)
        Me._nmRazaoBenef = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nmRazaoBenefSpecified() As Boolean
      Get
        Return Me._nmRazaoBenefSpecified
      End Get
      Set(value As Boolean)
        Me._nmRazaoBenefSpecified = value
      End Set
    End Property

    ''' <summary>
    ''' infoResidExt, infoMolestia and infoPgto are separate optional blocks. Assigning one does not
    ''' set its flag, which has to be turned on as well.
    ''' </summary>
    Public Property infoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoResidExt
      Get
        Return Me._infoResidExt
      End Get
      Set(value As ReinfEvtPgtosDivsIdeBenefInfoResidExt)
        Me._infoResidExt = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoResidExtSpecified() As Boolean
      Get
        Return Me._infoResidExtSpecified
      End Get
      Set(value As Boolean)
        Me._infoResidExtSpecified = value
      End Set
    End Property

    Public Property infoMolestia() As ReinfEvtPgtosDivsIdeBenefInfoMolestia
      Get
        Return Me._infoMolestia
      End Get
      Set(value As ReinfEvtPgtosDivsIdeBenefInfoMolestia)
        Me._infoMolestia = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoMolestiaSpecified() As Boolean
      Get
        Return Me._infoMolestiaSpecified
      End Get
      Set(value As Boolean)
        Me._infoMolestiaSpecified = value
      End Set
    End Property

    Public Property infoPgto() As ReinfEvtPgtosDivsIdeBenefInfoPgto
      Get
        Return Me._infoPgto
      End Get
      Set(value As ReinfEvtPgtosDivsIdeBenefInfoPgto)
        Me._infoPgto = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoPgtoSpecified() As Boolean
      Get
        Return Me._infoPgtoSpecified
      End Get
      Set(value As Boolean)
        Me._infoPgtoSpecified = value
      End Set
    End Property
  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class ReinfEvtPgtosDivsIdeBenefInfoMolestia

    Private _dtLaudo As Date

    Private _dtLaudoSpecified As Boolean

    Public Sub New()
      Me.dtLaudoSpecified = False
    End Sub

    ''' <summary>
    ''' DataType date writes only the year-month-day part and drops any time of day, so reading the
    ''' value back gives midnight of that date.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property dtLaudo() As Date
      Get
        Return Me._dtLaudo
      End Get
      Set(value As Date)
        Me._dtLaudo = value
      End Set
    End Property

    ''' <summary>
    ''' An assigned dtLaudo is not written unless this flag is True. An InfoMolestia with the flag
    ''' False serializes as an empty element if its parent flag is set.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dtLaudoSpecified() As Boolean
      Get
        Return Me._dtLaudoSpecified
      End Get
      Set(value As Boolean)
        Me._dtLaudoSpecified = value
      End Set
    End Property
  End Class

  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class ReinfEvtPgtosDivsIdeBenefInfoPgto

    Private _ideEstab As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)

    Private _ideEstabSpecified As Boolean

    ''' <summary>
    ''' Only the flag is set here and the list stays Nothing, so callers must create a List before
    ''' adding establishments to it.
    ''' </summary>
    Public Sub New()
      Me.ideEstabSpecified = False
    End Sub

    ''' <summary>
    ''' XmlElement on a list emits each item as a repeated sibling ideEstab element, in list order,
    ''' with no wrapping element. An empty list writes nothing, and on reading, each ideEstab
    ''' element found is collected into the list.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ideEstab")>
    Public Property ideEstab() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)
      Get
        Return Me._ideEstab
      End Get
      Set(value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab))
        Me._ideEstab = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideEstabSpecified() As Boolean
      Get
        Return Me._ideEstabSpecified
      End Get
      Set(value As Boolean)
        Me._ideEstabSpecified = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' One establishment entry: the inscription type and number, followed by the pgtoResidBR and
  ''' pgtoResidExt sub-blocks. Each part is opted in by its own flag.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab

    Private _tpInsc As SByte

    Private _tpInscSpecified As Boolean

    Private _nrInsc As String

    Private _nrInscSpecified As Boolean

    Private _pgtoResidBR As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

    Private _pgtoResidBRSpecified As Boolean

    Private _pgtoResidExt As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt

    Private _pgtoResidExtSpecified As Boolean

    Public Sub New()
      Me.tpInscSpecified = False
      Me.nrInscSpecified = False
      Me.pgtoResidBRSpecified = False
      Me.pgtoResidExtSpecified = False
    End Sub

    ''' <summary>
    ''' Like tpInscBenef, this is an SByte written as xs:byte, so it holds -128 to 127.
    ''' </summary>
    Public Property tpInsc() As SByte
      Get
        Return Me._tpInsc
      End Get
      Set(value As SByte)
        Me._tpInsc = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpInscSpecified() As Boolean
      Get
        Return Me._tpInscSpecified
      End Get
      Set(value As Boolean)
        Me._tpInscSpecified = value
      End Set
    End Property

    Public Property nrInsc() As String
      Get
        Return Me._nrInsc
      End Get
      Set(value As String)
        Me._nrInsc = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrInscSpecified() As Boolean
      Get
        Return Me._nrInscSpecified
      End Get
      Set(value As Boolean)
        Me._nrInscSpecified = value
      End Set
    End Property

    ''' <summary>
    ''' pgtoResidBR and pgtoResidExt are independent. Either, both or neither is written, depending
    ''' only on their flags and on being non-null.
    ''' </summary>
    Public Property pgtoResidBR() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR
      Get
        Return Me._pgtoResidBR
      End Get
      Set(value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR)
        Me._pgtoResidBR = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoResidBRSpecified() As Boolean
      Get
        Return Me._pgtoResidBRSpecified
      End Get
      Set(value As Boolean)
        Me._pgtoResidBRSpecified = value
      End Set
    End Property

    Public Property pgtoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
      Get
        Return Me._pgtoResidExt
      End Get
      Set(value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt)
        Me._pgtoResidExt = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoResidExtSpecified() As Boolean
      Get
        Return Me._pgtoResidExtSpecified
      End Get
      Set(value As Boolean)
        Me._pgtoResidExtSpecified = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Holds two independent lists, pgtoPF and pgtoPJ, each emitted as repeated elements directly
  ''' inside the pgtoResidBR element.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.SerializableAttribute(),
   System.ComponentModel.DesignerCategoryAttribute("code")>
  Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

    Private _pgtoPF As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)

    Private _pgtoPFSpecified As Boolean

    Private _pgtoPJ As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)

    Private _pgtoPJSpecified As Boolean

    ''' <summary>
    ''' Both lists start as Nothing with their flags False, so each list must be created and flagged
    ''' before it adds any elements.
    ''' </summary>
    Public Sub New()
      Me.pgtoPFSpecified = False
      Me.pgtoPJSpecified = False
    End Sub

    ''' <summary>
    ''' Each item in pgtoPF becomes its own pgtoPF element, written in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("pgtoPF")>
    Public Property pgtoPF() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)
      Get
        Return Me._pgtoPF
      End Get
      Set(value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF))
        Me._pgtoPF = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoPFSpecified() As Boolean
      Get
        Return Me._pgtoPFSpecified
      End Get
      Set(value As Boolean)
        Me._pgtoPFSpecified = value
      End Set
    End Property

    ''' <summary>
    ''' Each item in pgtoPJ becomes its own pgtoPJ element. pgtoPJSpecified must be True for any of
    ''' them to be written, even when the list has items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("pgtoPJ")>
    Public Property pgtoPJ() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)
      Get
        Return Me._pgtoPJ
      End Get
      Set(value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ))
        Me._pgtoPJ = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoPJSpecified() As Boolean
      Get
        Return Me._pgtoPJSpecified
      End Get
      Set(value As Boolean)
        Me._pgtoPJSpecified = value
      End Set
    End Property
  End Class

End Namespace
