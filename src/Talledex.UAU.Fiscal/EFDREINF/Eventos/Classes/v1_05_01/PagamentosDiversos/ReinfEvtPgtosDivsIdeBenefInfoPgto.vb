' Wraps a beneficiary's payments as a list of establishment entries. Each entry is serialized as
' its own ideEstab element.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
<Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgto

    Private _ideEstab As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)
    Private _ideEstabSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.ideEstabSpecified = False
    End Sub

    ''' <summary>
    ''' XmlElement on a List writes each item as a repeated ideEstab sibling with no enclosing array
    ''' element. For example, three entries produce three ideEstab elements. A Nothing or empty list
    ''' produces none.
    ''' </summary>
    <XmlElementAttribute("ideEstab")>
    Public Property ideEstab() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)
        Get
            Return Me._ideEstab
        End Get
        Set
            Me._ideEstab = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property ideEstabSpecified() As Boolean
        Get
            Return Me._ideEstabSpecified
        End Get
        Set
            Me._ideEstabSpecified = value
        End Set
    End Property

End Class
End Namespace
