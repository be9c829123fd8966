' Maps the REINF evt1050TabLig event XML onto classes for XmlSerializer, with an optional XML
' signature. Reinf is the root and holds evtTabLig, whose infoLig carries one operation object in
' Item; each operation holds an ideEntLig with the tpEntLig, cnpjLig and validity fields. Every
' constructor sets its class's Specified flags to False, and the serializer skips a member whose
' flag is False. A caller must therefore set each flag to True along with its value, or the
' element is left out of the output.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.TabelaEntidadesLigadas
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evt1050TabLig/v2_01_02"),
 System.Xml.Serialization.XmlRoot(Namespace:="http://www.reinf.esocial.gov.br/schemas/evt1050TabLig/v2_01_02", IsNullable:=False)>
Partial Public Class Reinf
   Public Sub New()
      MyBase.New()

      ' Writes the auto-property's backing field directly, so evtTabLig is never Nothing on a new
      ' object and callers can fill it at once; it is still omitted until evtTabLigSpecified is
      ' True.
      Me._evtTabLig = New ReinfEvtTabLig
      Me._evtTabLigSpecified = False

   End Sub

   Public Property evtTabLig As ReinfEvtTabLig


   ''' <summary>
   ''' Written in the XML digital signature namespace rather than the event namespace; with no
   ''' Specified flag, it is output whenever it is not Nothing.
   ''' </summary>
   <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
   Public Property Signature As Certificado.SignatureType

   ''' <summary>
   ''' Reading XML sets this to True when an evtTabLig element is found.
   ''' </summary>
   <System.Xml.Serialization.XmlIgnoreAttribute()>
   Public Property evtTabLigSpecified As Boolean

End Class

<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLig

   ''' <summary>
   ''' With all four flags False, a new event serializes as an empty evtTabLig element until the
   ''' caller sets them.
   ''' </summary>
   Sub New()
      Me.ideEventoSpecified = False
      Me.ideContriSpecified = False
      Me.infoLigSpecified = False
      Me.idSpecified = False

   End Sub

   Public Property ideEvento As TIdeEvento

   <System.Xml.Serialization.XmlIgnore()>
   Public Property ideEventoSpecified As Boolean

   Public Property ideContri As TIdeContribuinte

   <System.Xml.Serialization.XmlIgnore()>
   Public Property ideContriSpecified As Boolean


   Public Property infoLig As ReinfEvtTabLigInfoLig

   <System.Xml.Serialization.XmlIgnore()>
   Public Property infoLigSpecified As Boolean


   ''' <summary>
   ''' Written as an xs:ID attribute on evtTabLig, and only when idSpecified is True.
   ''' </summary>
   <System.Xml.Serialization.XmlAttribute(DataType:="ID")>
   Public Property id As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property idSpecified As Boolean


End Class

<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLig

   Sub New()
      Me.ItemSpecified = False
   End Sub


   ''' <summary>
   ''' The serializer picks the element name from Item's runtime type, so a
   ''' ReinfEvtTabLigInfoLigExclusao is written as exclusao; reading XML creates the type that
   ''' matches the element found. Assigning a type not listed makes serialization fail.
   ''' </summary>
   <System.Xml.Serialization.XmlElement("alteracao", GetType(ReinfEvtTabLigInfoLigAlteracao))>
   <System.Xml.Serialization.XmlElement("exclusao", GetType(ReinfEvtTabLigInfoLigExclusao))>
   <System.Xml.Serialization.XmlElement("inclusao", GetType(ReinfEvtTabLigInfoLigInclusao))>
   Public Property Item As Object

   ''' <summary>
   ''' While False, infoLig is written empty whatever Item holds.
   ''' </summary>
   <System.Xml.Serialization.XmlIgnoreAttribute()>
   Public Property ItemSpecified As Boolean

