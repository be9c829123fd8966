' Describes one commercialization type within an establishment: an indicator, a gross revenue
' text, an analysis code, and the list of nfs documents behind it. All four members are gated by
' XxxSpecified flags, which the constructor sets to False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProdInfoComProdIdeEstabTipoCom

    ''' <summary>
    ''' UInteger written as decimal digits; 0 when never assigned.
    ''' </summary>
    Private _indCom As UInteger
    ''' <summary>
    ''' String, so the amount is emitted exactly as supplied, with no rounding or separator
    ''' handling.
    ''' </summary>
    Private _vlrRecBruta As String
    Private _codAnaCont As String
    Private _nfs As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)

    Public Sub New()
      indComSpecified = False
      vlrRecBrutaSpecified = False
      codAnaContSpecified = False
      nfsSpecified = False
    End Sub

    Public Property indCom() As UInteger
      Get
        Return Me._indCom
      End Get
      Set(value As UInteger)
        Me._indCom = value
      End Set
    End Property

    Public Property vlrRecBruta() As String
      Get
        Return Me._vlrRecBruta
      End Get
      Set(value As String)
        Me._vlrRecBruta = value
      End Set
    End Property

    Public Property codAnaCont() As String
      Get
        Return Me._codAnaCont
      End Get
      Set(value As String)
        Me._codAnaCont = value
      End Set
    End Property

    ''' <summary>
    ''' Each document becomes its own nfs element under tipoCom, in list order; the element is
    ''' omitted while nfsSpecified is False or the list is Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("nfs")>
    Public Property nfs As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)
      Get
        Return Me._nfs
      End Get
      Set(value As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs))
        Me._nfs = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indComSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRecBrutaSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property codAnaContSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nfsSpecified() As Boolean

  End Class

End Namespace
