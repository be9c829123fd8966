' Holds the establishment section plus a list of infoProc entries. Both are gated by XxxSpecified
' flags, which start at False in the constructor.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProdInfoComProd

    Private _ideEstab As ReinfEvtComProdInfoComProdIdeEstab
    Private _infoProc As List(Of ReinfEvtComProdInfoComProdInfoProc)

    Public Sub New()
      ideEstabSpecified = False
      infoProcSpecified = False
    End Sub

    Public Property ideEstab() As ReinfEvtComProdInfoComProdIdeEstab
      Get
        Return Me._ideEstab
      End Get
      Set(value As ReinfEvtComProdInfoComProdIdeEstab)
        Me._ideEstab = value
      End Set
    End Property

    ''' <summary>
    ''' XmlElement on a List makes each item a repeated infoProc sibling with no wrapping array
    ''' element. A Nothing or empty list writes no infoProc element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProc")> _
    Public Property infoProc() As List(Of ReinfEvtComProdInfoComProdInfoProc)
      Get
        Return Me._infoProc
      End Get
      Set(value As List(Of ReinfEvtComProdInfoComProdInfoProc))
        Me._infoProc = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideEstabSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoProcSpecified() As Boolean

  End Class

End Namespace
