' Identifies the contributor by an inscription type and number for XmlSerializer. Both start
' unflagged, so neither is written until its ...Specified flag is set to True.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoCPRB
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtCPRBIdeContri
        Public Sub New()
            tpInscSpecified = False
            nrInscSpecified = False
        End Sub
#Region "Propriedades"
        Public Property tpInsc() As UInteger
        <XmlIgnore()> Public Property tpInscSpecified() As Boolean
        Public Property nrInsc() As String
        <XmlIgnore()> Public Property nrInscSpecified() As Boolean
#End Region
    End Class
End Namespace
