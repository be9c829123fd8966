' Defines the objects that XmlSerializer maps to and from the contributor-information event XML: a
' Reinf root holding evtInfoContri and an XML-DSig Signature, with nested classes for the event
' body, identification and info block. Most members have a paired Boolean ...Specified property,
' which is kept out of the XML itself. XmlSerializer reads that flag to decide whether to write
' the member and sets it when reading one in. Every constructor sets its flags to False, so a new
' object writes only what the caller marks as specified. The info block's Item takes its element
' name from the runtime type stored in it.
Namespace EFDREINF.Eventos.Classes.Contribuinte

''' <summary>
''' Serialized as the document root in the event schema's namespace. AnonymousType means the class
''' name is never used as an XML type name.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v2_01_02"),  _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v2_01_02", IsNullable:=false)>  _
Public Class Reinf
    
    ''' <summary>
    ''' Created by the constructor, so it is never Nothing on a new Reinf, but it is written only
    ''' after evtInfoContriSpecified is set True.
    ''' </summary>
    Private _evtInfoContri As ReinfEvtInfoContri
    
    ''' <summary>
    ''' Written in the XML-DSig namespace. Having no Specified flag, it is emitted whenever it is
    ''' not Nothing.
    ''' </summary>
    Private _Signature As Certificado.SignatureType
    
    Private _evtInfoContriSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me._evtInfoContri = New ReinfEvtInfoContri()
        ' The child exists but the flag starts False, so a Reinf serialized straight after
        ' construction carries no evtInfoContri element.
        Me.evtInfoContriSpecified = false
    End Sub
    
    Public Property evtInfoContri() As ReinfEvtInfoContri
        Get
            Return Me._evtInfoContri
        End Get
        Set
            Me._evtInfoContri = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As Certificado.SignatureType
        Get
            Return Me._Signature
        End Get
        Set
            Me._Signature = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer pairs it with evtInfoContri
    ''' through the Specified name suffix.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property evtInfoContriSpecified() As Boolean
        Get
            Return Me._evtInfoContriSpecified
        End Get
        Set
            Me._evtInfoContriSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Event body with the event identification, the contributor identification, the info block and an
''' id attribute. The constructor only clears the flags and leaves ideEvento, ideContri and
''' infoContri as Nothing, so the caller creates each child before filling it.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContri
    
    Private _ideEvento As Tipos.TIdeEvento
    
    Private _ideEventoSpecified As Boolean
    
    Private _ideContri As Tipos.TIdeContribuinte
    
    Private _ideContriSpecified As Boolean
    
    Private _infoContri As ReinfEvtInfoContriInfoContri
    
    Private _infoContriSpecified As Boolean
    
    Private _id As String
    
    Private _idSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.ideEventoSpecified = false
        Me.ideContriSpecified = false
        Me.infoContriSpecified = false
        Me.idSpecified = false
    End Sub
    
    ''' <summary>
    ''' Uses the shared Tipos.TIdeEvento type. The ReinfEvtInfoContriIdeEvento class in this file is
    ''' a different type and cannot be assigned here.
    ''' </summary>
    Public Property ideEvento() As Tipos.TIdeEvento
        Get
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set
            Me._ideEventoSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Likewise typed Tipos.TIdeContribuinte, so a ReinfEvtInfoContriIdeContri instance cannot be
    ''' stored here.
    ''' </summary>
    Public Property ideContri() As Tipos.TIdeContribuinte
        Get
            Return Me._ideContri
        End Get
        Set
            Me._ideContri = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = value
        End Set
    End Property
    
    Public Property infoContri() As ReinfEvtInfoContriInfoContri
        Get
            Return Me._infoContri
        End Get
        Set
            Me._infoContri = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoContriSpecified() As Boolean
        Get
            Return Me._infoContriSpecified
        End Get
        Set
            Me._infoContriSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Written as an XML attribute of schema type ID rather than as an element, and only when
    ''' idSpecified is True. Leaving the flag False drops the attribute even if id holds text.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set
            Me._id = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idSpecified() As Boolean
        Get
            Return Me._idSpecified
        End Get
        Set
            Me._idSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Inscription pair with tpInsc as an unsigned number and nrInsc as text, each with its own flag.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriIdeContri
    
    Private _tpInsc As UInteger
    
    Private _tpInscSpecified As Boolean
    
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.tpInscSpecified = false
        Me.nrInscSpecified = false
    End Sub
    
    ''' <summary>
    ''' UInteger defaults to 0, so the flag is the only way to tell an unset tpInsc from a real
    ''' zero. For example, tpInsc = 1 with tpInscSpecified False writes nothing.
    ''' </summary>
    Public Property tpInsc() As UInteger
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property
    
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property
    
    ''' <summary>
    ''' For a string member the flag still rules: a filled nrInsc is omitted while this stays False.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Environment, emission process and process version of an event, each gated by its own flag.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriIdeEvento
    
    Private _tpAmb As UInteger
    
    Private _tpAmbSpecified As Boolean
    
    Private _procEmi As UInteger
    
    Private _procEmiSpecified As Boolean
    
    Private _verProc As String
    
    Private _verProcSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.tpAmbSpecified = false
        Me.procEmiSpecified = false
        Me.verProcSpecified = false
    End Sub
    
    ''' <summary>
    ''' A value type like tpInsc: a tpAmb left at 0 and unflagged is omitted, while setting
    ''' tpAmbSpecified True writes the 0.
    ''' </summary>
    Public Property tpAmb() As UInteger
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' procEmi follows the same rule; any UInteger is accepted here, with no range check on
    ''' assignment.
    ''' </summary>
    Public Property procEmi() As UInteger
        Get
            Return Me._procEmi
        End Get
        Set
            Me._procEmi = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set
            Me._procEmiSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' No length or format is checked on assignment; the string set here is written once
    ''' verProcSpecified is True.
    ''' </summary>
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set
            Me._verProc = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set
            Me._verProcSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps the single choice between inclusion, alteration and exclusion data for the contributor
''' record.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContri
    
    Private _Item As Object
    
    Private _ItemSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.ItemSpecified = false
    End Sub
    
    ''' <summary>
    ''' XmlSerializer picks the element name from Item's runtime type; for example, a
    ''' ReinfEvtInfoContriInfoContriAlteracao becomes alteracao. On reading, Item receives an
    ''' instance of the type mapped to the element found. Assigning an object of any other type
    ''' makes serialization throw InvalidOperationException.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtInfoContriInfoContriInclusao)),  _
     Global.System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtInfoContriInfoContriAlteracao)),  _
     Global.System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtInfoContriInfoContriExclusao))>  _
    Public Property Item() As Object
        Get
            Return Me._Item
        End Get
        Set
            Me._Item = value
        End Set
    End Property
    
    ''' <summary>
    ''' Item is emitted only when this is True, so assigning Item alone is not enough to produce the
    ''' choice element.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemSpecified() As Boolean
        Get
            Return Me._ItemSpecified
        End Get
        Set
            Me._ItemSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Alteration data: the validity period being changed, the new registration data and an optional
