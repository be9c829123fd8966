' Describes an outgoing asynchronous batch in the envioLoteEventosAssincrono v1_00_00 namespace.
' ReinfEnvioLoteEventos carries the contributor identification and a ReinfEnvioLoteEventosEventos,
' which holds the TArquivoEnvReinf entries written as repeated evento elements. Each member has a
' companion Boolean ending in Specified and marked XmlIgnore, and XmlSerializer reads that flag to
' decide whether to write the member and sets it to True when it reads the element. The
' constructors start every flag at True, so members are written by default and a caller clears a
' flag to leave one out.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_1.EnvioLoteEventosAssincrono

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00")> _
    Public Class ReinfEnvioLoteEventos

        Private _ideContribuinte As TIdeContribuinte

        ''' <summary>
        ''' Setting this False suppresses ideContribuinte on output even when it holds a value, and
        ''' because the serializer never sets it back to False, it stays True after reading a
        ''' document that lacks the element.
        ''' </summary>
        Private _ideContribuinteSpecified As Boolean

        Private _eventos As ReinfEnvioLoteEventosEventos

        Private _eventosSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me._ideContribuinteSpecified = True
            ' eventos itself is not created here, so while it is Nothing no eventos element is
            ' written despite the True flag; assign it before serializing.
            Me._eventosSpecified = True
        End Sub

        Public Property ideContribuinte() As TIdeContribuinte
            Get
                Return Me._ideContribuinte
            End Get
            Set(ByVal value As TIdeContribuinte)
                Me._ideContribuinte = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContribuinteSpecified() As Boolean
            Get
                Return Me._ideContribuinteSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContribuinteSpecified = value
            End Set
        End Property

        Public Property eventos() As ReinfEnvioLoteEventosEventos
            Get
                Return Me._eventos
            End Get
            Set(ByVal value As ReinfEnvioLoteEventosEventos)
                Me._eventos = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property eventosSpecified() As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._eventosSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00")> _
    Public Class ReinfEnvioLoteEventosEventos

        Private eventoField As System.Collections.Generic.List(Of TArquivoEnvReinf)

        Private _eventoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' The list starts empty, an empty or Nothing list writes no evento elements, and items
            ' read from XML are appended to the list created here.
            Me.eventoField = New System.Collections.Generic.List(Of TArquivoEnvReinf)()
            Me._eventoSpecified = True
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)> _
        Public Property evento() As System.Collections.Generic.List(Of TArquivoEnvReinf)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of TArquivoEnvReinf))
                Me.eventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property eventoSpecified() As Boolean
            Get
                Return Me._eventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._eventoSpecified = value
            End Set
        End Property
    End Class

End Namespace
