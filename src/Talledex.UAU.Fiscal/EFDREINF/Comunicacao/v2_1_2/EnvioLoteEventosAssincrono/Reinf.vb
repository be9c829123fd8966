' Root and per-event wrapper for sending an async batch in the envioLoteEventosAssincrono v1_00_00
' namespace. Reinf becomes the document's root element and holds the envioLoteEventos block. Each
' event inside that block is a TArquivoEnvReinf, which carries the event's own XML as one element
' plus its Id attribute. Nothing is pre-created, so a caller must build and assign
' envioLoteEventos before serializing.
Imports System.Xml
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.EnvioLoteEventosAssincrono

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00", IsNullable:=False)>
    Public Class Reinf

        ''' <summary>
        ''' Not initialised, so while it is Nothing the serializer writes no envioLoteEventos
        ''' element and the root comes out empty.
        ''' </summary>
        Private envioLoteEventosField As ReinfEnvioLoteEventos

        Public Property envioLoteEventos() As ReinfEnvioLoteEventos
            Get
                Return Me.envioLoteEventosField
            End Get
            Set(ByVal value As ReinfEnvioLoteEventos)
                Me.envioLoteEventosField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00")>
    Public Class TArquivoEnvReinf

        ''' <summary>
        ''' Captures a single element of any name or namespace, so the event XML goes in and comes
        ''' back out as one node.
        ''' </summary>
        Private anyField As XmlElement

        Private idField As String

        <System.Xml.Serialization.XmlAnyElementAttribute()>
        Public Property Any() As XmlElement
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As XmlElement)
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' Declared as the schema type xs:ID and written as the Id attribute of the element that
        ''' holds the event.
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
