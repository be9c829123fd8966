' Holds the identification fields of one event. Each of the six values is serialized only while
' its XxxSpecified flag is True, and every flag starts at False in the constructor. On reading,
' XmlSerializer sets a flag to True for each element it finds.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProdIdeEvento

    ''' <summary>
    ''' Byte limits the value to 0 to 255; it is written as decimal text.
    ''' </summary>
    Private _indRetif As Byte
    ''' <summary>
    ''' Emitted verbatim; a Nothing value writes no element even when nrReciboSpecified is True.
    ''' </summary>
    Private _nrRecibo As String
    Private _perApur As Date
    Private _tpAmb As Byte
    Private _procEmi As Byte
    Private _verProc As String

    ''' <summary>
    ''' Every flag is cleared here, so setting a property value alone never makes it appear in the
    ''' output.
    ''' </summary>
    Public Sub New()
      indRetifSpecified = False
      nrReciboSpecified = False
      perApurSpecified = False
      tpAmbSpecified = False
      procEmiSpecified = False
      verProcSpecified = False
    End Sub

    Public Property indRetif() As Byte
      Get
        Return Me._indRetif
      End Get
      Set(value As Byte)
        Me._indRetif = value
      End Set
    End Property

    Public Property nrRecibo() As String
      Get
        Return Me._nrRecibo
      End Get
      Set(value As String)
        Me._nrRecibo = value
      End Set
    End Property

    ''' <summary>
    ''' No DataType is given, so XmlSerializer writes this Date as a full xs:dateTime with a time
    ''' part, unlike dtEmissaoNF in the nfs class, which is restricted to the date only.
    ''' </summary>
    Public Property perApur() As Date
      Get
        Return Me._perApur
      End Get
      Set(value As Date)
        Me._perApur = value
      End Set
    End Property

    ''' <summary>
    ''' Byte like indRetif, so values are 0 to 255 written as decimal text.
    ''' </summary>
    Public Property tpAmb() As Byte
      Get
        Return Me._tpAmb
      End Get
      Set(value As Byte)
        Me._tpAmb = value
      End Set
    End Property

    Public Property procEmi() As Byte
      Get
        Return Me._procEmi
      End Get
      Set(value As Byte)
        Me._procEmi = value
      End Set
    End Property

    Public Property verProc() As String
      Get
        Return Me._verProc
      End Get
      Set(value As String)
        Me._verProc = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property indRetifSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrReciboSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property perApurSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpAmbSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property procEmiSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property verProcSpecified() As Boolean

  End Class

End Namespace
