' Root object of the serialized document, pairing one evtComProd event with an XML digital
' signature. Neither property has a matching Specified flag, so XmlSerializer writes each one
' whenever it is not Nothing and omits it when it is Nothing.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoProdutorRural

  <Serializable(), _
  System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
  System.ComponentModel.DesignerCategoryAttribute("code")> _
  Partial Public Class Reinf

    ''' <summary>
    ''' Filled in by the caller, and by XmlSerializer when reading; the class itself never creates
    ''' or checks it.
    ''' </summary>
    Private _evtComProd As ReinfEvtComProd
    Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

    Public Property evtComProd() As ReinfEvtComProd
      Get
        Return Me._evtComProd
      End Get
      Set(value As ReinfEvtComProd)
        Me._evtComProd = value
      End Set
    End Property

    ''' <summary>
    ''' The explicit namespace makes the Signature element come out in the xmldsig namespace rather
    ''' than in the namespace of its parent.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
    Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
      Get
        Return Me._Signature
      End Get
      Set(value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
        Me._Signature = value
      End Set
    End Property

  End Class
End Namespace
