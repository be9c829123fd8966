' Groups the ideEvento, ideContri and infoComProd sections and the id attribute of one event.
' XmlSerializer pairs every member here with its XxxSpecified flag. While a flag is False the
' member is left out of the output. When reading, the serializer sets the flag to True if the
' element or attribute is present. The constructor starts all four flags at False, so a caller
' must set each flag to True alongside its value, or the event serializes with none of its
' content.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProd

    Private _ideEvento As ReinfEvtComProdIdeEvento
    Private _ideContri As ReinfEvtComProdIdeContri
    Private _infoComProd As ReinfEvtComProdInfoComProd
    Private _id As String

    ''' <summary>
    ''' Boolean properties already default to False; these assignments state that starting point
    ''' explicitly, so nothing is emitted until the caller opts in.
    ''' </summary>
    Public Sub New()
      ideEventoSpecified = False
      ideContriSpecified = False
      infoComProdSpecified = False
      idSpecified = False
    End Sub

    Public Property ideEvento() As ReinfEvtComProdIdeEvento
      Get
        Return Me._ideEvento
      End Get
      Set(value As ReinfEvtComProdIdeEvento)
        Me._ideEvento = value
      End Set
    End Property

    Public Property ideContri() As ReinfEvtComProdIdeContri
      Get
        Return Me._ideContri
      End Get
      Set(value As ReinfEvtComProdIdeContri)
        Me._ideContri = value
      End Set
    End Property

    Public Property infoComProd() As ReinfEvtComProdInfoComProd
      Get
        Return Me._infoComProd
      End Get
      Set(value As ReinfEvtComProdInfoComProd)
        Me._infoComProd = value
      End Set
    End Property

    ''' <summary>
    ''' Written as an attribute of the evtComProd element, not as a child element, and dropped
    ''' entirely while idSpecified is False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As String
      Get
        Return Me._id
      End Get
      Set(value As String)
        Me._id = value
      End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps these flags out of the XML themselves; they only steer whether their partner
    ''' member is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideEventoSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideContriSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoComProdSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property idSpecified() As Boolean

  End Class

End Namespace
