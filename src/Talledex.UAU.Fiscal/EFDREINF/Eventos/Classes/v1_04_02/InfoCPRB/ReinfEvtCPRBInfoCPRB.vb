' Wraps the establishment block of the CPRB event: a single ideEstab child that XmlSerializer
' writes only when ideEstabSpecified is True, and that it fills, with the flag set, when reading.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB

<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtCPRBInfoCPRB

    Private _ideEstab As ReinfEvtCPRBInfoCPRBIdeEstab
    Private _ideEstabSpecified As Boolean

    Public Sub New()
        ideEstabSpecified = False
    End Sub

    Public Property ideEstab As ReinfEvtCPRBInfoCPRBIdeEstab
        Get
            Return _ideEstab
        End Get
        Set(value As ReinfEvtCPRBInfoCPRBIdeEstab)
            _ideEstab = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set to True along with ideEstab, or the whole establishment subtree is dropped from
    ''' the output.
    ''' </summary>
    <XmlIgnore>
    Public Property ideEstabSpecified As Boolean
        Get
            Return _ideEstabSpecified
        End Get
        Set(value As Boolean)
            _ideEstabSpecified = value
        End Set
    End Property

End Class


End Namespace