''' new validity, each gated by its own flag.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriAlteracao
    
    Private _idePeriodo As Tipos.TIdePeriodo
    
    Private _idePeriodoSpecified As Boolean
    
    Private _infoCadastro As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
    
    Private _infoCadastroSpecified As Boolean
    
    Private _novaValidade As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
    
    Private _novaValidadeSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.idePeriodoSpecified = false
        Me.infoCadastroSpecified = false
        Me.novaValidadeSpecified = false
    End Sub
    
    ''' <summary>
    ''' Typed Tipos.TIdePeriodo, so the ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo class below
    ''' cannot be assigned here.
    ''' </summary>
    Public Property idePeriodo() As Tipos.TIdePeriodo
        Get
            Return Me._idePeriodo
        End Get
        Set
            Me._idePeriodo = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property idePeriodoSpecified() As Boolean
        Get
            Return Me._idePeriodoSpecified
        End Get
        Set
            Me._idePeriodoSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Starts as Nothing; the caller creates it and sets infoCadastroSpecified True for the new
    ''' data to appear.
    ''' </summary>
    Public Property infoCadastro() As ReinfEvtInfoContriInfoContriAlteracaoInfoCadastro
        Get
            Return Me._infoCadastro
        End Get
        Set
            Me._infoCadastro = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoCadastroSpecified() As Boolean
        Get
            Return Me._infoCadastroSpecified
        End Get
        Set
            Me._infoCadastroSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Stays Nothing unless assigned, and is omitted while novaValidadeSpecified is False even when
    ''' an object is assigned.
    ''' </summary>
    Public Property novaValidade() As ReinfEvtInfoContriInfoContriAlteracaoNovaValidade
        Get
            Return Me._novaValidade
        End Get
        Set
            Me._novaValidade = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property novaValidadeSpecified() As Boolean
        Get
            Return Me._novaValidadeSpecified
        End Get
        Set
            Me._novaValidadeSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Validity start and end are kept as plain strings. No date parsing, format check or check that
''' fimValid follows iniValid happens in this class.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 Global.System.SerializableAttribute(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code")>  _
Public Class ReinfEvtInfoContriInfoContriAlteracaoIdePeriodo
    
    Private _iniValid As String
    
    Private _iniValidSpecified As Boolean
    
    Private _fimValid As String
    
    Private _fimValidSpecified As Boolean
    
    Public Sub New()
        MyBase.New
        Me.iniValidSpecified = false
        Me.fimValidSpecified = false
    End Sub
    
    ''' <summary>
    ''' Written exactly as given once iniValidSpecified is True.
    ''' </summary>
    Public Property iniValid() As String
        Get
            Return Me._iniValid
        End Get
        Set
            Me._iniValid = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property iniValidSpecified() As Boolean
        Get
            Return Me._iniValidSpecified
        End Get
        Set
            Me._iniValidSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Starts as Nothing. With fimValidSpecified left False, the period is written with only
    ''' iniValid.
    ''' </summary>
    Public Property fimValid() As String
        Get
            Return Me._fimValid
        End Get
        Set
            Me._fimValid = value
        End Set
    End Property
    
    <Global.System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fimValidSpecified() As Boolean
        Get
            Return Me._fimValidSpecified
        End Get
        Set
            ' Reading XML that contains fimValid sets this flag back to True, so a round trip
            ' keeps the end of validity.
            Me._fimValidSpecified = value
        End Set
    End Property
End Class

End Namespace
