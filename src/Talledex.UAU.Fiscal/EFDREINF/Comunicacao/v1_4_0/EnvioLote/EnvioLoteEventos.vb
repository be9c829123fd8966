' Maps the envioLoteEventos batch request to classes that XmlSerializer turns into XML. Reinf is
' the root element and always owns a ReinfLoteEventos, whose evento list becomes the repeated
' evento elements of the batch. ReinfEnvioLoteEventos is a separate holder for contributor,
' transmitter, batch and a grupo attribute. Its Specified flags are switched on by the
' constructor, so every member that is not Nothing is written. To build a request, create a Reinf,
' add items to loteEventos.evento, and serialize the root.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v1_4_0.EnvioLote

    ''' <summary>
    ''' The root element has no ElementName, so it is named after the class, Reinf, in the
    ''' envioLoteEventos v1_04_00 namespace. AnonymousType keeps the class name out of the XML as a
    ''' type name.
    ''' </summary>
    <XmlRoot(Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_04_00", IsNullable:=False), Serializable(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_04_00")>
    Public Class Reinf
        Private loteEventosField As ReinfLoteEventos

        ''' <summary>
        ''' The batch is created here, so a new root serializes with a loteEventos element even
        ''' before any event is added, and callers can add events without checking for Nothing.
        ''' </summary>
        Public Sub New()
            loteEventosField = New ReinfLoteEventos
        End Sub

        <XmlElement(Order:=0)>
        Public Property loteEventos() As ReinfLoteEventos
            Get
                Return Me.loteEventosField
            End Get
            Set(ByVal Value As ReinfLoteEventos)
                Me.loteEventosField = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each value is paired with a Boolean Specified property. XmlSerializer reads that property to
    ''' decide whether the value is written, and XmlIgnore keeps the flag itself out of the XML.
    ''' </summary>
    Public Class ReinfEnvioLoteEventos


        Private _ideContribuinte As TIdeContribuinte
        Private _ideContribuinteSpecified As Boolean

        Private _ideTransmissor As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
        Private _ideTransmissorSpecified As Boolean

        Private _evento As ReinfLoteEventos
        Private _eventosSpecified As Boolean

        Private _grupo As Int32
        Private _grupoSpecified As Boolean


        ''' <summary>
        ''' All flags start True, so grupo left at 0 is still written as grupo="0". Reference
        ''' members that are Nothing write nothing, because the serializer emits no element for a
        ''' null object.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideContribuinteSpecified = True
            Me.ideTransmissorSpecified = True
            Me.eventosSpecified = True
            Me.grupoSpecified = True
        End Sub

        Public Property ideContribuinte As TIdeContribuinte
            Get
                Return Me._ideContribuinte
            End Get
            Set(ByVal Value As TIdeContribuinte)
                Me._ideContribuinte = Value
            End Set
        End Property
        <XmlIgnore()>
        Public Property ideContribuinteSpecified As Boolean
            Get
                Return Me._ideContribuinteSpecified
            End Get
            Set(ByVal Value As Boolean)
                Me._ideContribuinteSpecified = Value
            End Set
        End Property
        Public Property ideTransmissor As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
            Get
                Return Me._ideTransmissor
            End Get
            Set(ByVal Value As Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor)
                Me._ideTransmissor = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property ideTransmissorSpecified As Boolean
            Get
                Return Me._ideTransmissorSpecified
            End Get
            Set(ByVal Value As Boolean)
                Me._ideTransmissorSpecified = Value
            End Set
        End Property

        Public Property evento As ReinfLoteEventos
            Get
                Return Me._evento
            End Get
            Set(ByVal Value As ReinfLoteEventos)
                Me._evento = Value
            End Set
        End Property

        ''' <summary>
        ''' This property reads and writes the same _eventosSpecified field as eventoSpecified
        ''' below, so setting either one changes both. Only the name eventoSpecified matches the
        ''' evento property that the serializer pairs flags with.
        ''' </summary>
        <XmlIgnore()>
        Public Property eventosSpecified As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(ByVal Value As Boolean)
                Me._eventosSpecified = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property eventoSpecified As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(ByVal Value As Boolean)
                Me._eventosSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' The value is written as an attribute of the element, not as a child. Being Int32, a
        ''' missing attribute reads back as 0.
        ''' </summary>
        <XmlAttribute()>
        Public Property grupo As Int32
            Get
                Return Me._grupo
            End Get
            Set(ByVal Value As Int32)
                Me._grupo = Value
            End Set
        End Property

        <XmlIgnore()>
        Public Property grupoSpecified As Boolean
            Get
                Return Me._grupoSpecified
            End Get
            Set(ByVal Value As Boolean)
                Me._grupoSpecified = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' AnonymousType in the request namespace means the children are qualified by that namespace
    ''' and no type name is emitted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), Serializable(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_04_00")>
    Public Class ReinfLoteEventos
        Private eventoField As List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)

        Private _eventoSpecified As Boolean

        ''' <summary>
        ''' The list exists from construction, so callers can Add events directly. eventoSpecified
        ''' starts True so the list is written.
        ''' </summary>
        Public Sub New()
            eventoField = New List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
            Me.eventoSpecified = True
        End Sub

        ''' <summary>
        ''' XmlElement on a list writes one evento element per item, in list order and with no
        ''' wrapping element. An empty list writes no evento at all.
        ''' </summary>
        <XmlElement("evento", Order:=0)>
        Public Property evento As List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal Value As List(Of Global.Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf))
                Me.eventoField = Value
            End Set
        End Property

        <XmlIgnoreAttribute()>
        Public Property eventoSpecified As Boolean
            Get
                Return Me._eventoSpecified
            End Get
            Set(ByVal Value As Boolean)
                Me._eventoSpecified = Value
            End Set
        End Property
    End Class
End Namespace
