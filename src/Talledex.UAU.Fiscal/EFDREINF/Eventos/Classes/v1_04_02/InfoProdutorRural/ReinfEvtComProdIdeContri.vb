' Holds the two contributor identification values. Each value is written only when its
' XxxSpecified flag is True, and the constructor starts both flags at False.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class ReinfEvtComProdIdeContri

    Private _tpInsc As UInteger
    Private _nrInsc As String

    Public Sub New()
      tpInscSpecified = False
      nrInscSpecified = False
    End Sub

    ''' <summary>
    ''' Written as plain decimal digits; when never set, the value is 0, which is still emitted if
    ''' tpInscSpecified is True.
    ''' </summary>
    Public Property tpInsc() As UInteger
      Get
        Return Me._tpInsc
      End Get
      Set(value As UInteger)
        Me._tpInsc = value
      End Set
    End Property

    ''' <summary>
    ''' Emitted verbatim with no formatting or length check, so any masking or padding must be
    ''' applied before assignment.
    ''' </summary>
    Public Property nrInsc() As String
      Get
        Return Me._nrInsc
      End Get
      Set(value As String)
        Me._nrInsc = value
      End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpInscSpecified() As Boolean

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nrInscSpecified() As Boolean

  End Class

End Namespace
