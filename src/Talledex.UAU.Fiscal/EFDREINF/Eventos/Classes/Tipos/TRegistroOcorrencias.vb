' Occurrence record with type, location, response code and description. Each element is written
' only while its Specified flag is True, and all flags start False.
Imports System.Xml.Serialization
Namespace EFDREINF.Eventos.Classes.Tipos

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class TRegistroOcorrencias
    <XmlElement(DataType:="integer")>
    Public Property tpOcorr As String

    <XmlIgnore> _
    Public Property tipoSpecified As Boolean = False

    ''' <summary>
    ''' XmlSerializer pairs tpOcorrSpecified with tpOcorr. This property forwards to tipoSpecified,
    ''' so setting either flag controls whether tpOcorr is written.
    ''' </summary>
    <XmlIgnore> _
    Public Property tpOcorrSpecified As Boolean
        Get
            Return tipoSpecified
        End Get
        Set(value As Boolean)
            tipoSpecified = value
        End Set
    End Property

    Public Property localErroAviso As String

    <XmlIgnore> _
    Public Property localErroAvisoSpecified As Boolean = False

    Public Property codResp As String

    <XmlIgnore> _
    Public Property codRespSpecified As Boolean = False

    Public Property dscResp As String

    <XmlIgnore> _
    Public Property dscRespSpecified As Boolean = False

End Class
End Namespace