End Class


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLigAlteracao

   ''' <summary>
   ''' Both members start omitted, so an alteration carries novaValidade only when its own flag is
   ''' also set.
   ''' </summary>
   Sub New()
      Me.ideEntLigSpecified = False
      Me.novaValidadeSpecified = False
   End Sub

   Public Property ideEntLig As ReinfEvtTabLigInfoLigAlteracaoIdeEntLig

   <System.Xml.Serialization.XmlIgnore()>
   Public Property ideEntLigSpecified As Boolean

   Public Property novaValidade As TPeriodoValidade

   <System.Xml.Serialization.XmlIgnore()>
   Public Property novaValidadeSpecified As Boolean

End Class


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLigAlteracaoIdeEntLig

   Sub New()
      Me.tpEntLigSpecified = False
      Me.cnpjLigSpecified = False
      Me.iniValidSpecified = False
      Me.fimValidSpecified = False
   End Sub

   ''' <summary>
   ''' The XmlElement name keeps the output element tpEntLig despite the property name. Being a
   ''' Byte, it defaults to 0, so only the flag separates unset from zero.
   ''' </summary>
   <System.Xml.Serialization.XmlElement("tpEntLig")>
   Public Property tpEntLigc As Byte

   ''' <summary>
   ''' XmlSerializer calls ShouldSerialize plus the property name before writing tpEntLigc; this
   ''' ties it to tpEntLigSpecified, whose name does not match tpEntLigc and so would not be picked
   ''' up by itself.
   ''' </summary>
   Public Function ShouldSerializetpEntLigc() As Boolean
      Return Me.tpEntLigSpecified
   End Function

   <System.Xml.Serialization.XmlIgnore()>
   Public Property tpEntLigSpecified As Boolean

   Public Property cnpjLig As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property cnpjLigSpecified As Boolean

   Public Property iniValid As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property iniValidSpecified As Boolean

   Public Property fimValid As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property fimValidSpecified As Boolean


End Class


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLigExclusao

   Sub New()
      Me.ideEntLigSpecified = False
   End Sub

   Public Property ideEntLig As ReinfEvtTabLigInfoLigExclusaoIdeEntLig

   <System.Xml.Serialization.XmlIgnore()>
   Public Property ideEntLigSpecified As Boolean
End Class


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLigExclusaoIdeEntLig

   Sub New()
      Me.tpEntLigSpecified = False
      Me.cnpjLigSpecified = False
      Me.iniValidSpecified = False
      Me.fimValidSpecified = False
   End Sub

   ''' <summary>
   ''' The same tpEntLig element is a String here, a Byte in the alteration class and a UInteger in
   ''' the inclusion class, so code filling these branches must convert per class.
   ''' </summary>
   Public Property tpEntLig As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property tpEntLigSpecified As Boolean


   Public Property cnpjLig As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property cnpjLigSpecified As Boolean

   Public Property iniValid As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property iniValidSpecified As Boolean

   Public Property fimValid As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property fimValidSpecified As Boolean
End Class


<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLigInclusao

   Sub New()
      Me.ideEntLigSpecified = False
   End Sub

   Public Property ideEntLig As ReinfEvtTabLigInfoLigInclusaoIdeEntLig

   <System.Xml.Serialization.XmlIgnore()>
   Public Property ideEntLigSpecified As Boolean

End Class
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
 System.ComponentModel.DesignerCategory("code")>
Partial Public Class ReinfEvtTabLigInfoLigInclusaoIdeEntLig

   Sub New()
      Me.tpEntLigSpecified = False
      Me.cnpjLigSpecified = False
      Me.iniValidSpecified = False
      Me.fimValidSpecified = False
   End Sub

   ''' <summary>
   ''' Defaults to 0 as a value type; written only if tpEntLigSpecified is True.
   ''' </summary>
   Public Property tpEntLig As UInteger

   <System.Xml.Serialization.XmlIgnore()>
   Public Property tpEntLigSpecified As Boolean

   Public Property cnpjLig As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property cnpjLigSpecified As Boolean

   Public Property iniValid As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property iniValidSpecified As Boolean

   Public Property fimValid As String

   <System.Xml.Serialization.XmlIgnore()>
   Public Property fimValidSpecified As Boolean

End Class

End Namespace
