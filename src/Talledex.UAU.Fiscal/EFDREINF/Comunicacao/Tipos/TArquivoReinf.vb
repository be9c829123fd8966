' Wraps one prebuilt event as a raw XML element that is written as-is, next to an ID-typed id
' attribute.
Imports System.Xml
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.Tipos


    Public Class TArquivoReinf

        <XmlAnyElement()>
        Public Property Any As XmlElement
        <XmlIgnore()>
        Public Property AnySpecified As Boolean = True


        <XmlAttribute(DataType:="ID")>
        Public Property id As String

        <XmlIgnore()>
        Public Property IdSpecified As Boolean = True
    End Class
End Namespace
