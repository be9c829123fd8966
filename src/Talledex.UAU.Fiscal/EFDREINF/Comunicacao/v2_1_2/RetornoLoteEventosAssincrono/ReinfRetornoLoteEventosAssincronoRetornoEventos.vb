' Models the per-event replies inside an async batch return. The outer class collects one
' ReinfRetornoLoteEventosAssincronoRetornoEventosEvento for each evento element. Each of those
' keeps its retornoEvento wrapper as a raw XmlElement, holds the Id attribute, and exposes the
' wrapper's first child element through a read-only property that is never serialized. The reply
' inside is therefore left untyped here.
Imports System.Xml

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoLoteEventosAssincrono

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
    Public Class ReinfRetornoLoteEventosAssincronoRetornoEventos

        ''' <summary>
        ''' Initialised inline, so a reply with no evento elements gives an empty list rather than
        ''' Nothing; assigning Nothing through the setter removes that guarantee.
        ''' </summary>
        Private eventoField As New List(Of ReinfRetornoLoteEventosAssincronoRetornoEventosEvento)

        ''' <summary>
        ''' Each evento element becomes one list item directly, with no element wrapping the list.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("evento")>
        Public Property evento() As List(Of ReinfRetornoLoteEventosAssincronoRetornoEventosEvento)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal value As List(Of ReinfRetornoLoteEventosAssincronoRetornoEventosEvento))
                Me.eventoField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
    Public Class ReinfRetornoLoteEventosAssincronoRetornoEventosEvento

        Private retornoEventoElementoField As XmlElement

        Private idField As String

        ''' <summary>
        ''' The retornoEvento element as read; the event's own reply is its first child element.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute("retornoEvento", [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventosAssincrono/v1_00_00")>
        Public Property retornoEventoElemento() As XmlElement
            Get
                Return Me.retornoEventoElementoField
            End Get
            Set(ByVal value As XmlElement)
                Me.retornoEventoElementoField = value
            End Set
        End Property

        ''' <summary>
        ''' The reply of this event (its Reinf element), Nothing when retornoEvento is absent or empty.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public ReadOnly Property retornoEvento() As XmlElement
            Get
                ' Returns Nothing when the reply had no retornoEvento wrapper, so one Nothing
                ' check on the result covers both the missing wrapper and the empty wrapper.
                If Me.retornoEventoElementoField Is Nothing Then Return Nothing
                ' ChildNodes includes whitespace, text and comment nodes, which are skipped.
                ' Example: children [comment, whitespace, Reinf] return the Reinf element, the
                ' third node.
                For Each filho As XmlNode In Me.retornoEventoElementoField.ChildNodes
                    If TypeOf filho Is XmlElement Then Return DirectCast(filho, XmlElement)
                Next
                ' Reached when the wrapper contains no element node, for example only whitespace.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Declared as the schema type xs:ID and bound to the Id attribute of the evento element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class
End Namespace
