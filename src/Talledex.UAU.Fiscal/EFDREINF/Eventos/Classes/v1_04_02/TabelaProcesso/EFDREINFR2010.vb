' Maps the XML of a process-table event to objects for XmlSerializer. Reinf is the root, bound to
' its schema namespace, and holds one ReinfEvtTabProcesso plus an optional signature.
' ReinfEvtTabProcesso carries the event and taxpayer identification, the process data and an id
' attribute. ReinfEvtTabProcessoInfoProcesso holds one of an inclusion, change or removal object,
' chosen by its runtime type. Below the root, each value is paired with an XmlIgnore'd Specified
' flag that starts False and gates whether the serializer writes it, so building an event means
' filling objects top-down and setting each flag along the way.
Option Strict Off

Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_04_02.TabelaProcesso
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v1_04_00"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v1_04_00", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Created together with the root, so a new Reinf already has an event object to fill; if
        ''' it is set to Nothing, the serializer leaves the evtTabProcesso element out.
        ''' </summary>
        Private _evtTabProcesso As New ReinfEvtTabProcesso

        ''' <summary>
        ''' Has no Specified flag: the serializer writes the signature only when it is not Nothing.
        ''' Its element goes in the XML digital signature namespace rather than the event's, so it
        ''' must be filled with a signature built over the event before serializing.
        ''' </summary>
        Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

        '''<remarks/>
        Public Property evtTabProcesso() As ReinfEvtTabProcesso
            Get
                Return Me._evtTabProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcesso)
                Me._evtTabProcesso = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcesso

        ''' <summary>
        ''' The property types are the shared TIdeEvento and TIdeContribuinte, so these are the
        ''' objects to assign here; their own members and flags decide what appears inside the two
        ''' elements.
        ''' </summary>
        Private _ideEvento As TIdeEvento

        Private _ideEventoSpecified As Boolean

        Private _ideContri As TIdeContribuinte

        Private _ideContriSpecified As Boolean

        ''' <summary>
        ''' Starts as Nothing; even when it is assigned, nothing is written unless
        ''' infoProcessoSpecified is also True.
        ''' </summary>
        Private _infoProcesso As ReinfEvtTabProcessoInfoProcesso

        Private _infoProcessoSpecified As Boolean

        ''' <summary>
        ''' Written as an attribute named id on this element, not as a child element. DataType ID
        ''' types it as an XML ID, and idSpecified gates the attribute the same way the other flags
        ''' gate elements.
        ''' </summary>
        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' With all four flags False, a fresh instance serializes as an empty evtTabProcesso
        ''' element with no id attribute.
        ''' </summary>
        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoProcessoSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As TIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As TIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        Public Property infoProcesso() As ReinfEvtTabProcessoInfoProcesso
            Get
                Return Me._infoProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcesso)
                Me._infoProcesso = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property infoProcessoSpecified() As Boolean
            Get
                Return Me._infoProcessoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcessoSpecified = value
            End Set
        End Property

        <XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoIdeContri

        ''' <summary>
        ''' UInteger allows 0 through 4294967295, and zero is also the unset default, so
        ''' tpInscSpecified alone decides whether the value appears.
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        ''' <summary>
        ''' Kept as text, so any leading zeros in the number survive, and it is written exactly as
        ''' stored with no format check.
        ''' </summary>
        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so the element carries neither child until a caller sets them.
        ''' </summary>
        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoIdeEvento

        ''' <summary>
        ''' tpAmb and procEmi are UIntegers defaulting to 0, and, as with the contributor type, only
        ''' their flags make a zero appear in the XML.
        ''' </summary>
        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        ''' <summary>
        ''' Free text written verbatim when verProcSpecified is True.
        ''' </summary>
        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' Clears the three flags, so a new instance writes no children.
        ''' </summary>
        Public Sub New()
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoInfoProcesso

        ''' <summary>
        ''' Typed as Object so one property can hold any one of the three choices. The serializer
        ''' picks the element name from the runtime type through the XmlElement attributes: a
        ''' ReinfEvtTabProcessoInfoProcessoAlteracao is written as alteracao, and an alteracao
        ''' element read back becomes that type. An object of any other type makes serialization
        ''' fail.
        ''' </summary>
        Private _Item As Object

        ''' <summary>
        ''' Must be set True alongside Item; otherwise infoProcesso is written with no child even
        ''' when Item holds an object.
        ''' </summary>
        Private _ItemSpecified As Boolean

        ''' <summary>
        ''' Only the flag is set; Item stays Nothing until a caller chooses one of the three types.
        ''' </summary>
        Public Sub New()
            Me.ItemSpecified = False
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtTabProcessoInfoProcessoInclusao)),
         System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtTabProcessoInfoProcessoAlteracao)),
         System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtTabProcessoInfoProcessoExclusao))>
        Public Property Item() As Object
            Get
                Return Me._Item
            End Get
            Set(ByVal value As Object)
                Me._Item = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemSpecified() As Boolean
            Get
                Return Me._ItemSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItemSpecified = value
            End Set
        End Property
    End Class
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoInfoProcessoAlteracao

        ''' <summary>
        ''' The two children are gated separately, so a change can be written with ideProcesso alone
        ''' by leaving novaValidadeSpecified False, and both stay Nothing until assigned.
        ''' </summary>
        Private _ideProcesso As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso

        Private _ideProcessoSpecified As Boolean

        ''' <summary>
        ''' TPeriodoValidade controls its own contents; this class only decides, through
        ''' novaValidadeSpecified, whether the element is written at all.
        ''' </summary>
        Private _novaValidade As TPeriodoValidade

        Private _novaValidadeSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an alteracao element built without setting them serializes
        ''' empty.
        ''' </summary>
        Public Sub New()
            Me.ideProcessoSpecified = False
            Me.novaValidadeSpecified = False
        End Sub

        '''<remarks/>
        Public Property ideProcesso() As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso
            Get
                Return Me._ideProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcessoInfoProcessoAlteracaoIdeProcesso)
                Me._ideProcesso = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideProcessoSpecified() As Boolean
            Get
                Return Me._ideProcessoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideProcessoSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property novaValidade() As TPeriodoValidade
            Get
                Return Me._novaValidade
            End Get
            Set(ByVal value As TPeriodoValidade)
                Me._novaValidade = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property novaValidadeSpecified() As Boolean
            Get
                Return Me._novaValidadeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._novaValidadeSpecified = value
            End Set
        End Property
    End Class


End Namespace
