' Wraps the establishment identification of the CPRB data. ideEstab is written only when
' ideEstabSpecified is True, and the constructor leaves that flag False, so a new instance
' serializes with no child element.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoCPRB
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtCPRBInfoCPRB
        Public Sub New()
            ideEstabSpecified = False
        End Sub
#Region "Propriedades"
        Public Property ideEstab() As ReinfEvtCPRBInfoCPRBIdeEstab
        <XmlIgnore()> Public Property ideEstabSpecified() As Boolean
#End Region
    End Class
End Namespace
