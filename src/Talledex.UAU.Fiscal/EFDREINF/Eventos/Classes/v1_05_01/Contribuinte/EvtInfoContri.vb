' Describes the contributor-information event as an object tree that XmlSerializer writes as XML
' in the evtInfoContribuinte v1_05_01 namespace. Reinf is the document root and holds the event
' plus an XML digital signature. The event holds its identification blocks, an id attribute and an
' infoContri block, and infoContri carries at most one inclusion, change or removal object. Each
' property has a Boolean Specified flag that decides whether it is written and that
' deserialization sets when the element or attribute is present. Constructors clear every flag, so
' callers must set both the value and its flag.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_05_01.Contribuinte

    ''' <summary>
    ''' The attributes make XmlSerializer name the root element Reinf in the schema namespace and
    ''' never write it as a nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, _
         Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v1_05_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoContribuinte/v1_05_01", _
         IsNullable:=False)> _
    Public Class Reinf

        Private _evtInfoContri As ReinfEvtInfoContri

        Private _Signature As Certificado.SignatureType

        ''' <summary>
        ''' The event object is created up front so callers can fill it at once.
        ''' evtInfoContriSpecified is still left False, so a fresh Reinf serializes to an empty root
        ''' until that flag is set.
        ''' </summary>
        Public Sub New()
            Me._evtInfoContri = New ReinfEvtInfoContri()
            Me.evtInfoContriSpecified = False
        End Sub

        Public Property evtInfoContri() As ReinfEvtInfoContri
            Get
                Return Me._evtInfoContri
            End Get
            Set(value As ReinfEvtInfoContri)
                Me._evtInfoContri = value
            End Set
        End Property

        ''' <summary>
        ''' Placed in the xmldsig namespace and has no Specified flag, so it is written whenever it
        ''' holds an object and left out while it is Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(value As Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property evtInfoContriSpecified() As Boolean

    End Class


    ''' <summary>
    ''' The event body. ideEvento and ideContri use the TIdeEvento and TIdeContribuinte types
    ''' imported from Tipos, and infoContri carries the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContri

        Private _ideEvento As TIdeEvento

        Private _ideContri As TIdeContribuinte

        Private _infoContri As ReinfEvtInfoContriInfoContri

        Private _id As String

        ''' <summary>
        ''' All four flags start False, including idSpecified, so the id attribute is left off until
        ''' the caller sets it.
        ''' </summary>
        Public Sub New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoContriSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As TIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(value As TIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean

        Public Property ideContri() As TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(value As TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean


        Public Property infoContri() As ReinfEvtInfoContriInfoContri
            Get
                Return Me._infoContri
            End Get
            Set(value As ReinfEvtInfoContriInfoContri)
                Me._infoContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property infoContriSpecified() As Boolean


        ''' <summary>
        ''' Written as an XML attribute of the event element, not as a child element, with schema
        ''' data type ID.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean


    End Class

    ''' <summary>
    ''' Inscription type and number. tpInsc is numeric and starts at 0, so only tpInscSpecified
    ''' separates an unset type from 0, while nrInsc is a string and keeps its digits as given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriIdeContri

        Private _tpInsc As UInteger

        Private _nrInsc As String

        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean

    End Class

    ''' <summary>
    ''' Emitting-process values. tpAmb and procEmi are UInteger, so negative values cannot be
    ''' assigned, and each value is written only when its flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriIdeEvento

        Private _tpAmb As UInteger

        Private _procEmi As UInteger

        Private _verProc As String

        Public Sub New()
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean

        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean

        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean

    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtInfoContriInfoContri
        ''' <summary>
        ''' Typed as Object because it may hold any one of three operation classes. Readers must
        ''' test its runtime type with TypeOf before using it.
        ''' </summary>
        Private _Item As Object

        Public Sub New()
            Me.ItemSpecified = False
        End Sub

        ''' <summary>
        ''' XmlSerializer names the element inclusao, alteracao or exclusao according to the runtime
        ''' type of Item, and on reading builds the type that matches the element name. An object of
        ''' any other type cannot be serialized. Example: assigning New
        ''' ReinfEvtInfoContriInfoContriExclusao() with ItemSpecified True writes an exclusao
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("inclusao", GetType(ReinfEvtInfoContriInfoContriInclusao)), _
         System.Xml.Serialization.XmlElementAttribute("alteracao", GetType(ReinfEvtInfoContriInfoContriAlteracao)), _
         System.Xml.Serialization.XmlElementAttribute("exclusao", GetType(ReinfEvtInfoContriInfoContriExclusao))> _
        Public Property Item() As Object
            Get
                Return Me._Item
            End Get
            Set(value As Object)
                Me._Item = value
            End Set
        End Property

        ''' <summary>
        ''' Controls the choice element as a whole, whichever of the three types Item holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ItemSpecified() As Boolean


    End Class


End Namespace
