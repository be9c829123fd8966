' Maps the batch return XML of the retornoLoteEventos v1_03_00 namespace, with the same shape as
' the v1_02_00 batch return but bound to this namespace. Reinf is the root and holds one
' ReinfRetornoLoteEventos with ideTransmissor, status, retornoEventos and an id attribute.
' retornoEventos collects one TArquivoReinf per evento element, and each one keeps the event's
' content as a raw XmlElement. Constructors create each child object and list up front, so absent
' elements leave empty instances instead of Nothing.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports System.ComponentModel
Imports System


Namespace EFDREINF.Comunicacao.v1_3_0.RetornoLoteEventos

#Region "Arquivo de Retorno de envio Lote de Eventos Reinf"

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00", IsNullable:=False)>
    Partial Public Class Reinf

        ''' <summary>
        ''' The root is bound to the v1_03_00 namespace, so a document whose Reinf root is in the
        ''' v1_02_00 namespace does not match this class and XmlSerializer throws when deserializing
        ''' it.
        ''' </summary>
        Private retornoLoteEventosField As ReinfRetornoLoteEventos

        Public Sub New()
            MyBase.New()
            Me.retornoLoteEventosField = New ReinfRetornoLoteEventos()
        End Sub

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property retornoLoteEventos() As ReinfRetornoLoteEventos
            Get
                Return Me.retornoLoteEventosField
            End Get
            Set(value As ReinfRetornoLoteEventos)
                Me.retornoLoteEventosField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00")>
    Partial Public Class ReinfRetornoLoteEventos

        ''' <summary>
        ''' Order 0 to 2 writes ideTransmissor, status and retornoEventos in that sequence; because
        ''' Order is in use, any element property added here must carry an Order as well.
        ''' </summary>
        Private ideTransmissorField As TIdeTransmissor

        Private statusField As TStatus

        Private retornoEventosField As ReinfRetornoLoteEventosRetornoEventos

        Private idField As String

        ''' <summary>
        ''' With every child created here, Reinf.retornoLoteEventos.retornoEventos.evento.Count is 0
        ''' rather than a null reference error when the response has no retornoEventos element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.retornoEventosField = New ReinfRetornoLoteEventosRetornoEventos()
            Me.statusField = New TStatus()
            Me.ideTransmissorField = New TIdeTransmissor()
        End Sub

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property ideTransmissor() As TIdeTransmissor
            Get
                Return Me.ideTransmissorField
            End Get
            Set(value As TIdeTransmissor)
                Me.ideTransmissorField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=1)>
        Public Property status() As TStatus
            Get
                Return Me.statusField
            End Get
            Set(value As TStatus)
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=2)>
        Public Property retornoEventos() As ReinfRetornoLoteEventosRetornoEventos
            Get
                Return Me.retornoEventosField
            End Get
            Set(value As ReinfRetornoLoteEventosRetornoEventos)
                Me.retornoEventosField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00")>
    Partial Public Class ReinfRetornoLoteEventosRetornoEventos

        ''' <summary>
        ''' Flat list with no wrapper: each evento element under retornoEventos is one entry, so two
        ''' evento elements give Count = 2.
        ''' </summary>
        Private eventoField As List(Of TArquivoReinf)

        Public Sub New()
            MyBase.New()
            Me.eventoField = New List(Of TArquivoReinf)()
        End Sub

        '''<remarks/>
        <XmlElementAttribute("evento", Order:=0)>
        Public Property evento() As List(Of TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(value As List(Of TArquivoReinf))
                Me.eventoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00", IsNullable:=True)>
    Partial Public Class TArquivoReinf

        ''' <summary>
        ''' Holds the child element of evento as raw XML, whatever its namespace, so the per-event
        ''' content is not typed here and the caller has to parse it; it stays Nothing when evento
        ''' has no child element.
        ''' </summary>
        Private anyField As System.Xml.XmlElement

        ''' <summary>
        ''' An attribute on the evento element itself, typed xs:ID, separate from the wrapped
        ''' content.
        ''' </summary>
        Private idField As String

        '''<remarks/>
        <XmlAnyElementAttribute(Order:=0)>
        Public Property Any() As System.Xml.XmlElement
            Get
                Return Me.anyField
            End Get
            Set(value As System.Xml.XmlElement)
                Me.anyField = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00", IsNullable:=True)>
    Partial Public Class TIdeTransmissor

        ''' <summary>
        ''' The element name is IdTransmissor, spelled exactly as the property; XML names are
        ''' case-sensitive, so renaming the property changes the element it reads.
        ''' </summary>
        Private idTransmissorField As String

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property IdTransmissor() As String
            Get
                Return Me.idTransmissorField
            End Get
            Set(value As String)
                Me.idTransmissorField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00", IsNullable:=True)>
    Partial Public Class TRegistroOcorrencias

        ''' <summary>
        ''' Sibling ocorrencias elements map to list entries without a wrapper; creating the list in
        ''' the constructor keeps it empty, not Nothing, when no occurrence arrives.
        ''' </summary>
        Private ocorrenciasField As List(Of TRegistroOcorrenciasOcorrencias)

        Public Sub New()
            MyBase.New()
            Me.ocorrenciasField = New List(Of TRegistroOcorrenciasOcorrencias)()
        End Sub

        '''<remarks/>
        <XmlElementAttribute("ocorrencias", Order:=0)>
        Public Property ocorrencias() As List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.ocorrenciasField
            End Get
            Set(value As List(Of TRegistroOcorrenciasOcorrencias))
                Me.ocorrenciasField = value
            End Set
        End Property
    End Class

#End Region

End Namespace
