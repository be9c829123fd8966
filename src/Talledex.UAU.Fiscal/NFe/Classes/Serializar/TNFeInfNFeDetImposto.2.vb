' Defines the fixed code lists that XmlSerializer uses when it writes or reads fields in the
' portalfiscal NF-e namespace, one enum per coded field. Members that carry an XmlEnumAttribute
' travel as that attribute's text, so the member name and integer value matter only inside .NET
' code. Members without it travel as their own names. There is no shared state and no call order
' to follow. The rules are that a value must be a declared member when it is serialized, and that
' incoming text must match one of the listed texts exactly and with the same case, or
' deserialization throws. Because an enum field starts at 0, types with no 0 member cannot be
' written until they are assigned.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Each member's text is a single digit equal to its integer, so CInt(value) and the XML agree:
    ''' ModBCST_4 is written as "4" and read back from "4". Reading "7" fails because no member
    ''' carries that text. ModBCST_0 is the value of an unset field.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoICMSICMSSN900ModBCST
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        ModBCST_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        ModBCST_1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        ModBCST_2 = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        ModBCST_3 = 3
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        ModBCST_4 = 4
        <System.Xml.Serialization.XmlEnumAttribute("5")> _
        ModBCST_5 = 5
        <System.Xml.Serialization.XmlEnumAttribute("6")> _
        ModBCST_6 = 6
    End Enum

    ''' <summary>
    ''' Only two members exist, and neither has value 0. A field of this type left at its default
    ''' holds 0, which matches no member, so XmlSerializer raises an instance validation error when
    ''' writing it unless CST_41 or CST_60 is assigned first.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoICMSICMSSTCST
        <System.Xml.Serialization.XmlEnumAttribute("41")> _
        CST_41 = 41
        <System.Xml.Serialization.XmlEnumAttribute("60")> _
        CST_60 = 60
    End Enum

    ''' <summary>
    ''' The XML text has two decimal places while the integer keeps only the whole part.
    ''' ICMSInter12_00 is stored as 12 and written as "12.00". Reading needs the exact text, so "12"
    ''' or "12.0" does not map to any member. Casting to Integer gives the rate without loss only
    ''' because every listed text ends in ".00".
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoICMSUFDestPICMSInter
        <System.Xml.Serialization.XmlEnumAttribute("4.00")> _
        ICMSInter4_00 = 4
        <System.Xml.Serialization.XmlEnumAttribute("7.00")> _
        ICMSInter7_00 = 7
        <System.Xml.Serialization.XmlEnumAttribute("12.00")> _
        ICMSInter12_00 = 12
    End Enum

    ''' <summary>
    ''' Single-digit codes keep a leading zero in the text but not in the integer. CST_05 has value
    ''' 5 but is written as "05". Building the text with Integer.ToString would give "5", which no
    ''' member matches on reading. No member is 0, so a default field is not serializable.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoIPIIPINTCST
        <System.Xml.Serialization.XmlEnumAttribute("01")> _
        CST_01 = 1
        <System.Xml.Serialization.XmlEnumAttribute("02")> _
        CST_02 = 2
        <System.Xml.Serialization.XmlEnumAttribute("03")> _
        CST_03 = 3
        <System.Xml.Serialization.XmlEnumAttribute("04")> _
        CST_04 = 4
        <System.Xml.Serialization.XmlEnumAttribute("05")> _
        CST_05 = 5
        ''' <summary>
        ''' The values jump from 5 to 51. Integers 6 to 50 are not members, and a cast to any of
        ''' them fails when the value is written.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("51")> _
        CST_51 = 51
        <System.Xml.Serialization.XmlEnumAttribute("52")> _
        CST_52 = 52
        <System.Xml.Serialization.XmlEnumAttribute("53")> _
        CST_53 = 53
        <System.Xml.Serialization.XmlEnumAttribute("54")> _
        CST_54 = 54
        <System.Xml.Serialization.XmlEnumAttribute("55")> _
        CST_55 = 55
    End Enum

    ''' <summary>
    ''' CST_00 has value 0, which is also the value of a field that was never assigned. An unset
    ''' field of this type therefore serializes quietly as "00" instead of failing.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoIPIIPITribCST
        <System.Xml.Serialization.XmlEnumAttribute("00")> _
        CST_00 = 0
        <System.Xml.Serialization.XmlEnumAttribute("49")> _
        CST_49 = 49
        <System.Xml.Serialization.XmlEnumAttribute("50")> _
        CST_50 = 50
        <System.Xml.Serialization.XmlEnumAttribute("99")> _
        CST_99 = 99
    End Enum

    ''' <summary>
    ''' These members have no XmlEnumAttribute, so XmlSerializer writes and reads the member names
    ''' themselves: the letters N, R, S and I. Renaming a member changes the XML it produces and
    ''' breaks reading of existing documents. The integers 0 to 3 never appear in the output.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoISSQNCSitTrib
        ''' <summary>
        ''' N has value 0, so an unassigned field of this type is written as "N".
        ''' </summary>
        N = 0
        R = 1
        S = 2
        I = 3
    End Enum

    ''' <summary>
    ''' There are seven contiguous codes, 1 to 7, each with text equal to its integer. There is no 0
    ''' member, so the field must be set before serialization.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoISSQNIndISS
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndicadorISS_1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        IndicadorISS_2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        IndicadorISS_3 = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        IndicadorISS_4 = 4

        <System.Xml.Serialization.XmlEnumAttribute("5")> _
        IndicadorISS_5 = 5

        <System.Xml.Serialization.XmlEnumAttribute("6")> _
        IndicadorISS_6 = 6

        <System.Xml.Serialization.XmlEnumAttribute("7")> _
        IndicadorISS_7 = 7
    End Enum

    ''' <summary>
    ''' There are two codes, 1 and 2, with text equal to the integer. The default 0 is not a member
    ''' and cannot be written.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoISSQNIndIncentivo
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndicadorIncentivo_1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        IndicadorIncentivo_2 = 2
    End Enum

    ''' <summary>
    ''' Zero is a member here, so an unset field serializes as "0" and not as an error.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoIndSomaCOFINSST
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        IndSomaCOFINSST_0 = 0

        ''' <summary>
        ''' This member name does not follow the pattern of IndSomaCOFINSST_0, but only the text "1"
        ''' reaches the XML. Code that compares or parses names, through ToString or [Enum].Parse,
        ''' must use this exact spelling.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndSomaCOFINSSTa_1 = 1
    End Enum

    ''' <summary>
    ''' The codes "01" and "02" have integers 1 and 2. The leading zero exists only in the XML text,
    ''' so Integer.ToString gives "1", not the serialized form.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoPISPISAliqCST
        <System.Xml.Serialization.XmlEnumAttribute("01")> _
        CST_01 = 1
        <System.Xml.Serialization.XmlEnumAttribute("02")> _
        CST_02 = 2
    End Enum

    ''' <summary>
    ''' There are six padded codes, "04" through "09", with integers 4 to 9. For example, CST_07 is
    ''' 7 and is written as "07". No member is 0.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoPISPISNTCST
        <System.Xml.Serialization.XmlEnumAttribute("04")> _
        CST_04 = 4
        <System.Xml.Serialization.XmlEnumAttribute("05")> _
        CST_05 = 5
        <System.Xml.Serialization.XmlEnumAttribute("06")> _
        CST_06 = 6
        <System.Xml.Serialization.XmlEnumAttribute("07")> _
        CST_07 = 7
        <System.Xml.Serialization.XmlEnumAttribute("08")> _
        CST_08 = 8
        <System.Xml.Serialization.XmlEnumAttribute("09")> _
        CST_09 = 9
    End Enum

    ''' <summary>
    ''' The listed codes are not contiguous. Codes 57 to 59, 68, 69 and 76 to 97 are absent, so
    ''' CType(57, TNFeInfNFeDetImpostoPISPISOutrCST) compiles but fails when written, and reading
    ''' "57" fails. Each integer equals its two-digit text, so no padding difference arises in this
    ''' list.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoPISPISOutrCST
        <System.Xml.Serialization.XmlEnumAttribute("49")> _
        CST_49 = 49
        <System.Xml.Serialization.XmlEnumAttribute("50")> _
        CST_50 = 50
        <System.Xml.Serialization.XmlEnumAttribute("51")> _
        CST_51 = 51
        <System.Xml.Serialization.XmlEnumAttribute("52")> _
        CST_52 = 52
        <System.Xml.Serialization.XmlEnumAttribute("53")> _
        CST_53 = 53
        <System.Xml.Serialization.XmlEnumAttribute("54")> _
        CST_54 = 54
        <System.Xml.Serialization.XmlEnumAttribute("55")> _
        CST_55 = 55
        <System.Xml.Serialization.XmlEnumAttribute("56")> _
        CST_56 = 56
        <System.Xml.Serialization.XmlEnumAttribute("60")> _
        CST_60 = 60
        <System.Xml.Serialization.XmlEnumAttribute("61")> _
        CST_61 = 61
        <System.Xml.Serialization.XmlEnumAttribute("62")> _
        CST_62 = 62
        <System.Xml.Serialization.XmlEnumAttribute("63")> _
        CST_63 = 63
        <System.Xml.Serialization.XmlEnumAttribute("64")> _
        CST_64 = 64
        <System.Xml.Serialization.XmlEnumAttribute("65")> _
        CST_65 = 65
        <System.Xml.Serialization.XmlEnumAttribute("66")> _
        CST_66 = 66
        <System.Xml.Serialization.XmlEnumAttribute("67")> _
        CST_67 = 67
        <System.Xml.Serialization.XmlEnumAttribute("70")> _
        CST_70 = 70
        <System.Xml.Serialization.XmlEnumAttribute("71")> _
        CST_71 = 71
        <System.Xml.Serialization.XmlEnumAttribute("72")> _
        CST_72 = 72
        <System.Xml.Serialization.XmlEnumAttribute("73")> _
        CST_73 = 73
        <System.Xml.Serialization.XmlEnumAttribute("74")> _
        CST_74 = 74
        <System.Xml.Serialization.XmlEnumAttribute("75")> _
        CST_75 = 75
        <System.Xml.Serialization.XmlEnumAttribute("98")> _
        CST_98 = 98
        <System.Xml.Serialization.XmlEnumAttribute("99")> _
        CST_99 = 99
    End Enum

    ''' <summary>
    ''' The only member has value 3. Since 0 is not a member, every instance must be set to CST_03
    ''' before serialization, or writing fails.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoPISPISQtdeCST
        <System.Xml.Serialization.XmlEnumAttribute("03")> _
        CST_03 = 3
    End Enum

    ''' <summary>
    ''' This has the same two-code shape as TNFeInfNFeDetImpostoIndSomaCOFINSST but is a separate
    ''' type. A value of one cannot be assigned to the other without a cast, although both serialize
    ''' as "0" or "1".
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetImpostoPISSTIndSoma
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        IndSoma_0 = 0

        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndSoma_1 = 1
    End Enum

    ''' <summary>
    ''' There are two codes, 0 and 1, with text equal to the integer. TpArma_0 is what an unset
    ''' field writes.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdArmaTpArma
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        TpArma_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        TpArma_1 = 1
    End Enum

    ''' <summary>
    ''' There are three codes, 1 to 3, with text equal to the integer. There is no 0 member, so the
    ''' field must be assigned before writing.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdDITpIntermedio
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        TpIntermedio_1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        TpIntermedio_2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        TpIntermedio_3 = 3
    End Enum

    ''' <summary>
    ''' There are thirteen contiguous codes. Codes "1" to "9" are single digits and "10" to "13" are
    ''' unpadded, so Integer.ToString produces the serialized text for every member. For example,
    ''' TpViaTransp_10 is written as "10". No member is 0.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdDITpViaTransp

        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        TpViaTransp_1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        TpViaTransp_2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        TpViaTransp_3 = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        TpViaTransp_4 = 4

        <System.Xml.Serialization.XmlEnumAttribute("5")> _
        TpViaTransp_5 = 5

        <System.Xml.Serialization.XmlEnumAttribute("6")> _
        TpViaTransp_6 = 6

        <System.Xml.Serialization.XmlEnumAttribute("7")> _
        TpViaTransp_7 = 7

        <System.Xml.Serialization.XmlEnumAttribute("8")> _
        TpViaTransp_8 = 8

        <System.Xml.Serialization.XmlEnumAttribute("9")> _
        TpViaTransp_9 = 9

        <System.Xml.Serialization.XmlEnumAttribute("10")> _
        TpViaTransp_10 = 10

        <System.Xml.Serialization.XmlEnumAttribute("11")> _
        TpViaTransp_11 = 11

        <System.Xml.Serialization.XmlEnumAttribute("12")> _
        TpViaTransp_12 = 12

        <System.Xml.Serialization.XmlEnumAttribute("13")> _
        TpViaTransp_13 = 13
    End Enum

    ''' <summary>
    ''' The only member is 1. The default 0 cannot be serialized, so any value of this type that
    ''' gets written must be set to ProdIndBemMovelUsado_1.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdIndBemMovelUsado
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        ProdIndBemMovelUsado_1 = 1
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2612.0"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    Public Enum TNFeInfNFeDetProdIndEscala
        ''' <summary>
        ''' With no XmlEnumAttribute, the XML text is the member name. S has value 0, which is also
        ''' what an unset field writes, and N has value 1.
        ''' </summary>
        S = 0

        N = 1
    End Enum

    ''' <summary>
    ''' There are two codes, 0 and 1, with text equal to the integer. An unset field writes
    ''' ProdIndTot_0 as "0".
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdIndTot
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        ProdIndTot_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        ProdIndTot_1 = 1
    End Enum

    ''' <summary>
    ''' There are three codes, 1 to 3, with text equal to the integer. Value 0 is not a member, so
    ''' the field must be set before writing.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdVeicProdCondVeic
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        CondVeic_1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        CondVeic_2 = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        CondVeic_3 = 3
    End Enum

    ''' <summary>
    ''' There are four contiguous codes, 0 to 3, with text equal to the integer. ProdTpOp_0 is the
    ''' value of an unset field.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdVeicProdTpOp
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        ProdTpOp_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        ProdTpOp_1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        ProdTpOp_2 = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        ProdTpOp_3 = 3
    End Enum

    ''' <summary>
    ''' Codes 5 to 8 are absent between TpRest_4 and TpRest_9. Casting any of them gives a value
    ''' that fails on serialization, and reading "5" fails.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdVeicProdTpRest
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        TpRest_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        TpRest_1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        TpRest_2 = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        TpRest_3 = 3
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        TpRest_4 = 4
        <System.Xml.Serialization.XmlEnumAttribute("9")> _
        TpRest_9 = 9
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeDetProdVeicProdVIN
        ''' <summary>
        ''' Written by name, as R for value 0 or N for value 1. An unset field becomes "R", and
        ''' renaming either member changes the XML.
        ''' </summary>
        R = 0
        N = 1
    End Enum

    ''' <summary>
    ''' Members Item1 to Item4 follow the numeric codes, and the XML text equals the integer, so
    ''' Item3 is 3 and is written as "3". No member has value 0.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeEmitCRT
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        Item2 = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        Item3 = 3
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        Item4 = 4
    End Enum

    ''' <summary>
    ''' Text and integer agree: OperacaoComExterior is 3 and is written as "3". The descriptive
    ''' member names here and in the following enums affect only .NET code, never the XML.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeIdDest
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        OperacaoInterna = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        OperacaoInterEstadual = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        OperacaoComExterior = 3
    End Enum

    ''' <summary>
    ''' Text and integer agree. NaoEConsumidorFinal has value 0, so a field that is never set is
    ''' written as "0".
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeIndFinal
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        NaoEConsumidorFinal = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        EConsumidorFinal = 1
    End Enum

    ''' <summary>
    ''' This enum is declared with IncludeInSchema:=False and without AnonymousType, unlike most
    ''' enums here. That setting governs schema export only; the text written for each member is
    ''' still "0" or "1".
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeIndIntermed
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        IndIntermed_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndIntermed_1 = 1
    End Enum

    ''' <summary>
    ''' This uses the same schema settings as TNFeInfNFeIdeIndIntermed, with three codes, 0 to 2,
    ''' whose text equals the integer. IndPag_0 is the default.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeIndPag
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        IndPag_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndPag_1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        IndPag_2 = 2
    End Enum

    ''' <summary>
    ''' Codes 6 to 8 are missing, and 9 follows 5. The default 0 maps to
    ''' NaoSeAplica_ComplementarOuAjuste, so a field left unset is written as "0" and not rejected.
    ''' </summary>
    <Serializable()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")> _
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeIndPres
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        NaoSeAplica_ComplementarOuAjuste = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        OperacaoPresencial = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        OperacaoNaoPresencial_Internet = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        OperacaoNaoPresencial_Teleatendimento = 3
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        OperacaoNFCe_EntregaADomicilio = 4
        <System.Xml.Serialization.XmlEnumAttribute("5")> _
        OperacaoPresencial_ForaEstabelecimento = 5
        <System.Xml.Serialization.XmlEnumAttribute("9")> _
        OperacaoNaoPresencial_Outros = 9
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeNFrefRefECFMod
        ''' <summary>
        ''' The integers 0, 1 and 2 are only positions and have no relation to the texts "2B", "2C"
        ''' and "2D". Converting the enum to a number gives 0 to 2, never the code, so only
        ''' serialization or an explicit mapping produces the text. An unset field becomes
        ''' ECFMod_2B.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("2B")> _
        ECFMod_2B = 0
        <System.Xml.Serialization.XmlEnumAttribute("2C")> _
        ECFMod_2C = 1
        <System.Xml.Serialization.XmlEnumAttribute("2D")> _
        ECFMod_2D = 2
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeNFrefRefNFMod
        ''' <summary>
        ''' The padded texts "01" and "02" map to integers 1 and 2. Value 0 is not a member, so the
        ''' field must be set.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")> _
        NFMod_01 = 1
        <System.Xml.Serialization.XmlEnumAttribute("02")> _
        NFMod_02 = 2
    End Enum

    ''' <summary>
    ''' Only "01" and "04" exist, as integers 1 and 4. A cast from 2 or 3 gives a value that fails
    ''' when written.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeNFrefRefNFPMod
        <System.Xml.Serialization.XmlEnumAttribute("01")> _
        NFPMod_01 = 1
        <System.Xml.Serialization.XmlEnumAttribute("04")> _
        NFPMod_04 = 4
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeTpEmis
        ''' <summary>
        ''' Code 8 is not a member, since the list runs 1 to 7 and then 9. No member is 0, so an
        ''' unassigned field cannot be written.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        EmissaoNormal = 1
        'Contingência FS-IA, com impressão do DANFE em formulário de segurança
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        Contigencia_FSIA = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        RegimeEspecial_NFF = 3
        'Contingência DPEC (Declaração Prévia da Emissão em Contingência)
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        Contigencia_DPEC = 4
        'Contingência FS-DA, com impressão do DANFE em formulário de segurança
        <System.Xml.Serialization.XmlEnumAttribute("5")> _
        Contigencia_FSDA = 5
        'Contingência SVC-AN (SEFAZ Virtual de Contingência do AN)
        <System.Xml.Serialization.XmlEnumAttribute("6")> _
        Contigencia_SVCAN = 6
        'Contingência SVC-RS (SEFAZ Virtual de Contingência do RS)
        <System.Xml.Serialization.XmlEnumAttribute("7")> _
        Contigencia_SVCRS = 7
        ''' <summary>
        ''' The list jumps from 7 to 9. CType(8, TNFeInfNFeIdeTpEmis) compiles but fails at
        ''' serialization, and reading "8" throws.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("9")> _
        Contigencia_OFFLINE_NFCe = 9
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeTpImp
        ''' <summary>
        ''' Codes 0 to 5 are contiguous, with text equal to the integer. SemGeracaoDANFE has value 0
        ''' and is therefore the value of an unset field.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        SemGeracaoDANFE = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        DANFEnormalRetrato = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        DANFEnormalPaisagem = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        DANFEsimplificado = 3
        'NFC-e
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        DANFEnfce = 4
        'NFC-e em mensagem eletrônica
        <System.Xml.Serialization.XmlEnumAttribute("5")> _
        DANFEnfceMensagemEletronica = 5
    End Enum

    ''' <summary>
    ''' This shares the IncludeInSchema:=False setting with the other non-anonymous enums here.
    ''' There are two codes, 0 and 1, with text equal to the integer.
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeIdeTpNF
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        TpNF_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        TpNF_1 = 1
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeInfAdicProcRefIndProc
        ''' <summary>
        ''' Codes 0 to 4 and 9 exist, and 5 to 8 do not. Text equals the integer, so IndProc_9 is
        ''' written as "9".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")> _
        IndProc_0 = 0
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        IndProc_1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        IndProc_2 = 2
        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        IndProc_3 = 3
        <System.Xml.Serialization.XmlEnumAttribute("4")> _
        IndProc_4 = 4
        <System.Xml.Serialization.XmlEnumAttribute("9")> _
        IndProc_9 = 9
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFeInfAdicProcReftpAto
        ''' <summary>
        ''' The first code keeps a leading zero in the text but not in the integer: TpAto_8 is 8 and
        ''' is written as "08". Codes 10 to 15 match their text. Only 8, 10, 12, 14 and 15 exist, so
        ''' 9, 11 and 13 are not members.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("08")> _
        TpAto_8 = 8
        <System.Xml.Serialization.XmlEnumAttribute("10")> _
        TpAto_10 = 10
        <System.Xml.Serialization.XmlEnumAttribute("12")> _
        TpAto_12 = 12
        <System.Xml.Serialization.XmlEnumAttribute("14")> _
        TpAto_14 = 14
        <System.Xml.Serialization.XmlEnumAttribute("15")> _
        TpAto_15 = 15
    End Enum

    ''' <summary>
    ''' This list has the padded codes "01" to "04" plus "99". The integers are 1 to 4 and 99, and
    ''' nothing between 5 and 98 is a member. Band_04 is written as "04", not "4".
    ''' </summary>
    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18408"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFePagCardTBand
        <System.Xml.Serialization.XmlEnumAttribute("01")> _
        Band_01 = 1
        <System.Xml.Serialization.XmlEnumAttribute("02")> _
        Band_02 = 2
        <System.Xml.Serialization.XmlEnumAttribute("03")> _
        Band_03 = 3
        <System.Xml.Serialization.XmlEnumAttribute("04")> _
        Band_04 = 4
        <System.Xml.Serialization.XmlEnumAttribute("99")> _
        Band_99 = 99
    End Enum

    <Serializable(), System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"), System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Enum TNFeInfNFePagCardTpIntegra
        ''' <summary>
        ''' There are two members, 1 and 2, with text equal to the integer. Value 0 is not a member,
        ''' so the field must be set before serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        TpIntegra1 = 1
        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        TpIntegra2 = 2
    End Enum

End Namespace
