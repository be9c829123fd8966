' Maps the EFD-Reinf batch-submission XML (envioLoteEventos v2_01_01 namespace) onto classes for
' XmlSerializer. Reinf is the root and holds one ReinfLoteEventos, whose list of TArquivoReinf is
' written as repeated evento elements. ReinfEnvioLoteEventos carries contributor and transmitter
' identification, a nested batch and a grupo attribute. XmlSerializer pairs each of those four
' members with a Boolean property named after it plus "Specified", and writes the member only
' while that flag is True. The constructors create the nested batch and list and set every flag to
' True, so output includes these parts unless the caller clears them.
Imports Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos

Namespace EFDREINF.Comunicacao.v2_1_1.EnvioLote

#Region "Evento não assíncrono"
    ''' <summary>
    ''' Root of the synchronous batch message. loteEventos is created up front, so a new instance
    ''' already writes an empty loteEventos element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_01"), _
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_01", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Setting this to Nothing through the setter leaves the root with no loteEventos child in
        ''' the output.
        ''' </summary>
        Private loteEventosField As ReinfLoteEventos

        Public Sub New()
            MyBase.New()
            Me.loteEventosField = New ReinfLoteEventos()
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
        Public Property loteEventos() As ReinfLoteEventos
            Get
                Return Me.loteEventosField
            End Get
            Set(ByVal value As ReinfLoteEventos)
                Me.loteEventosField = value
            End Set
        End Property
    End Class

    Public Class ReinfEnvioLoteEventos

        ''' <summary>
        ''' Written out in full because this file imports Comunicacao.Tipos, not
        ''' Eventos.Classes.Tipos.
        ''' </summary>
        Private _ideContribuinte As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte

        ''' <summary>
        ''' The serializer checks this flag by name before writing ideContribuinte. It sets the flag
        ''' to True when it reads the element, but never clears it. Because the constructor already
        ''' starts it at True, reading a message without ideContribuinte still leaves the flag True.
        ''' </summary>
        Private _ideContribuinteSpecified As Boolean

        ''' <summary>
        ''' TIdeTransmissor resolves through the Comunicacao.Tipos import, unlike ideContribuinte.
        ''' </summary>
        Private _ideTransmissor As TIdeTransmissor

        Private _ideTransmissorSpecified As Boolean

        ''' <summary>
        ''' This field is not created in the constructor, so evento stays Nothing until set. While
        ''' it is Nothing, no evento element is written even though its flag is True.
        ''' </summary>
        Private _evento As ReinfLoteEventos

        ''' <summary>
        ''' This one field backs both eventosSpecified and eventoSpecified, so setting either
        ''' property changes the other.
        ''' </summary>
        Private _eventosSpecified As Boolean

        Private _grupo As Integer

        Private _grupoSpecified As Boolean

        ''' <summary>
        ''' Every flag starts True. For grupo this means a new instance writes grupo="0" until a
        ''' value is set or grupoSpecified is set to False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._ideContribuinteSpecified = True
            Me._ideTransmissorSpecified = True
            Me._eventosSpecified = True
            Me._grupoSpecified = True
        End Sub

        Public Property ideContribuinte() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me._ideContribuinte
            End Get
            Set(ByVal value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte)
                Me._ideContribuinte = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML while the serializer still consults it by
        ''' name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContribuinteSpecified() As Boolean
            Get
                Return Me._ideContribuinteSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContribuinteSpecified = value
            End Set
        End Property

        Public Property ideTransmissor() As TIdeTransmissor
            Get
                Return Me._ideTransmissor
            End Get
            Set(ByVal value As TIdeTransmissor)
                Me._ideTransmissor = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideTransmissorSpecified() As Boolean
            Get
                Return Me._ideTransmissorSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideTransmissorSpecified = value
            End Set
        End Property

        Public Property evento() As ReinfLoteEventos
            Get
                Return Me._evento
            End Get
            Set(ByVal value As ReinfLoteEventos)
                Me._evento = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs flags with members by exact name, and no member here is called
        ''' eventos. This property therefore only reads and writes the flag shared with
        ''' eventoSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property eventosSpecified() As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._eventosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is the property the serializer matches to evento. Setting it to False drops the
        ''' evento element even when evento holds a batch.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property eventoSpecified() As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._eventosSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute, not a child element. As an Integer, the value read back must
        ''' fit Int32.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property grupo() As Integer
            Get
                Return Me._grupo
            End Get
            Set(ByVal value As Integer)
                Me._grupo = value
            End Set
        End Property

        ''' <summary>
        ''' grupo is an Integer and can never be Nothing, so this flag is the only way to leave the
        ''' grupo attribute out. Without it, an unset grupo is still written as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property grupoSpecified() As Boolean
            Get
                Return Me._grupoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._grupoSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_01")> _
    Public Class ReinfLoteEventos

        ''' <summary>
        ''' Never Nothing after construction unless replaced through the setter. Items are written
        ''' as repeated evento elements, and an empty list writes none.
        ''' </summary>
        Private eventoField As System.Collections.Generic.List(Of TArquivoReinf)

        ''' <summary>
        ''' This flag is the one paired with the evento list below. It starts True, so the list is
        ''' written whenever it has items.
        ''' </summary>
        Private _eventoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.eventoField = New System.Collections.Generic.List(Of TArquivoReinf)()
            ' eventoSpecified pairs with evento, so setting it to False drops every evento element
            ' even when the list has items.
            Me._eventoSpecified = True
        End Sub

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)> _
        Public Property evento() As System.Collections.Generic.List(Of TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal value As System.Collections.Generic.List(Of TArquivoReinf))
                ' Assigning Nothing here writes no evento elements, the same as an empty list.
                ' Callers that read the list afterwards must then handle Nothing.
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
#End Region

End Namespace
