' Event status holding a return code, a description and repeated regOcorrs records. Every
' Specified flag defaults to False, so nothing is written unless its flag is set.
Imports System.Xml.Serialization
Namespace EFDREINF.Eventos.Classes.Tipos
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class TStatus


    Public Property cdRetorno As String

    <XmlIgnore> _
    Public Property cdRetornoSpecified As Boolean = False

    Public Property descRetorno As String

    <XmlIgnore> _
    Public Property descRetornoSpecified As Boolean = False

    ''' <summary>
    ''' Items added here are still skipped on output until regOcorrsSpecified is set True.
    ''' </summary>
    <XmlElement("regOcorrs")>
    Public Property regOcorrs As New List(Of TRegistroOcorrencias)

    <XmlIgnore> _
    Public Property regOcorrsSpecified As Boolean = False

End Class
End Namespace
