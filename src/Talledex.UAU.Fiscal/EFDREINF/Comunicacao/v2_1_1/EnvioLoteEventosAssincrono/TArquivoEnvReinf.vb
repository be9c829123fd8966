' Holds one event as it travels inside an async batch: the event's own XML element is carried
' whole in Any, and Id labels it as an attribute. The type lives in the envioLoteEventosAssincrono
' v1_00_00 namespace, so the batch that encloses it must use that same namespace.
Imports System.Xml

Namespace EFDREINF.Comunicacao.v2_1_1.EnvioLoteEventosAssincrono

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/envioLoteEventosAssincrono/v1_00_00")> _
    Public Class TArquivoEnvReinf

        Private anyField As XmlElement

        Private idField As String

        ''' <summary>
        ''' With no name filter, this captures a child element of any name or namespace, and it is
        ''' written back as the same node.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute()> _
        Public Property Any() As XmlElement
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As XmlElement)
                Me.anyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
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
