' Models, for XmlSerializer, a nested block of fields with a contato child, a list of softHouse
' children and an infoEFR child. Each class pairs every value with an XmlIgnore Boolean named
' after it plus Specified, which XmlSerializer reads to decide whether to write that element.
' Every constructor sets all of these flags False, so a fresh object serializes to an empty
' element until a caller sets each value and its flag together.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.Contribuinte
<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastro
   ''' <summary>
   ''' With every flag starting False, setting a property alone is not enough: the serializer skips
   ''' classTrib, the four indicators and the three child blocks until each matching flag is also
   ''' True.
   ''' </summary>
   Public Sub New()
      classTribSpecified = False
      indEscrituracaoSpecified = False
      indDesoneracaoSpecified = False
      indAcordoIsenMultaSpecified = False
      indSitPJSpecified = False
      contatoSpecified = False
      softHouseSpecified = False
      infoEFRSpecified = False
   End Sub

   Public Property classTrib() As String

   <XmlIgnoreAttribute()> _
   Public Property classTribSpecified() As Boolean

   ''' <summary>
   ''' The indicators are UInteger, so negative codes cannot be held, and an indicator left unset
   ''' while its flag is True is written as 0.
   ''' </summary>
   Public Property indEscrituracao() As UInteger

   <XmlIgnoreAttribute()> _
   Public Property indEscrituracaoSpecified() As Boolean

   Public Property indDesoneracao() As UInteger

   <XmlIgnoreAttribute()> _
   Public Property indDesoneracaoSpecified() As Boolean

   Public Property indAcordoIsenMulta() As UInteger

   <XmlIgnoreAttribute()> _
   Public Property indAcordoIsenMultaSpecified() As Boolean

   Public Property indSitPJ() As UInteger

   <XmlIgnoreAttribute()> _
   Public Property indSitPJSpecified() As Boolean

   Public Property contato() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato

   <XmlIgnoreAttribute()> _
   Public Property contatoSpecified() As Boolean

   ''' <summary>
   ''' XmlElement on the list writes each item as its own repeated softHouse element with no
   ''' wrapping element; softHouseSpecified must be True and the list non-empty for any of them to
   ''' appear.
   ''' </summary>
   <XmlElementAttribute("softHouse")> _
   Public Property softHouse() As System.Collections.Generic.List(Of ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse)

   <XmlIgnoreAttribute()> _
   Public Property softHouseSpecified() As Boolean

   Public Property infoEFR() As ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR

   <XmlIgnoreAttribute()> _
   Public Property infoEFRSpecified() As Boolean

End Class

<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroContato
   ''' <summary>
   ''' Every contact field is a plain string, so the serializer writes it exactly as given, with no
   ''' format check; each field still needs its own flag set to appear.
   ''' </summary>
   Public Sub New()
      nmCttSpecified = False
      cpfCttSpecified = False
      foneFixoSpecified = False
      foneCelSpecified = False
      emailSpecified = False
   End Sub

   Public Property nmCtt() As String

   <XmlIgnoreAttribute()> _
   Public Property nmCttSpecified() As Boolean

   Public Property cpfCtt() As String

   <XmlIgnoreAttribute()> _
   Public Property cpfCttSpecified() As Boolean

   Public Property foneFixo() As String

   <XmlIgnoreAttribute()> _
   Public Property foneFixoSpecified() As Boolean

   Public Property foneCel() As String

   <XmlIgnoreAttribute()> _
   Public Property foneCelSpecified() As Boolean

   Public Property email() As String

   <XmlIgnoreAttribute()> _
   Public Property emailSpecified() As Boolean

End Class

<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroInfoEFR
   ''' <summary>
   ''' ideEFR and cnpjEFR are written independently, each only when its own flag is True, so either
   ''' one can appear without the other.
   ''' </summary>
   Public Sub New()
      ideEFRSpecified = False
      cnpjEFRSpecified = False
   End Sub

   Public Property ideEFR() As String

   <XmlIgnoreAttribute()> _
   Public Property ideEFRSpecified() As Boolean

   Public Property cnpjEFR() As String

   <XmlIgnoreAttribute()> _
   Public Property cnpjEFRSpecified() As Boolean

End Class

<Serializable(),
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
   System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtInfoContriInfoContriInclusaoInfoCadastroSoftHouse
   ''' <summary>
   ''' Each list item carries its own flags, so items in the same softHouse list may write different
   ''' subsets of fields.
   ''' </summary>
   Public Sub New()
      cnpjSoftHouseSpecified = False
      nmRazaoSpecified = False
      nmContSpecified = False
      telefoneSpecified = False
      emailSpecified = False
   End Sub

   Public Property cnpjSoftHouse() As String

   <XmlIgnoreAttribute()> _
   Public Property cnpjSoftHouseSpecified() As Boolean

   Public Property nmRazao() As String

   <XmlIgnoreAttribute()> _
   Public Property nmRazaoSpecified() As Boolean

   Public Property nmCont() As String

   <XmlIgnoreAttribute()> _
   Public Property nmContSpecified() As Boolean

   Public Property telefone() As String

   <XmlIgnoreAttribute()> _
   Public Property telefoneSpecified() As Boolean

   Public Property email() As String

   <XmlIgnoreAttribute()> _
   Public Property emailSpecified() As Boolean

End Class
End Namespace
