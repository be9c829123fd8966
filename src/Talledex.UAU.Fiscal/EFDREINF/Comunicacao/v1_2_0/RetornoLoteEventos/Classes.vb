' Maps the batch return XML of the retornoLoteEventos v1_02_00 namespace. Reinf is the root
' element and holds one ReinfRetornoLoteEventos, which carries the ideTransmissor block, a TStatus
' with cdStatus, descRetorno and an occurrence list, and retornoEventos with one TArquivoReinf per
' evento element. Each TArquivoReinf keeps the content of its evento as one raw XmlElement plus
' its id, so that content is not mapped to typed classes here. Constructors create child objects
' and lists first, so elements missing from the XML leave empty instances rather than Nothing.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports System.ComponentModel
Imports System


Namespace EFDREINF.Comunicacao.v1_2_0.RetornoLoteEventos

#Region "Arquivo de Retorno de envio Lote de Eventos Reinf"

    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00", IsNullable:=False)>
    Partial Public Class Reinf

        ''' <summary>
        ''' IsNullable False on the root means no xsi:nil root is written; the nested content is
        ''' reached only through retornoLoteEventos.
        ''' </summary>
        Private retornoLoteEventosField As ReinfRetornoLoteEventos

        ''' <summary>
        ''' Because this constructor creates ReinfRetornoLoteEventos and that constructor creates
        ''' TStatus, Reinf.retornoLoteEventos.status yields an empty TStatus, not a null reference
        ''' error, even when the document has no retornoLoteEventos element.
        ''' </summary>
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
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00")>
    Partial Public Class ReinfRetornoLoteEventos

        ''' <summary>
        ''' Order 0 to 2 writes ideTransmissor, status and retornoEventos in that sequence, with id
        ''' carried as an attribute of the retornoLoteEventos element itself.
        ''' </summary>
        Private ideTransmissorField As TIdeTransmissor

        Private statusField As TStatus

        Private retornoEventosField As ReinfRetornoLoteEventosRetornoEventos

        Private idField As String

        ''' <summary>
        ''' Each child is created here, so a document with only a status element still gives a
        ''' non-Nothing ideTransmissor and an empty evento list under retornoEventos.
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
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00")>
    Partial Public Class ReinfRetornoLoteEventosRetornoEventos

        ''' <summary>
        ''' Each evento element becomes one list entry with no wrapper around the group: three
        ''' sibling evento elements give evento.Count = 3, and an empty list writes no evento
        ''' element at all.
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
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00", IsNullable:=True)>
    Partial Public Class TArquivoReinf

        ''' <summary>
        ''' XmlAnyElement on a single XmlElement takes the child element of evento as raw XML,
        ''' whatever namespace it uses, so the caller must read or deserialize that content itself;
        ''' Any stays Nothing when evento has no child element.
        ''' </summary>
        Private anyField As System.Xml.XmlElement

        ''' <summary>
        ''' Read from the evento element's own attribute, not from the wrapped content, and typed as
        ''' xs:ID.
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
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00", IsNullable:=True)>
    Partial Public Class TIdeTransmissor

        ''' <summary>
        ''' With no name given, the element is named IdTransmissor exactly as the property is
        ''' spelled; XmlSerializer matches names case-sensitively, so renaming the property changes
        ''' the element it expects.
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
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00", IsNullable:=True)>
    Partial Public Class TRegistroOcorrencias

        ''' <summary>
        ''' A flat list of sibling ocorrencias elements as in the retornoEvento namespace, but bound
        ''' to the retornoLoteEventos namespace, so the two TRegistroOcorrencias classes do not
        ''' match each other's elements.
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

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00")>
    Partial Public Class TRegistroOcorrenciasOcorrencias

        ''' <summary>
        ''' Same shape as the per-event occurrence class: tipo is xs:integer held as text, followed
        ''' by localizacaoErroAviso, codigo and descricao in Order 1 to 3, each Nothing when its
        ''' element is absent.
        ''' </summary>
        Private tipoField As String

        Private localizacaoErroAvisoField As String

        Private codigoField As String

        Private descricaoField As String

        '''<remarks/>
        <XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(value As String)
                Me.tipoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=1)>
        Public Property localizacaoErroAviso() As String
            Get
                Return Me.localizacaoErroAvisoField
            End Get
            Set(value As String)
                Me.localizacaoErroAvisoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=2)>
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(value As String)
                Me.codigoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=3)>
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set(value As String)
                Me.descricaoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_02_00", IsNullable:=True)>
    Partial Public Class TStatus

        ''' <summary>
        ''' Named cdStatus here, not cdRetorno; a response that uses the other name leaves this
        ''' field Nothing, because XmlSerializer skips elements it does not map.
        ''' </summary>
        Private cdStatusField As String

        Private descRetornoField As String

        ''' <summary>
        ''' The occurrences sit inside a dadosRegistroOcorrenciaLote wrapper with each item named
        ''' ocorrencias; because IsNullable is False, Nothing items are skipped on write.
        ''' </summary>
        Private dadosRegistroOcorrenciaLoteField As List(Of TRegistroOcorrenciasOcorrencias)

        ''' <summary>
        ''' Pre-created so a status without the wrapper element still exposes an empty list that can
        ''' be iterated.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.dadosRegistroOcorrenciaLoteField = New List(Of TRegistroOcorrenciasOcorrencias)()
        End Sub

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property cdStatus() As String
            Get
                Return Me.cdStatusField
            End Get
            Set(value As String)
                Me.cdStatusField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=1)>
        Public Property descRetorno() As String
            Get
                Return Me.descRetornoField
            End Get
            Set(value As String)
                Me.descRetornoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlArrayAttribute(Order:=2),
         XmlArrayItemAttribute("ocorrencias", IsNullable:=False)>
        Public Property dadosRegistroOcorrenciaLote() As List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.dadosRegistroOcorrenciaLoteField
            End Get
            Set(value As List(Of TRegistroOcorrenciasOcorrencias))
                Me.dadosRegistroOcorrenciaLoteField = value
            End Set
        End Property
    End Class

#End Region


End Namespace
