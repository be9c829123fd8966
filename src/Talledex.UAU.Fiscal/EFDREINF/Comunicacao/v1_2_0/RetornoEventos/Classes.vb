' Maps the XML of the retornoEvento v1_02_00 schema namespace to objects that XmlSerializer fills
' and writes. ReinfRetornoEvento is the entry type: it holds the ideContrib block, the reception
' data, a TStatus with its occurrence list, and the receipt block, each as a child element in the
' sequence set by the Order on its property. The constructors that exist create child objects and
' lists up front, so after deserialization a missing element leaves an empty instance rather than
' Nothing. Every type is bound to the same XML namespace, so element names are matched only when
' qualified by it.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports System.ComponentModel
Imports System

Namespace EFDREINF.Comunicacao.v1_2_0.RetornoEventos
#Region "Lote / Evento  "
    ' **********************************************************************************************************************************************************
    ' Arquivo de Retorno da Recepção Consulta de Evento
    ' **********************************************************************************************************************************************************
    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00")>
    Partial Public Class ReinfRetornoEvento

        ''' <summary>
        ''' Order 0 to 3 fixes the written sequence ideContrib, dadosRecepcaoEvento, status,
        ''' dadosReciboEntrega; XmlSerializer rejects a class where only some element members carry
        ''' Order, so any element property added here needs its own Order value.
        ''' </summary>
        Private ideContribField As TIdeContribuinte

        Private dadosRecepcaoEventoField As TDadosRecepcaoEvento

        Private statusField As TStatus

        Private dadosReciboEntregaField As TDadosReciboEntrega

        ''' <summary>
        ''' Written as an attribute of the element rather than as a child; DataType ID maps it to
        ''' xs:ID, whose lexical form is an NCName.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' XmlSerializer runs this constructor first and replaces a child through its setter only
        ''' when that element is present, so code reading status or dadosRecepcaoEvento after
        ''' deserialization gets an empty object, not Nothing, when the response omits it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.dadosReciboEntregaField = New TDadosReciboEntrega()
            Me.statusField = New TStatus()
            Me.dadosRecepcaoEventoField = New TDadosRecepcaoEvento()
            Me.ideContribField = New TIdeContribuinte()
        End Sub

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property ideContrib() As TIdeContribuinte
            Get
                Return Me.ideContribField
            End Get
            Set(value As TIdeContribuinte)
                Me.ideContribField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=1)>
        Public Property dadosRecepcaoEvento() As TDadosRecepcaoEvento
            Get
                Return Me.dadosRecepcaoEventoField
            End Get
            Set(value As TDadosRecepcaoEvento)
                Me.dadosRecepcaoEventoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=2)>
        Public Property status() As TStatus
            Get
                Return Me.statusField
            End Get
            Set(value As TStatus)
                Me.statusField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=3)>
        Public Property dadosReciboEntrega() As TDadosReciboEntrega
            Get
                Return Me.dadosReciboEntregaField
            End Get
            Set(value As TDadosReciboEntrega)
                Me.dadosReciboEntregaField = value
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
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00", IsNullable:=True)>
    Partial Public Class TDadosRecepcaoEvento

        ''' <summary>
        ''' Date is a value type, so when dhProcessamento is absent from the XML it stays at
        ''' Date.MinValue rather than Nothing; it is read and written as xs:dateTime.
        ''' </summary>
        Private dhProcessamentoField As Date

        ''' <summary>
        ''' This and the following string fields stay Nothing when their element is absent; Order 0
        ''' to 4 writes them as dhProcessamento, tipoEvento, idEvento, hash, nrRecibo.
        ''' </summary>
        Private tipoEventoField As String

        Private idEventoField As String

        Private hashField As String

        Private nrReciboField As String

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property dhProcessamento() As Date
            Get
                Return Me.dhProcessamentoField
            End Get
            Set(value As Date)
                Me.dhProcessamentoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=1)>
        Public Property tipoEvento() As String
            Get
                Return Me.tipoEventoField
            End Get
            Set(value As String)
                Me.tipoEventoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=2)>
        Public Property idEvento() As String
            Get
                Return Me.idEventoField
            End Get
            Set(value As String)
                Me.idEventoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=3)>
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set(value As String)
                Me.hashField = value
            End Set
        End Property

        '''<remarks/>
        <XmlElementAttribute(Order:=4)>
        Public Property nrRecibo() As String
            Get
                Return Me.nrReciboField
            End Get
            Set(value As String)
                Me.nrReciboField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00", IsNullable:=True)>
    Partial Public Class TDadosReciboEntrega

        ''' <summary>
        ''' Stays Nothing when numeroRecibo is absent, although the TDadosReciboEntrega object
        ''' holding it still exists because the ReinfRetornoEvento constructor creates it.
        ''' </summary>
        Private numeroReciboField As String

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property numeroRecibo() As String
            Get
                Return Me.numeroReciboField
            End Get
            Set(value As String)
                Me.numeroReciboField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00", IsNullable:=True)>
    Partial Public Class TRegistroOcorrencias

        ''' <summary>
        ''' XmlElement on a list, unlike XmlArray, writes each item as a sibling ocorrencias element
        ''' directly under this type's element with no wrapper; two items give two consecutive
        ''' ocorrencias elements, and reading adds one entry per element found.
        ''' </summary>
        Private ocorrenciasField As List(Of TRegistroOcorrenciasOcorrencias)

        ''' <summary>
        ''' Created here so ocorrencias is an empty list, not Nothing, when no occurrence element
        ''' arrives.
        ''' </summary>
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
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00")>
    Partial Public Class TRegistroOcorrenciasOcorrencias

        ''' <summary>
        ''' DataType integer on a String property keeps the value as its text, so
        ''' &lt;tipo&gt;1&lt;/tipo&gt; becomes "1" and callers must convert it themselves if they
        ''' need a number.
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
     XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00", IsNullable:=True)>
    Partial Public Class TStatus

        ''' <summary>
        ''' The first element is named cdRetorno here, while the TStatus of the retornoLoteEventos
        ''' namespace uses cdStatus, so the two classes do not read each other's XML despite sharing
        ''' a name.
        ''' </summary>
        Private cdRetornoField As String

        Private descRetornoField As String

        ''' <summary>
        ''' Unlike TRegistroOcorrencias, XmlArray wraps the items in a dadosRegistroOcorrenciaEvento
        ''' element with each item named ocorrencias; IsNullable False on the item means a Nothing
        ''' entry is skipped when writing instead of producing an xsi:nil element.
        ''' </summary>
        Private dadosRegistroOcorrenciaEventoField As List(Of TRegistroOcorrenciasOcorrencias)

        ''' <summary>
        ''' Pre-creating the list keeps dadosRegistroOcorrenciaEvento non-Nothing when the wrapper
        ''' element is absent, so callers can iterate it without a null check.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.dadosRegistroOcorrenciaEventoField = New List(Of TRegistroOcorrenciasOcorrencias)()
        End Sub

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property cdRetorno() As String
            Get
                Return Me.cdRetornoField
            End Get
            Set(value As String)
                Me.cdRetornoField = value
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
        Public Property dadosRegistroOcorrenciaEvento() As List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.dadosRegistroOcorrenciaEventoField
            End Get
            Set(value As List(Of TRegistroOcorrenciasOcorrencias))
                Me.dadosRegistroOcorrenciaEventoField = value
            End Set
        End Property
    End Class
#End Region

End Namespace
