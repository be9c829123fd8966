' Models, for XmlSerializer, an event on a process table rooted at the Reinf class. Reinf is the
' document root in the event's schema namespace and holds the event plus an optional XML-DSig
' Signature. ReinfEvtTabProcesso carries the identification blocks, the process information and an
' id attribute. ReinfEvtTabProcessoInfoProcesso holds one of three child objects, and the object's
' runtime type decides which element name is written. Each ...Specified flag starts False and must
' be set True for its value to appear.
Namespace EFDREINF.Eventos.Classes.v1_05_01.TabelaProcesso
    ''' <summary>
    ''' The XmlRoot and XmlType attributes place the root element and its type in the event's schema
    ''' namespace. AnonymousType means the type has no named schema type of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 Global.System.SerializableAttribute(), _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
 Global.System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v1_05_01"), _
 Global.System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTabProcesso/v1_05_01", IsNullable:=False)> _
    Public Class Reinf

        Private _evtTabProcesso As ReinfEvtTabProcesso

        ''' <summary>
        ''' While this is Nothing the serializer writes no Signature element, so an unsigned
        ''' document simply lacks it.
        ''' </summary>
        Private _Signature As Certificado.SignatureType

        Public Sub New()
            MyBase.New()
            ' Only the event is created up front, so a new Reinf starts with an event object to
            ' fill in. Signature stays Nothing until it is assigned.
            Me._evtTabProcesso = New ReinfEvtTabProcesso
        End Sub

        Public Property evtTabProcesso() As ReinfEvtTabProcesso
            Get
                Return Me._evtTabProcesso
            End Get
            Set(ByVal value As ReinfEvtTabProcesso)
                Me._evtTabProcesso = value
            End Set
        End Property

        ''' <summary>
        ''' Puts the Signature element in the XML-DSig namespace instead of the event's namespace.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event body. Unlike Reinf, its constructor creates no child objects: ideEvento, ideContri and
    ''' infoProcesso start as Nothing and must each be assigned as well as flagged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcesso

        Private _ideEvento As Tipos.TIdeEvento

        Private _ideEventoSpecified As Boolean

        Private _ideContri As Tipos.TIdeContribuinte

        Private _ideContriSpecified As Boolean

        Private _infoProcesso As ReinfEvtTabProcessoInfoProcesso

        Private _infoProcessoSpecified As Boolean

        Private _id As String

        Private _idSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoProcessoSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As Tipos.TIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As Tipos.TIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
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

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoProcessoSpecified() As Boolean
            Get
                Return Me._infoProcessoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcessoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an XML attribute, not an element, and only when idSpecified is True. DataType
        ''' ID makes it an xs:ID, which must be an XML name (it cannot start with a digit) and must
        ''' be unique within the document. Nothing in this class produces that value, so the caller
        ''' must supply it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Contributor identification with a numeric tpInsc and a text nrInsc. The event body above
    ''' types its ideContri as Tipos.TIdeContribuinte, not as this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoIdeContri

        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Identification fields here are UInteger, where the association event uses Byte for tpAmb and
    ''' procEmi. The event body above takes Tipos.TIdeEvento for its ideEvento.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoIdeEvento

        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtTabProcessoInfoProcesso

        Private _Item As Object

        Private _ItemSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Item starts as Nothing and its flag starts off, so until both are set the three
            ' possible child elements produce no output.
            Me.ItemSpecified = False
        End Sub

        ''' <summary>
        ''' The serializer picks the element name from the runtime type of Item; for example, a
        ''' ReinfEvtTabProcessoInfoProcessoExclusao is written as exclusao. An object of any type
        ''' other than the three listed makes serialization throw an InvalidOperationException. On
        ''' reading, the element name found decides which of the three types is created.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtTabProcessoInfoProcessoAlteracao)), _
 Global.System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtTabProcessoInfoProcessoExclusao)), _
 Global.System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtTabProcessoInfoProcessoInclusao))> _
        Public Property Item() As Object
            Get
                Return Me._Item
            End Get
            Set(ByVal value As Object)
                Me._Item = value
            End Set
        End Property

        ''' <summary>
        ''' Must be set True as well as assigning Item, or the chosen element is left out.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemSpecified() As Boolean
            Get
                Return Me._ItemSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ItemSpecified = value
            End Set
        End Property
    End Class

End Namespace
