' Validity period with text start and end values. Both Specified flags default to False, so
' neither element is written until the caller sets its flag to True.
Imports System.Xml.Serialization
Namespace EFDREINF.Eventos.Classes.Tipos
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class TPeriodoValidade
    Public Property iniValid As String

    <XmlIgnore> _
    Public Property iniValidSpecified As Boolean = False

    Public Property fimValid As String

    <XmlIgnore> _
    Public Property fimValidSpecified As Boolean = False

End Class
End Namespace
