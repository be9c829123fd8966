' Defines the closed sets of codes that the tax part of an invoice item may carry when
' XmlSerializer turns it into XML or reads it back. Each enum maps its members one-to-one onto the
' literal texts in their XmlEnum attributes. Every member's integer value equals that text, so
' CInt of a member gives the same number that appears in the document. The serializer writes the
' XmlEnum text rather than the member name, and on reading it throws when an element holds text
' that no member lists. Every enum is marked anonymous, so each one stands for the value list of a
' single element rather than a named schema type.
Option Explicit On
Option Strict On

Namespace NFe.Classes.Serializar

  ''' <summary>
  ''' Fields of this type start at 0, which no member defines, so a value must be assigned before
  ''' serializing, because XmlSerializer throws on a value with no matching member. The allowed
  ''' texts run 49 to 56, 60 to 67 and 70 to 75, then 98 and 99. A number in a gap, such as 57, can
  ''' still be forced in with CType under Option Strict, but it fails when written.
  ''' ComVisible(False) keeps the type out of COM, and Serializable lets it take part in runtime
  ''' serialization as well as XML.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoCOFINSCOFINSOutrCST As Integer
    ''' <summary>
    ''' The attribute text is what is written: CST_49 becomes the element text 49, and reading 49
    ''' back yields this member.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("49")> CST_49 = 49
    <System.Xml.Serialization.XmlEnum("50")> CST_50 = 50
    <System.Xml.Serialization.XmlEnum("51")> CST_51 = 51
    <System.Xml.Serialization.XmlEnum("52")> CST_52 = 52
    <System.Xml.Serialization.XmlEnum("53")> CST_53 = 53
    <System.Xml.Serialization.XmlEnum("54")> CST_54 = 54
    <System.Xml.Serialization.XmlEnum("55")> CST_55 = 55
    <System.Xml.Serialization.XmlEnum("56")> CST_56 = 56
    <System.Xml.Serialization.XmlEnum("60")> CST_60 = 60
    <System.Xml.Serialization.XmlEnum("61")> CST_61 = 61
    <System.Xml.Serialization.XmlEnum("62")> CST_62 = 62
    <System.Xml.Serialization.XmlEnum("63")> CST_63 = 63
    <System.Xml.Serialization.XmlEnum("64")> CST_64 = 64
    <System.Xml.Serialization.XmlEnum("65")> CST_65 = 65
    <System.Xml.Serialization.XmlEnum("66")> CST_66 = 66
    <System.Xml.Serialization.XmlEnum("67")> CST_67 = 67
    <System.Xml.Serialization.XmlEnum("70")> CST_70 = 70
    <System.Xml.Serialization.XmlEnum("71")> CST_71 = 71
    <System.Xml.Serialization.XmlEnum("72")> CST_72 = 72
    <System.Xml.Serialization.XmlEnum("73")> CST_73 = 73
    <System.Xml.Serialization.XmlEnum("74")> CST_74 = 74
    <System.Xml.Serialization.XmlEnum("75")> CST_75 = 75
    ''' <summary>
    ''' Nothing is defined between 75 and 98, so a text such as 80 is rejected on reading and cannot
    ''' be written.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("98")> CST_98 = 98
    <System.Xml.Serialization.XmlEnum("99")> CST_99 = 99
  End Enum

  ''' <summary>
  ''' Four codes, 0 through 3, each written as its single digit. Because 0 is a member, a field left
  ''' unassigned is valid and silently writes 0, so the serializer does not catch a missing choice.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS00ModBC As Integer
    ''' <summary>
    ''' Integer 0 is also the default of the type, so this is the value any new instance holds until
    ''' something else is set.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' Same four texts as the ICMS00 list but a distinct type. Under Option Strict, a value of one
  ''' cannot be assigned to the other without an explicit conversion, even though the integers
  ''' match.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS10ModBC As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' Seven codes, 0 to 6. The members here are named CST_n, while the ICMS30 list with the same
  ''' texts names them ModBC_n and several others use ModBCST_n, so code must spell each name
  ''' exactly as its own enum does.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS10ModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> CST_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> CST_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> CST_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> CST_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> CST_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> CST_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> CST_6 = 6
  End Enum

  ''' <summary>
  ''' Only the texts 3, 9 and 12 are allowed. The default 0 is not among them, so the field must be
  ''' set before writing.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS10ModDesICMSST As Integer
    <System.Xml.Serialization.XmlEnum("3")> MOTDes_3 = 3
    <System.Xml.Serialization.XmlEnum("9")> MOTDes_9 = 9
    <System.Xml.Serialization.XmlEnum("12")> MOTDes_12 = 12
  End Enum

  ''' <summary>
  ''' Two texts, 1 and 9, and no 0 member, so a field that is never set fails at serialization.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS15MotRedAdRem As Integer
    ''' <summary>
    ''' This member reads and writes the text 1 and has integer value 1, so code that compares by
    ''' number must use 1.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("1")> MOTRed_3 = 1
    <System.Xml.Serialization.XmlEnum("9")> MOTRed_9 = 9
  End Enum

  ''' <summary>
  ''' Two texts, 0 and 1. Since 0 is defined, a field left at its default is written as 0 rather
  ''' than rejected.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.18408"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS20IndDeduzDeson As Integer
    <System.Xml.Serialization.XmlEnum("0")> IndDeduzDeson_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> IndDeduzDeson_1 = 1
  End Enum

  ''' <summary>
  ''' The same four texts, 0 to 3, as the other ModBC lists, kept as a separate type for this group.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS20ModBC As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' Texts 3, 9 and 12. Converting an Integer such as 5 in with CType gives a value with no member,
  ''' which the serializer refuses when writing.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.18408"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS20MotDesICMS As Integer
    <System.Xml.Serialization.XmlEnum("3")> MotDesICMS_3 = 3
    <System.Xml.Serialization.XmlEnum("9")> MotDesICMS_9 = 9
    <System.Xml.Serialization.XmlEnum("12")> MotDesICMS_12 = 12
  End Enum

  ''' <summary>
  ''' Seven codes, 0 to 6, written as digits. Here the members are named ModBC_n, and since 0 is a
  ''' member, the default writes 0.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS30ModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> ModBC_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> ModBC_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> ModBC_6 = 6
  End Enum

  ''' <summary>
  ''' Texts 6, 7 and 9, a different set from the other MotDesICMS lists, which allow 3, 9 and 12. A
  ''' value copied by number from one of those, for example 12, lands on no member here and fails
  ''' when written.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.18408"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS30MotDesICMS As Integer
    <System.Xml.Serialization.XmlEnum("6")> MotDesICMS_6 = 6
    <System.Xml.Serialization.XmlEnum("7")> MotDesICMS_7 = 7
    <System.Xml.Serialization.XmlEnum("9")> MotDesICMS_9 = 9
  End Enum

  ''' <summary>
  ''' Three texts: 40, 41 and 50. Integer 0 is undefined, so the field must be assigned before
  ''' serializing.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS40CST As Integer
    <System.Xml.Serialization.XmlEnum("40")> CST_40 = 40
    <System.Xml.Serialization.XmlEnum("41")> CST_41 = 41
    <System.Xml.Serialization.XmlEnum("50")> CST_50 = 50
  End Enum

  ''' <summary>
  ''' Thirteen texts: 1 through 11 in sequence, then 16 and 90. The default 0 is undefined, so an
  ''' unset field cannot be written.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS40MotDesICMS As Integer
    <System.Xml.Serialization.XmlEnum("1")> DesICMS_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> DesICMS_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> DesICMS_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> DesICMS_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> DesICMS_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> DesICMS_6 = 6
    <System.Xml.Serialization.XmlEnum("7")> DesICMS_7 = 7
    <System.Xml.Serialization.XmlEnum("8")> DesICMS_8 = 8
    <System.Xml.Serialization.XmlEnum("9")> DesICMS_9 = 9
    <System.Xml.Serialization.XmlEnum("10")> DesICMS_10 = 10
    <System.Xml.Serialization.XmlEnum("11")> DesICMS_11 = 11
    ''' <summary>
    ''' The run stops at 11 and resumes at 16, so the integers 12 to 15 convert to no member and
    ''' fail when written.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("16")> DesICMS_16 = 16
    <System.Xml.Serialization.XmlEnum("90")> DesICMS_90 = 90
  End Enum

  ''' <summary>
  ''' Four texts, 0 to 3. As in the other ModBC lists, the default value 0 is itself a valid member.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS51ModBC As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' The same 0 to 3 set as the other ModBC lists, declared again as a separate type for this
  ''' group.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS70ModBC As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' Seven texts, 0 to 6, named ModBCST_n. The range matches the ICMS90, Part, SN201 and SN202
  ''' lists, but none of them is assignable to another without an explicit conversion.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS70ModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBCST_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBCST_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBCST_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBCST_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> ModBCST_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> ModBCST_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> ModBCST_6 = 6
  End Enum

  ''' <summary>
  ''' Texts 3, 9 and 12, the same set as the ICMS20 and ICMS90 MotDesICMS lists, so a value moved
  ''' between those three by integer keeps a defined member.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.18408"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS70MotDesICMS As Integer
    <System.Xml.Serialization.XmlEnum("3")> MotDesICMS_3 = 3
    <System.Xml.Serialization.XmlEnum("9")> MotDesICMS_9 = 9
    <System.Xml.Serialization.XmlEnum("12")> MotDesICMS_12 = 12
  End Enum

  ''' <summary>
  ''' Four texts, 0 to 3. Zero is defined, so an untouched field serializes as 0.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS90ModBC As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' Seven texts, 0 to 6, with members named ModBCST_n. Zero is the default and a valid member.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS90ModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBCST_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBCST_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBCST_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBCST_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> ModBCST_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> ModBCST_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> ModBCST_6 = 6
  End Enum

  ''' <summary>
  ''' Only 3, 9 and 12 are accepted. Any other integer forced in through CType, including the
  ''' default 0, makes serialization throw.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.18408"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMS90MotDesICMS As Integer
    <System.Xml.Serialization.XmlEnum("3")> MotDesICMS_3 = 3
    <System.Xml.Serialization.XmlEnum("9")> MotDesICMS_9 = 9
    <System.Xml.Serialization.XmlEnum("12")> MotDesICMS_12 = 12
  End Enum

  ''' <summary>
  ''' Two texts, 10 and 90, and no zero member, so the field must be set before writing.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSPartCST As Integer
    <System.Xml.Serialization.XmlEnum("10")> CST_10 = 10
    <System.Xml.Serialization.XmlEnum("90")> CST_90 = 90
  End Enum

  ''' <summary>
  ''' Four texts, 0 to 3, separate from the identical ModBC lists of the other groups.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSPartModBC As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

  ''' <summary>
  ''' Seven texts, 0 to 6. Reading any other digit, such as 7, makes the serializer throw.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSPartModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBCST_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBCST_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBCST_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBCST_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> ModBCST_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> ModBCST_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> ModBCST_6 = 6
  End Enum

  ''' <summary>
  ''' Four three-digit texts: 102, 103, 300 and 400. The gaps between them hold no members, and the
  ''' default 0 is undefined.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSSN102CSOSN As Integer
    ''' <summary>
    ''' Written as the full three-digit text 102, with the integer value matching it exactly.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("102")> CSOSN_102 = 102
    <System.Xml.Serialization.XmlEnum("103")> CSOSN_103 = 103
    <System.Xml.Serialization.XmlEnum("300")> CSOSN_300 = 300
    <System.Xml.Serialization.XmlEnum("400")> CSOSN_400 = 400
  End Enum

  ''' <summary>
  ''' Seven texts, 0 to 6, with members named ModBCST_n. Zero is valid, so the default writes 0.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSSN201ModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBCST_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBCST_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBCST_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBCST_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> ModBCST_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> ModBCST_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> ModBCST_6 = 6
  End Enum

  ''' <summary>
  ''' Only 202 and 203 are allowed. Integer 0 is not a member, so an unassigned field fails at write
  ''' time.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSSN202CSOSN As Integer
    <System.Xml.Serialization.XmlEnum("202")> CSOSN_202 = 202
    <System.Xml.Serialization.XmlEnum("203")> CSOSN_203 = 203
  End Enum

  ''' <summary>
  ''' Seven texts, 0 to 6, the same as the SN201 list but a separate type that needs explicit
  ''' conversion between the two.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSSN202ModBCST As Integer
    <System.Xml.Serialization.XmlEnum("0")> ModBCST_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBCST_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBCST_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBCST_3 = 3
    <System.Xml.Serialization.XmlEnum("4")> ModBCST_4 = 4
    <System.Xml.Serialization.XmlEnum("5")> ModBCST_5 = 5
    <System.Xml.Serialization.XmlEnum("6")> ModBCST_6 = 6
  End Enum

  ''' <summary>
  ''' Four texts, 0 to 3, the last of the ModBC lists and separate from the others.
  ''' </summary>
  <System.Serializable(), _
   System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
   System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), _
   System.Runtime.InteropServices.ComVisible(False)> _
  Public Enum TNFeInfNFeDetImpostoICMSICMSSN900ModBC As Integer
    ''' <summary>
    ''' The default value 0 is this member, so a field that is never assigned writes 0 without
    ''' error.
    ''' </summary>
    <System.Xml.Serialization.XmlEnum("0")> ModBC_0 = 0
    <System.Xml.Serialization.XmlEnum("1")> ModBC_1 = 1
    <System.Xml.Serialization.XmlEnum("2")> ModBC_2 = 2
    <System.Xml.Serialization.XmlEnum("3")> ModBC_3 = 3
  End Enum

End Namespace
