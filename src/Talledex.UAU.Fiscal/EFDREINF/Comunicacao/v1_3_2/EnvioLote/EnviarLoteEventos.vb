' Builds the object tree that XmlSerializer turns into an envioLoteEventos v1_03_02 batch. Reinf
' is the root, and its loteEventos holds a list of TArquivoReinf written as repeated evento
' elements. Constructors create each child object and list, so a caller can go from New Reinf
' straight to loteEventos.evento.Add without null checks. ReinfEnvioLoteEventos carries
' identification, a group number and a ReinfLoteEventos, plus flags that decide which of those
' members are written. All flags start True, so every member is emitted unless a caller clears
' one.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_3_2.EnvioLote

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_03_02"),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_03_02", IsNullable:=false)>  _
Public Class Reinf
    
    Private loteEventosField As ReinfLoteEventos
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property loteEventos() As ReinfLoteEventos
        Get
            Return Me.loteEventosField
        End Get
        Set
            Me.loteEventosField = value
        End Set
    End Property

    Public Sub New()
        MyBase.New
        ' Pre-creating the batch means a new root always serializes a loteEventos element, even
        ' before any event is added.
        Me.loteEventosField = New ReinfLoteEventos
    End Sub
End Class

''' <summary>
''' Has no XmlType or XmlRoot attributes, unlike the other two classes here, so none of its members
''' is tied to the envioLoteEventos namespace.
''' </summary>
Public Class ReinfEnvioLoteEventos
    
    Private _ideContribuinte As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
    
    Private _ideContribuinteSpecified As Boolean
    
    Private _ideTransmissor As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
    
    Private _ideTransmissorSpecified As Boolean
    
    Private _evento As ReinfLoteEventos
    
    Private _eventosSpecified As Boolean
    
    Private _grupo As Integer
    
    Private _grupoSpecified As Boolean
    
    Public Property ideContribuinte() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
        Get
            Return Me._ideContribuinte
        End Get
        Set
            Me._ideContribuinte = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer pairs a Boolean named after a member plus Specified with that member: False
    ''' omits the element on write, and a read sets the flag True when the element is found.
    ''' XmlIgnore keeps the flag itself out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideContribuinteSpecified() As Boolean
        Get
            Return Me._ideContribuinteSpecified
        End Get
        Set
            Me._ideContribuinteSpecified = value
        End Set
    End Property
    
    Public Property ideTransmissor() As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
        Get
            Return Me._ideTransmissor
        End Get
        Set
            Me._ideTransmissor = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideTransmissorSpecified() As Boolean
        Get
            Return Me._ideTransmissorSpecified
        End Get
        Set
            Me._ideTransmissorSpecified = value
        End Set
    End Property
    
    Public Property evento() As ReinfLoteEventos
        Get
            Return Me._evento
        End Get
        Set
            Me._evento = value
        End Set
    End Property
    
    ''' <summary>
    ''' This flag controls evento only through ShouldSerializeevento below, which returns it.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eventosSpecified() As Boolean
        Get
            Return Me._eventosSpecified
        End Get
        Set
            Me._eventosSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer calls ShouldSerialize followed by the member name before writing that member;
    ''' returning False leaves the evento element out.
    ''' </summary>
    Public Function ShouldSerializeevento() As Boolean
        Return Me._eventosSpecified
    End Function
    
    ''' <summary>
    ''' Written as an XML attribute; because the constructor sets grupoSpecified to True, an unset
    ''' group is written as grupo="0".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property grupo() As Integer
        Get
            Return Me._grupo
        End Get
        Set
            Me._grupo = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property grupoSpecified() As Boolean
        Get
            Return Me._grupoSpecified
        End Get
        Set
            Me._grupoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Setting every flag True here means a freshly built object writes all four members; a caller
    ''' suppresses one by setting its flag False after construction.
    ''' </summary>
    Public Sub New()
        Me.ideContribuinteSpecified = True
        Me.ideTransmissorSpecified = True
        Me.eventosSpecified = True
        Me.grupoSpecified = True
    End Sub
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_03_02")> _
Public Class ReinfLoteEventos

    Private eventoField As Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)

    Private _eventoSpecified As Boolean

    ''' <summary>
    ''' XmlElement on a list without XmlArray writes each item as a sibling evento element with no
    ''' wrapper, so three events give three evento elements directly under loteEventos.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)> _
    Public Property evento() As Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
        Get
            Return Me.eventoField
        End Get
        Set
            Me.eventoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eventoSpecified() As Boolean
        Get
            Return Me._eventoSpecified
        End Get
        Set
            Me._eventoSpecified = value
        End Set
    End Property

    Public Sub New()
        Me.eventoField = New Generic.List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
        ' With the flag True the list is always considered for output, but an empty list still
        ' writes no evento elements.
        Me.eventoSpecified = True
    End Sub

End Class
End Namespace
