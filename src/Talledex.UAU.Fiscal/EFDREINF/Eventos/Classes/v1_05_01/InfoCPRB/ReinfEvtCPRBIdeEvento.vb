' Carries the event identification fields for XmlSerializer: rectification indicator, receipt
' number, assessment period, environment, issuing process and its version. Each field is gated by
' an XmlIgnore'd ...Specified flag, and the constructor clears every flag.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoCPRB
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtCPRBIdeEvento
        Public Sub New()
            indRetifSpecified = False
            nrReciboSpecified = False
            perApurSpecified = False
            tpAmbSpecified = False
            procEmiSpecified = False
            verProcSpecified = False
        End Sub
#Region "Propriedades"
        ''' <summary>
        ''' Value-type fields such as this Byte default to 0, so once the flag is set True a 0 is
        ''' written even if the field was never assigned.
        ''' </summary>
        Public Property indRetif() As Byte
        <XmlIgnore()> Public Property indRetifSpecified() As Boolean
        Public Property nrRecibo() As String
        <XmlIgnore()> Public Property nrReciboSpecified() As Boolean
        Public Property perApur() As Date
        <XmlIgnore()> Public Property perApurSpecified() As Boolean
        Public Property tpAmb() As Byte
        <XmlIgnore()> Public Property tpAmbSpecified() As Boolean
        Public Property procEmi() As Byte
        <XmlIgnore()> Public Property procEmiSpecified() As Boolean
        Public Property verProc() As String
        <XmlIgnore()> Public Property verProcSpecified() As Boolean
#End Region
    End Class
End Namespace
