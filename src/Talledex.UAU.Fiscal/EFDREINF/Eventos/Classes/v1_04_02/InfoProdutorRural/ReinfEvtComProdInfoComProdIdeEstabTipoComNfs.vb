' Describes one fiscal document: series, number, issue date and gross value. Each field is emitted
' only while its XxxSpecified flag is True, and all four flags start False in the constructor.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProdInfoComProdIdeEstabTipoComNfs

    ''' <summary>
    ''' Both serie and numDocto are emitted verbatim, so leading zeros or padding survive only if
    ''' the caller includes them.
    ''' </summary>
    Private _serie As String
    Private _numDocto As String
    Private _dtEmissaoNF As Date
    Private _vlrBruto As String

    Public Sub New()
      serieSpecified = False
      numDoctoSpecified = False
      dtEmissaoNFSpecified = False
      vlrBrutoSpecified = False
    End Sub

    Public Property serie() As String
      Get
        Return Me._serie
      End Get
      Set(value As String)
        Me._serie = value
      End Set
    End Property

    Public Property numDocto() As String
      Get
        Return Me._numDocto
      End Get
      Set(value As String)
        Me._numDocto = value
      End Set
    End Property

    ''' <summary>
    ''' DataType "date" makes XmlSerializer write only the yyyy-MM-dd part and drop any time of day.
    ''' When reading, a value carrying a time part is not accepted for this element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property dtEmissaoNF() As Date
      Get
        Return Me._dtEmissaoNF
      End Get
      Set(value As Date)
        Me._dtEmissaoNF = value
      End Set
    End Property

    ''' <summary>
    ''' String, so the gross value goes out exactly as formatted by the caller.
    ''' </summary>
    Public Property vlrBruto() As String
      Get
        Return Me._vlrBruto
      End Get
      Set(value As String)
        Me._vlrBruto = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property serieSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property numDoctoSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property dtEmissaoNFSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vlrBrutoSpecified() As Boolean

  End Class

End Namespace
