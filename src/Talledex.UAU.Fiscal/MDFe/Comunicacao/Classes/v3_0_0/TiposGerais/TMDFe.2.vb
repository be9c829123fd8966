Option Explicit On
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
  Public Class TMDFeInfMDFeIde

    ''' <summary>
    ''' Backing fields come in pairs: a value field and a Boolean flag that decides whether the
    ''' matching element is serialized at all, so adding an element here means adding both fields,
    ''' both properties and a line in each constructor.
    ''' </summary>
    Private _cUF As Enumeradores.TCodUfIBGE

    ''' <summary>
    ''' Starts False by the Boolean default; while False, cUF is left out of the output even if a
    ''' code has been assigned.
    ''' </summary>
    Private _cUFSpecified As Boolean

    Private _tpAmb As Enumeradores.TAmb

    Private _tpAmbSpecified As Boolean

    Private _tpEmit As Enumeradores.TEmit

    Private _tpEmitSpecified As Boolean

    Private _tpTransp As Enumeradores.TTransp

    Private _tpTranspSpecified As Boolean

    ''' <summary>
    ''' Stored under _mod because Mod is a Visual Basic keyword; the public property escapes it as
    ''' [mod] instead.
    ''' </summary>
    Private _mod As Enumeradores.TModMD

    Private _modSpecified As Boolean

    Private _serie As String

    Private _serieSpecified As Boolean

    Private _nMDF As String

    Private _nMDFSpecified As Boolean

    Private _cMDF As String

    Private _cMDFSpecified As Boolean

    Private _cDV As String

    Private _cDVSpecified As Boolean

    Private _modal As Enumeradores.TModalMD

    Private _modalSpecified As Boolean

    ''' <summary>
    ''' Kept as String, so the serializer writes exactly the text the caller supplies; the date and
    ''' time format must be produced before assignment.
    ''' </summary>
    Private _dhEmi As String

    Private _dhEmiSpecified As Boolean

    Private _tpEmis As Enumeradores.TMDFeInfMDFeIdeTpEmis

    Private _tpEmisSpecified As Boolean

    Private _procEmi As Enumeradores.TMDFeInfMDFeIdeProcEmi

    Private _procEmiSpecified As Boolean

    Private _verProc As String

    Private _verProcSpecified As Boolean

    Private _UFIni As Enumeradores.TUf

    Private _UFIniSpecified As Boolean

    Private _UFFim As Enumeradores.TUf

    Private _UFFimSpecified As Boolean

    ''' <summary>
    ''' Array rather than list: callers replace the whole array to add or remove entries, and the
    ''' setter does not copy it.
    ''' </summary>
    Private _infMunCarrega() As TMDFeInfMDFeIdeInfMunCarrega

    Private _infMunCarregaSpecified As Boolean

    Private _infPercurso() As TMDFeInfMDFeIdeInfPercurso

    Private _infPercursoSpecified As Boolean

    Private _dhIniViagem As String

    Private _dhIniViagemSpecified As Boolean

    Private _indCanalVerde As Enumeradores.TMDFeInfMDFeIdeIndCanalVerde

    Private _indCanalVerdeSpecified As Boolean

    '''<remarks/>
    Public Sub New()
      ' Parameterless constructor is what XmlSerializer calls when reading, so every flag begins
      ' False and is then switched on only for elements actually found in the input.
      MyBase.New
      ' These assignments repeat the Boolean default but make it explicit that a new instance
      ' emits no element until the caller opts in field by field.
      Me.cUFSpecified = false
      Me.tpAmbSpecified = false
      Me.tpEmitSpecified = false
      Me.tpTranspSpecified = false
      Me.modSpecified = false
      Me.serieSpecified = false
      Me.nMDFSpecified = false
      Me.cMDFSpecified = false
      Me.cDVSpecified = false
      Me.modalSpecified = false
      Me.dhEmiSpecified = false
      Me.tpEmisSpecified = false
      Me.procEmiSpecified = false
      Me.verProcSpecified = false
      Me.UFIniSpecified = false
      Me.UFFimSpecified = false
      Me.infMunCarregaSpecified = false
      Me.infPercursoSpecified = false
      Me.dhIniViagemSpecified = false
      Me.indCanalVerdeSpecified = false
    End Sub

    '''<remarks/>
    Public Sub New(specified As Boolean)
      ' Sets all twenty flags to the same value; New(True) on an untouched object would emit every
      ' element, with enums at their zero value and null strings and arrays as they are, so values
      ' should be filled in before serializing.
      MyBase.New
      Me.cUFSpecified = specified
      Me.tpAmbSpecified = specified
      Me.tpEmitSpecified = specified
      Me.tpTranspSpecified = specified
      Me.modSpecified = specified
      Me.serieSpecified = specified
      Me.nMDFSpecified = specified
      Me.cMDFSpecified = specified
      Me.cDVSpecified = specified
      Me.modalSpecified = specified
      Me.dhEmiSpecified = specified
      Me.tpEmisSpecified = specified
      Me.procEmiSpecified = specified
      Me.verProcSpecified = specified
      Me.UFIniSpecified = specified
      Me.UFFimSpecified = specified
      Me.infMunCarregaSpecified = specified
      Me.infPercursoSpecified = specified
      Me.dhIniViagemSpecified = specified
      Me.indCanalVerdeSpecified = specified
    End Sub

    '''<remarks/>
    Public Property cUF() As Enumeradores.TCodUfIBGE
      Get
        ' Returns whatever was stored, including the enum's zero value when nothing was ever
        ' assigned; the getter does not consult cUFSpecified.
        Return Me._cUF
      End Get
      Set(value As Enumeradores.TCodUfIBGE)
        ' Assigning a value does not turn on cUFSpecified; the two are independent, and either may
        ' be set first.
        Me._cUF = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cUFSpecified() As Boolean
      Get
        ' XmlIgnore keeps this flag out of the XML itself; the serializer only reads it to decide
        ' whether cUF is written.
        Return Me._cUFSpecified
      End Get
      Set(value As Boolean)
        ' On reading, the serializer sets this to True when a cUF element is present, which lets
        ' callers tell an absent element from one holding the zero value.
        Me._cUFSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property tpAmb() As Enumeradores.TAmb
      Get
        Return Me._tpAmb
      End Get
      Set(value As Enumeradores.TAmb)
        Me._tpAmb = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpAmbSpecified() As Boolean
      Get
        Return Me._tpAmbSpecified
      End Get
      Set(value As Boolean)
        Me._tpAmbSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property tpEmit() As Enumeradores.TEmit
      Get
        Return Me._tpEmit
      End Get
      Set(value As Enumeradores.TEmit)
        Me._tpEmit = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpEmitSpecified() As Boolean
      Get
        Return Me._tpEmitSpecified
      End Get
      Set(value As Boolean)
        Me._tpEmitSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property tpTransp() As Enumeradores.TTransp
      Get
        Return Me._tpTransp
      End Get
      Set(value As Enumeradores.TTransp)
        Me._tpTransp = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpTranspSpecified() As Boolean
      Get
        Return Me._tpTranspSpecified
      End Get
      Set(value As Boolean)
        Me._tpTranspSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property [mod]() As Enumeradores.TModMD
      Get
        ' Square brackets escape the keyword so the property, and hence the element name, stays
        ' mod.
        Return Me._mod
      End Get
      Set(value As Enumeradores.TModMD)
        Me._mod = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modSpecified() As Boolean
      Get
        Return Me._modSpecified
      End Get
      Set(value As Boolean)
        Me._modSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property serie() As String
      Get
        Return Me._serie
      End Get
      Set(value As String)
        ' No length or character checks happen here; a value the schema rejects is still stored
        ' and serialized.
        Me._serie = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property serieSpecified() As Boolean
      Get
        Return Me._serieSpecified
      End Get
      Set(value As Boolean)
        Me._serieSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property nMDF() As String
      Get
        Return Me._nMDF
      End Get
      Set(value As String)
        ' nMDF is a String, so leading zeros or padding survive exactly as assigned.
        Me._nMDF = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nMDFSpecified() As Boolean
      Get
        Return Me._nMDFSpecified
      End Get
      Set(value As Boolean)
        Me._nMDFSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property cMDF() As String
      Get
        Return Me._cMDF
      End Get
      Set(value As String)
        Me._cMDF = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cMDFSpecified() As Boolean
      Get
        Return Me._cMDFSpecified
      End Get
      Set(value As Boolean)
        Me._cMDFSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property cDV() As String
      Get
        Return Me._cDV
      End Get
      Set(value As String)
        Me._cDV = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cDVSpecified() As Boolean
      Get
        Return Me._cDVSpecified
      End Get
      Set(value As Boolean)
        Me._cDVSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property modal() As Enumeradores.TModalMD
      Get
        Return Me._modal
      End Get
      Set(value As Enumeradores.TModalMD)
        Me._modal = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modalSpecified() As Boolean
      Get
        Return Me._modalSpecified
      End Get
      Set(value As Boolean)
        Me._modalSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property dhEmi() As String
      Get
        Return Me._dhEmi
      End Get
      Set(value As String)
        ' Stored verbatim; on reading, the element text is kept as is, without parsing it as a
        ' date.
        Me._dhEmi = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dhEmiSpecified() As Boolean
      Get
        Return Me._dhEmiSpecified
      End Get
      Set(value As Boolean)
        Me._dhEmiSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property tpEmis() As Enumeradores.TMDFeInfMDFeIdeTpEmis
      Get
        Return Me._tpEmis
      End Get
      Set(value As Enumeradores.TMDFeInfMDFeIdeTpEmis)
        ' Like the other enum values, this is written through the enum's own XML mapping, not
        ' through any conversion in this class.
        Me._tpEmis = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpEmisSpecified() As Boolean
      Get
        Return Me._tpEmisSpecified
      End Get
      Set(value As Boolean)
        Me._tpEmisSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property procEmi() As Enumeradores.TMDFeInfMDFeIdeProcEmi
      Get
        Return Me._procEmi
      End Get
      Set(value As Enumeradores.TMDFeInfMDFeIdeProcEmi)
        Me._procEmi = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property procEmiSpecified() As Boolean
      Get
        Return Me._procEmiSpecified
      End Get
      Set(value As Boolean)
        Me._procEmiSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property verProc() As String
      Get
        Return Me._verProc
      End Get
      Set(value As String)
        Me._verProc = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property verProcSpecified() As Boolean
      Get
        Return Me._verProcSpecified
      End Get
      Set(value As Boolean)
        Me._verProcSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property UFIni() As Enumeradores.TUf
      Get
        Return Me._UFIni
      End Get
      Set(value As Enumeradores.TUf)
        Me._UFIni = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property UFIniSpecified() As Boolean
      Get
        Return Me._UFIniSpecified
      End Get
      Set(value As Boolean)
        Me._UFIniSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property UFFim() As Enumeradores.TUf
      Get
        Return Me._UFFim
      End Get
      Set(value As Enumeradores.TUf)
        Me._UFFim = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property UFFimSpecified() As Boolean
      Get
        Return Me._UFFimSpecified
      End Get
      Set(value As Boolean)
        Me._UFFimSpecified = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infMunCarrega")>
    Public Property infMunCarrega() As TMDFeInfMDFeIdeInfMunCarrega()
      Get
        ' Returns the stored array itself, so changing its items changes this object's content.
        Return Me._infMunCarrega
      End Get
      Set(value As TMDFeInfMDFeIdeInfMunCarrega())
        ' Keeps the caller's array reference; later edits to that array by the caller also show up
        ' when this object is serialized.
        Me._infMunCarrega = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infMunCarregaSpecified() As Boolean
      Get
        ' One flag covers the whole sequence: when False no infMunCarrega element is written,
        ' whatever the array holds.
        Return Me._infMunCarregaSpecified
      End Get
      Set(value As Boolean)
        Me._infMunCarregaSpecified = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infPercurso")>
    Public Property infPercurso() As TMDFeInfMDFeIdeInfPercurso()
      Get
        ' Because of XmlElementAttribute, each array item becomes its own infPercurso element
        ' placed directly in ide, with no wrapping element, in array order.
        Return Me._infPercurso
      End Get
      Set(value As TMDFeInfMDFeIdeInfPercurso())
        Me._infPercurso = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infPercursoSpecified() As Boolean
      Get
        Return Me._infPercursoSpecified
      End Get
      Set(value As Boolean)
        Me._infPercursoSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property dhIniViagem() As String
      Get
        Return Me._dhIniViagem
      End Get
      Set(value As String)
        ' Plain string like dhEmi; the caller must supply the formatted text before serializing.
        Me._dhIniViagem = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dhIniViagemSpecified() As Boolean
      Get
        ' Left False by both constructors unless New(True) is used, so this optional element is
        ' omitted by default.
        Return Me._dhIniViagemSpecified
      End Get
      Set(value As Boolean)
        Me._dhIniViagemSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property indCanalVerde() As Enumeradores.TMDFeInfMDFeIdeIndCanalVerde
      Get
        Return Me._indCanalVerde
      End Get
      Set(value As Enumeradores.TMDFeInfMDFeIdeIndCanalVerde)
        ' Enum value is meaningful in the output only once indCanalVerdeSpecified is True.
        Me._indCanalVerde = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property indCanalVerdeSpecified() As Boolean
      Get
        Return Me._indCanalVerdeSpecified
      End Get
      Set(value As Boolean)
        Me._indCanalVerdeSpecified = value
      End Set
    End Property

  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
  Public Class TMDFeInfMDFeIdeInfMunCarrega

    ''' <summary>
    ''' Each infMunCarrega entry carries two strings with their own flags; each one appears in the
    ''' output only when its flag is True.
    ''' </summary>
    Private _cMunCarrega As String

    Private _cMunCarregaSpecified As Boolean

    Private _xMunCarrega As String

    Private _xMunCarregaSpecified As Boolean

    '''<remarks/>
    Public Sub New()
      ' Used by XmlSerializer for every item it reads into the parent's infMunCarrega array, so
      ' each item starts with both flags False.
      MyBase.New
      Me.cMunCarregaSpecified = false
      Me.xMunCarregaSpecified = false
    End Sub

    '''<remarks/>
    Public Sub New(specified As Boolean)
      MyBase.New
      ' New(True) is the shorter way to build an item whose two strings will both be written.
      Me.cMunCarregaSpecified = specified
      Me.xMunCarregaSpecified = specified
    End Sub

    '''<remarks/>
    Public Property cMunCarrega() As String
      Get
        Return Me._cMunCarrega
      End Get
      Set(value As String)
        Me._cMunCarrega = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cMunCarregaSpecified() As Boolean
      Get
        Return Me._cMunCarregaSpecified
      End Get
      Set(value As Boolean)
        Me._cMunCarregaSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property xMunCarrega() As String
      Get
        Return Me._xMunCarrega
      End Get
      Set(value As String)
        Me._xMunCarrega = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xMunCarregaSpecified() As Boolean
      Get
        Return Me._xMunCarregaSpecified
      End Get
      Set(value As Boolean)
        Me._xMunCarregaSpecified = value
      End Set
    End Property

  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
  Public Class TMDFeInfMDFeIdeInfPercurso

    ''' <summary>
    ''' Single value per route entry; a list of states is built as an array of these objects on the
    ''' parent.
    ''' </summary>
    Private _UFPer As Enumeradores.TUf

    Private _UFPerSpecified As Boolean

    '''<remarks/>
    Public Sub New()
      MyBase.New
      Me.UFPerSpecified = false
    End Sub

    '''<remarks/>
    Public Sub New(specified As Boolean)
      MyBase.New
      ' With only one flag, New(True) is equivalent to creating the object and then setting
      ' UFPerSpecified.
      Me.UFPerSpecified = specified
    End Sub

    '''<remarks/>
    Public Property UFPer() As Enumeradores.TUf
      Get
        Return Me._UFPer
      End Get
      Set(value As Enumeradores.TUf)
        Me._UFPer = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property UFPerSpecified() As Boolean
      Get
        Return Me._UFPerSpecified
      End Get
      Set(value As Boolean)
        Me._UFPerSpecified = value
      End Set
    End Property

  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
  Public Class TMDFeInfMDFeProdPred

    ''' <summary>
    ''' Four optional strings, each with its own flag; none is parsed or checked here.
    ''' </summary>
    Private _tpCarga As String

    Private _tpCargaSpecified As Boolean

    Private _xProd As String

    Private _xProdSpecified As Boolean

    Private _cEAN As String

    Private _cEANSpecified As Boolean

    Private _NCM As String

    Private _NCMSpecified As Boolean

    '''<remarks/>
    Public Sub New()
      MyBase.New
      Me.tpCargaSpecified = false
      Me.xProdSpecified = false
      Me.cEANSpecified = false
      Me.NCMSpecified = false
    End Sub

    '''<remarks/>
    Public Sub New(specified As Boolean)
      MyBase.New
      ' Sets all four flags together; cEAN and NCM are then written even if left null, so set
      ' False for any value not supplied.
      Me.tpCargaSpecified = specified
      Me.xProdSpecified = specified
      Me.cEANSpecified = specified
      Me.NCMSpecified = specified
    End Sub

    '''<remarks/>
    Public Property tpCarga() As String
      Get
        Return Me._tpCarga
      End Get
      Set(value As String)
        Me._tpCarga = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpCargaSpecified() As Boolean
      Get
        Return Me._tpCargaSpecified
      End Get
      Set(value As Boolean)
        Me._tpCargaSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property xProd() As String
      Get
        Return Me._xProd
      End Get
      Set(value As String)
        Me._xProd = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xProdSpecified() As Boolean
      Get
        Return Me._xProdSpecified
      End Get
      Set(value As Boolean)
        Me._xProdSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property cEAN() As String
      Get
        Return Me._cEAN
      End Get
      Set(value As String)
        Me._cEAN = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cEANSpecified() As Boolean
      Get
        Return Me._cEANSpecified
      End Get
      Set(value As Boolean)
        Me._cEANSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property NCM() As String
      Get
        Return Me._NCM
      End Get
      Set(value As String)
        Me._NCM = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property NCMSpecified() As Boolean
      Get
        Return Me._NCMSpecified
      End Get
      Set(value As Boolean)
        Me._NCMSpecified = value
      End Set
    End Property

  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
  Public Class TMDFeInfMDFeProdPredInfLotacao

    ''' <summary>
    ''' Holds a nested object rather than a simple value; its own flags decide which of its inner
    ''' elements are written.
    ''' </summary>
    Private _infLocalCarrega As TMDFeInfMDFeProdPredInfLotacaoInfLocalCarrega

    Private _infLocalCarregaSpecified As Boolean

    Private _infLocalDescarrega As TMDFeInfMDFeProdPredInfLotacaoInfLocalDescarrega

    Private _infLocalDescarregaSpecified As Boolean

    '''<remarks/>
    Public Sub New()
      MyBase.New
      ' Both nested places start omitted, even if objects are assigned later.
      Me.infLocalCarregaSpecified = false
      Me.infLocalDescarregaSpecified = false
    End Sub

    '''<remarks/>
    Public Sub New(specified As Boolean)
      MyBase.New
      Me.infLocalCarregaSpecified = specified
      Me.infLocalDescarregaSpecified = specified
    End Sub

    '''<remarks/>
    Public Property infLocalCarrega() As TMDFeInfMDFeProdPredInfLotacaoInfLocalCarrega
      Get
        ' Returns the stored reference, so the nested object can be filled in place after
        ' assignment.
        Return Me._infLocalCarrega
      End Get
      Set(value As TMDFeInfMDFeProdPredInfLotacaoInfLocalCarrega)
        ' Storing an object does not make it appear; infLocalCarregaSpecified must also be True.
        Me._infLocalCarrega = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infLocalCarregaSpecified() As Boolean
      Get
        Return Me._infLocalCarregaSpecified
      End Get
      Set(value As Boolean)
        Me._infLocalCarregaSpecified = value
      End Set
    End Property

    '''<remarks/>
    Public Property infLocalDescarrega() As TMDFeInfMDFeProdPredInfLotacaoInfLocalDescarrega
      Get
        ' Independent of infLocalCarrega: either place can be written or omitted on its own.
        Return Me._infLocalDescarrega
      End Get
      Set(value As TMDFeInfMDFeProdPredInfLotacaoInfLocalDescarrega)
        Me._infLocalDescarrega = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infLocalDescarregaSpecified() As Boolean
      Get
        Return Me._infLocalDescarregaSpecified
      End Get
      Set(value As Boolean)
        Me._infLocalDescarregaSpecified = value
      End Set
    End Property

  End Class

  '''<remarks/>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
  System.SerializableAttribute(),
  System.Diagnostics.DebuggerStepThroughAttribute(),
  System.ComponentModel.DesignerCategoryAttribute("code"),
  System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
  Public Class TMDFeInfMDFeSupl

    ''' <summary>
    ''' Holds the QR code content as a plain string; this class neither builds nor checks it.
    ''' </summary>
    Private _qrCodMDFe As String

    Private _qrCodMDFeSpecified As Boolean

    '''<remarks/>
    Public Sub New()
      MyBase.New
      ' Starts False, so a new supplementary block writes no qrCodMDFe until the flag is set.
      Me.qrCodMDFeSpecified = false
    End Sub

    '''<remarks/>
    Public Sub New(specified As Boolean)
      MyBase.New
      Me.qrCodMDFeSpecified = specified
    End Sub

    '''<remarks/>
    Public Property qrCodMDFe() As String
      Get
        Return Me._qrCodMDFe
      End Get
      Set(value As String)
        ' Text is stored unchanged; any escaping it needs happens during XML serialization, not
        ' here.
        Me._qrCodMDFe = value
      End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qrCodMDFeSpecified() As Boolean
      Get
        Return Me._qrCodMDFeSpecified
      End Get
      Set(value As Boolean)
        ' Setting True with a null qrCodMDFe leaves the outcome to the serializer's handling of
        ' null strings, so assign the text first.
        Me._qrCodMDFeSpecified = value
      End Set
    End Property

  End Class

End Namespace
