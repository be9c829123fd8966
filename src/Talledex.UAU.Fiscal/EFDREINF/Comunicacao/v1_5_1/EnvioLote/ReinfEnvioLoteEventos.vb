' Describes a batch submission document as classes that XmlSerializer writes to XML and reads
' back. Reinf is the root element in the envioLoteEventos namespace and owns one ReinfLoteEventos,
' whose list of TArquivoReinf is written as repeated evento elements. ReinfEnvioLoteEventos is a
' separate holder for contribuinte and transmissor identification, a ReinfLoteEventos and a grupo
' attribute, each paired with a Boolean flag that decides whether the member is written.
' Constructors turn every flag on, so members are emitted unless a caller clears a flag or leaves
' the value as Nothing.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System
Imports System.Xml

Namespace EFDREINF.Comunicacao.v1_5_1.EnvioLote
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_01"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_01", IsNullable:=false)>  _
    Partial Public Class Reinf
        
        ''' <summary>
        ''' The constructor fills this, so a new Reinf already has a lote with an empty event list
        ''' to add to; assigning Nothing drops the loteEventos element on write.
        ''' </summary>
        Private loteEventosField As ReinfLoteEventos
        
        Public Sub New()
            MyBase.New
            Me.loteEventosField = New ReinfLoteEventos()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property loteEventos() As ReinfLoteEventos
            Get
                Return Me.loteEventosField
            End Get
            Set
                Me.loteEventosField = value
            End Set
        End Property
        
    End Class
    
End Namespace

Namespace EFDREINF.Comunicacao.v1_5_1.EnvioLote
    
    Partial Public Class ReinfEnvioLoteEventos
        
        ''' <summary>
        ''' This class has no XmlType or XmlRoot attribute, so its element name and namespace come
        ''' from XmlSerializer defaults rather than from the batch schema namespace.
        ''' </summary>
        Private _ideContribuinte As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
        
        ''' <summary>
        ''' Each Boolean backs a property named after its member plus Specified; XmlSerializer reads
        ''' that property and skips the member on write when it is False.
        ''' </summary>
        Private _ideContribuinteSpecified As Boolean
        
        Private _ideTransmissor As Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
        
        Private _ideTransmissorSpecified As Boolean
        
        Private _evento As ReinfLoteEventos
        
        ''' <summary>
        ''' Its name says eventos while the property is evento, so the Specified naming rule does
        ''' not link them; ShouldSerializeevento reads it instead.
        ''' </summary>
        Private _eventosSpecified As Boolean
        
        ''' <summary>
        ''' Integer cannot be Nothing, so with grupoSpecified left on, an unset value is written as
        ''' grupo="0".
        ''' </summary>
        Private _grupo As Integer
        
        Private _grupoSpecified As Boolean
        
        ''' <summary>
        ''' On read, XmlSerializer sets a flag True when its member is found but does not set it
        ''' False when the member is missing, so these flags stay True after reading.
        ''' </summary>
        Public Sub New()
            Me.ideContribuinteSpecified = true
            Me.ideTransmissorSpecified = true
            Me.eventosSpecified = true
            Me.grupoSpecified = true
        End Sub
        
        Public Property ideContribuinte() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me._ideContribuinte
            End Get
            Set
                Me._ideContribuinte = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ideContribuinteSpecified() As Boolean
            Get
                Return Me._ideContribuinteSpecified
            End Get
            Set
                Me._ideContribuinteSpecified = value
            End Set
        End Property
        
        Public Property ideTransmissor() As Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TIdeTransmissor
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
        
        ''' <summary>
        ''' Stays Nothing until a caller assigns it, because the constructor creates no lote; a
        ''' Nothing value writes nothing even with eventosSpecified True.
        ''' </summary>
        Public Property evento() As ReinfLoteEventos
            Get
                Return Me._evento
            End Get
            Set
                Me._evento = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer calls a public ShouldSerialize method named after the property and skips
        ''' the property when it returns False.
        ''' </summary>
        Public Function ShouldSerializeevento() As Boolean
            Return Me.eventosSpecified
        End Function
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eventosSpecified() As Boolean
            Get
                Return Me._eventosSpecified
            End Get
            Set
                Me._eventosSpecified = value
            End Set
        End Property
        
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
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventos/v2_01_01")>  _
    Partial Public Class ReinfLoteEventos
        
        ''' <summary>
        ''' Starts empty; an empty list writes no evento elements, so loteEventos is written with no
        ''' children.
        ''' </summary>
        Private eventoField As List(Of Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
        
        Private _eventoSpecified As Boolean
        
        Public Sub New()
            MyBase.New
            Me.eventoField = New List(Of Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)()
            Me.eventoSpecified = true
        End Sub
        
        ''' <summary>
        ''' Items become sibling elements with no wrapper: three TArquivoReinf entries give three
        ''' evento elements directly inside loteEventos.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)>  _
        Public Property evento() As List(Of Talledex.UAU.Fiscal.EFDREINF.Comunicacao.Tipos.TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set
                Me.eventoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Named to match evento, so the Specified rule applies and False omits every evento
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eventoSpecified() As Boolean
            Get
                Return Me._eventoSpecified
            End Get
            Set
                Me._eventoSpecified = value
            End Set
        End Property
        
    End Class
    
End Namespace
