' Describes one establishment: its registration type and number, four totals, and a list of
' tipoCom breakdowns. Every member is written only while its XxxSpecified flag is True, and the
' constructor clears all seven flags. The totals are Strings, so the serializer copies whatever
' text the caller supplies.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProdInfoComProdIdeEstab

    ''' <summary>
    ''' UInteger written as decimal digits; 0 when unset.
    ''' </summary>
    Private _tpInscEstab As UInteger
    Private _nrInscEstab As String
    ''' <summary>
    ''' Monetary totals are kept as String, so XmlSerializer does no numeric formatting. The caller
    ''' decides the decimal separator and the precision, and the text goes out exactly as given.
    ''' </summary>
    Private _vlrRecBrutaTotal As String
    Private _vlrCPApur As String
    Private _vlrRatApur As String
    Private _vlrSenarApur As String
    ''' <summary>
    ''' Each entry carries its own nested nfs list, so this forms the second level of repetition
    ''' under the establishment.
    ''' </summary>
    Private _tipoCom As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)

    ''' <summary>
    ''' All seven flags start False; a caller that sets values without raising the matching flags
    ''' gets an empty establishment element.
    ''' </summary>
    Public Sub New()
      tpInscEstabSpecified = False
      nrInscEstabSpecified = False
      vlrRecBrutaTotalSpecified = False
      vlrCPApurSpecified = False
      vlrRatApurSpecified = False
      vlrSenarApurSpecified = False
      tipoComSpecified = False
    End Sub

    Public Property tpInscEstab() As UInteger
      Get
        Return Me._tpInscEstab
      End Get
      Set(value As UInteger)
        Me._tpInscEstab = value
      End Set
    End Property

    Public Property nrInscEstab() As String
      Get
        Return Me._nrInscEstab
      End Get
      Set(value As String)
        Me._nrInscEstab = value
      End Set
    End Property

    Public Property vlrRecBrutaTotal() As String
      Get
        Return Me._vlrRecBrutaTotal
      End Get
      Set(value As String)
        Me._vlrRecBrutaTotal = value
      End Set
    End Property

    Public Property vlrCPApur() As String
      Get
        Return Me._vlrCPApur
      End Get
      Set(value As String)
        Me._vlrCPApur = value
      End Set
    End Property

    Public Property vlrRatApur() As String
      Get
        Return Me._vlrRatApur
      End Get
      Set(value As String)
        Me._vlrRatApur = value
      End Set
    End Property

    Public Property vlrSenarApur() As String
      Get
        Return Me._vlrSenarApur
      End Get
      Set(value As String)
        Me._vlrSenarApur = value
      End Set
    End Property

    ''' <summary>
    ''' Items are emitted as consecutive tipoCom elements directly under the establishment element,
    ''' in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("tipoCom")> _
    Public Property tipoCom() As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)
      Get
        Return Me._tipoCom
      End Get
      Set(value As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom))
        Me._tipoCom = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscEstabSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscEstabSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRecBrutaTotalSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrCPApurSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrRatApurSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrSenarApurSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoComSpecified() As Boolean

  End Class

End Namespace
