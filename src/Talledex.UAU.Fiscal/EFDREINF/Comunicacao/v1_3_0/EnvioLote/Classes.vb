' Maps the batch sending XML of the envioLoteEventos v1_03_00 namespace. Reinf is the root and
' holds one ReinfLoteEventos, whose evento list takes Tipos.TArquivoReinf entries, each written as
' its own evento element. ReinfEnvioLoteEventos is a separate holder of ideContribuinte,
' ideTransmissor, an evento batch and a grupo attribute, each paired with a Specified flag that
' starts True.
Imports System.CodeDom.Compiler
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports System.ComponentModel
Imports System
Imports System.Collections.Generic

Namespace EFDREINF.Comunicacao.v1_3_0.EnvioLote
#Region "Arquivo de Importação de Envio Lote de Eventos Reinf"

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_03_00"),
     XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_03_00", IsNullable:=False)>
    Partial Public Class Reinf

        Private loteEventosField As ReinfLoteEventos

        ''' <summary>
        ''' Creating ReinfLoteEventos here lets a caller add events through Reinf.loteEventos.evento
        ''' straight away, without building the nested object first.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.loteEventosField = New ReinfLoteEventos()
        End Sub

        '''<remarks/>
        <XmlElementAttribute(Order:=0)>
        Public Property loteEventos() As ReinfLoteEventos
            Get
                Return Me.loteEventosField
            End Get
            Set(value As ReinfLoteEventos)
                Me.loteEventosField = value
            End Set
        End Property
    End Class

    Partial Public Class ReinfEnvioLoteEventos

        Private _ideContribuinte As TIdeContribuinte

        ''' <summary>
        ''' XmlSerializer treats a public Boolean named after a member plus Specified as the switch
        ''' for writing that member, and XmlIgnore keeps the flags themselves out of the XML.
        ''' </summary>
        Private _ideContribuinteSpecified As Boolean

        Private _ideTransmissor As Tipos.TIdeTransmissor

        Private _ideTransmissorSpecified As Boolean

        Private _evento As ReinfLoteEventos

        ''' <summary>
        ''' _eventosSpecified backs both eventosSpecified and eventoSpecified, so setting either
        ''' changes both; only the name eventoSpecified matches the member evento under the
        ''' Specified rule.
        ''' </summary>
        Private _eventosSpecified As Boolean

        ''' <summary>
        ''' grupo is a value-type attribute, so with grupoSpecified left True an unset grupo is
        ''' still written as grupo="0"; setting grupoSpecified to False omits the attribute.
        ''' </summary>
        Private _grupo As Integer

        Private _grupoSpecified As Boolean

        ''' <summary>
        ''' All flags start True, so each member is written whenever it is not Nothing; a caller
        ''' sets a flag to False to leave that element or attribute out.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideContribuinteSpecified = True
            Me.ideTransmissorSpecified = True
            Me.eventosSpecified = True
            Me.grupoSpecified = True
        End Sub

        '''<remarks/>
        Public Property ideContribuinte() As TIdeContribuinte
            Get
                Return Me._ideContribuinte
            End Get
            Set(value As TIdeContribuinte)
                Me._ideContribuinte = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnoreAttribute()>
        Public Property ideContribuinteSpecified() As Boolean
            Get
                Return Me._ideContribuinteSpecified
            End Get
            Set(value As Boolean)
                Me._ideContribuinteSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property ideTransmissor() As Tipos.TIdeTransmissor
            Get
                Return Me._ideTransmissor
            End Get
            Set(value As Tipos.TIdeTransmissor)
                Me._ideTransmissor = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnoreAttribute()>
        Public Property ideTransmissorSpecified() As Boolean
            Get
                Return Me._ideTransmissorSpecified
            End Get
            Set(value As Boolean)
                Me._ideTransmissorSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property evento() As ReinfLoteEventos
            Get
                Return Me._evento
            End Get
            Set(value As ReinfLoteEventos)
                Me._evento = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnoreAttribute()>
        Public Property eventosSpecified() As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(value As Boolean)
                Me._eventosSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnoreAttribute()>
        Public Property eventoSpecified() As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(value As Boolean)
                Me._eventosSpecified = value
            End Set
        End Property

        '''<remarks/>
        <XmlAttributeAttribute()>
        Public Property grupo() As Integer
            Get
                Return Me._grupo
            End Get
            Set(value As Integer)
                Me._grupo = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnoreAttribute()>
        Public Property grupoSpecified() As Boolean
            Get
                Return Me._grupoSpecified
            End Get
            Set(value As Boolean)
                Me._grupoSpecified = value
            End Set
        End Property

    End Class

    '''<remarks/>
    <GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     SerializableAttribute(),
     DesignerCategoryAttribute("code"),
     XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v1_03_00")>
    Partial Public Class ReinfLoteEventos

        ''' <summary>
        ''' Each entry is written as its own evento element under loteEventos with no wrapper, in
        ''' list order; adding two TArquivoReinf objects gives two consecutive evento elements.
        ''' </summary>
        Private eventoField As List(Of Tipos.TArquivoReinf)

        Private _eventoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.eventoField = New List(Of Tipos.TArquivoReinf)()
            ' Left True so the evento elements are written; setting eventoSpecified to False
            ' suppresses all of them at once, even when the list has entries.
            Me.eventoSpecified = True
        End Sub

        '''<remarks/>
        <XmlElementAttribute("evento", Order:=0)>
        Public Property evento() As List(Of Tipos.TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(value As List(Of Tipos.TArquivoReinf))
                Me.eventoField = value
            End Set
        End Property

        '''<remarks/>
        <XmlIgnoreAttribute()>
        Public Property eventoSpecified() As Boolean
            Get
                Return Me._eventoSpecified
            End Get
            Set(value As Boolean)
                Me._eventoSpecified = value
            End Set
        End Property

    End Class


#End Region

End Namespace
