' Declares the enumerations used when CT-e XML in the portalfiscal cte namespace, including
' several tax situation codes, is read and written with XmlSerializer. Each member carries an
' XmlEnumAttribute whose string is the exact text written to the XML and the only text accepted
' when reading; the member name and integer never appear in the document. Every enum here except
' TCodUfIBGECTe leaves its members without explicit values, so their integers run 0, 1, 2 in
' declaration order and usually differ from the XML text. No type here holds state or refers to
' another.
Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Identificação:  Tipo do documento fiscal referenciado
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModDoc

        ''' <summary>
        ''' Item01 comes first and has no explicit value, so it is 0 and is what an unassigned
        ''' TModDoc field holds; it is written as "01".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01

        ''' <summary>
        ''' Codes containing letters, such as "1B", cannot be enum integers, so the code exists only
        ''' in the attribute text. For example, CInt(TModDoc.Item1B) is 1, while the XML reads "1B".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1B")>
        Item1B

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02

        <System.Xml.Serialization.XmlEnumAttribute("2D")>
        Item2D

        <System.Xml.Serialization.XmlEnumAttribute("2E")>
        Item2E

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item04

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        Item06

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        Item07

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        Item08

        ''' <summary>
        ''' Integers follow declaration order, so Item8B is 9. Inserting or moving a member shifts
        ''' the integer of every later member but leaves all the XML text unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("8B")>
        Item8B

        <System.Xml.Serialization.XmlEnumAttribute("09")>
        Item09

        <System.Xml.Serialization.XmlEnumAttribute("10")>
        Item10

        <System.Xml.Serialization.XmlEnumAttribute("11")>
        Item11

        <System.Xml.Serialization.XmlEnumAttribute("13")>
        Item13

        <System.Xml.Serialization.XmlEnumAttribute("14")>
        Item14

        <System.Xml.Serialization.XmlEnumAttribute("15")>
        Item15

        <System.Xml.Serialization.XmlEnumAttribute("16")>
        Item16

        <System.Xml.Serialization.XmlEnumAttribute("17")>
        Item17

        <System.Xml.Serialization.XmlEnumAttribute("18")>
        Item18

        <System.Xml.Serialization.XmlEnumAttribute("20")>
        Item20

        <System.Xml.Serialization.XmlEnumAttribute("21")>
        Item21

        <System.Xml.Serialization.XmlEnumAttribute("22")>
        Item22

        <System.Xml.Serialization.XmlEnumAttribute("23")>
        Item23

        <System.Xml.Serialization.XmlEnumAttribute("24")>
        Item24

        <System.Xml.Serialization.XmlEnumAttribute("25")>
        Item25

        <System.Xml.Serialization.XmlEnumAttribute("26")>
        Item26

        <System.Xml.Serialization.XmlEnumAttribute("27")>
        Item27

        <System.Xml.Serialization.XmlEnumAttribute("28")>
        Item28

        ''' <summary>
        ''' Item55 is 28 by position, so casting it to Integer does not give 55; compare it by
        ''' member or by its XML text.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("55")>
        Item55
    End Enum

    ''' <summary>
    ''' Código do IBGE das Unidades da Federação (utilizada para evitar erros de grafia)
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IncludeInSchema:=False)>
    Public Enum TCodUfIBGECTe

        ''' <summary>
        ''' Unlike the other enums in this file, each member's integer equals its code, so
        ''' CInt(TCodUfIBGECTe.SP) is 35 and a numeric code can be cast back. No member is 0, so a
        ''' field left at its default matches no XmlEnum text and XmlSerializer refuses to write it.
        ''' IncludeInSchema:=False leaves the type out of exported schemas.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("11")>
        RO = 11

        <System.Xml.Serialization.XmlEnumAttribute("12")>
        AC = 12

        <System.Xml.Serialization.XmlEnumAttribute("13")>
        AM = 13

        <System.Xml.Serialization.XmlEnumAttribute("14")>
        RR = 14

        <System.Xml.Serialization.XmlEnumAttribute("15")>
        PA = 15

        <System.Xml.Serialization.XmlEnumAttribute("16")>
        AP = 16

        ''' <summary>
        ''' The brackets only escape the Visual Basic keyword TO; the member is named TO and is
        ''' written as "17".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("17")>
        [TO] = 17

        <System.Xml.Serialization.XmlEnumAttribute("21")>
        MA = 21

        <System.Xml.Serialization.XmlEnumAttribute("22")>
        PI = 22

        <System.Xml.Serialization.XmlEnumAttribute("23")>
        CE = 23

        <System.Xml.Serialization.XmlEnumAttribute("24")>
        RN = 24

        <System.Xml.Serialization.XmlEnumAttribute("25")>
        PB = 25

        <System.Xml.Serialization.XmlEnumAttribute("26")>
        PE = 26

        <System.Xml.Serialization.XmlEnumAttribute("27")>
        AL = 27

        <System.Xml.Serialization.XmlEnumAttribute("28")>
        SE = 28

        <System.Xml.Serialization.XmlEnumAttribute("29")>
        BA = 29

        <System.Xml.Serialization.XmlEnumAttribute("31")>
        MG = 31

        <System.Xml.Serialization.XmlEnumAttribute("32")>
        ES = 32

        <System.Xml.Serialization.XmlEnumAttribute("33")>
        RJ = 33

        ''' <summary>
        ''' Codes are not contiguous (33 then 35, 43 then 50), so casting an integer such as 34
        ''' gives an undefined value that cannot be serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("35")>
        SP = 35

        <System.Xml.Serialization.XmlEnumAttribute("41")>
        PR = 41

        <System.Xml.Serialization.XmlEnumAttribute("42")>
        SC = 42

        <System.Xml.Serialization.XmlEnumAttribute("43")>
        RS = 43

        <System.Xml.Serialization.XmlEnumAttribute("50")>
        MS = 50

        <System.Xml.Serialization.XmlEnumAttribute("51")>
        MT = 51

        <System.Xml.Serialization.XmlEnumAttribute("52")>
        GO = 52

        <System.Xml.Serialization.XmlEnumAttribute("53")>
        DF = 53
    End Enum

    ''' <summary>
    ''' Indicador de documentos fiscais associados ao CT-e:
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TDocAssoc

        ''' <summary>
        ''' Item00 is the integer 0 and the default, written as "00".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("00")>
        Item00

        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item03

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item04

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        Item05

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        Item06

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        Item07

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        Item08

        <System.Xml.Serialization.XmlEnumAttribute("09")>
        Item09

        <System.Xml.Serialization.XmlEnumAttribute("10")>
        Item10

        <System.Xml.Serialization.XmlEnumAttribute("11")>
        Item11

        <System.Xml.Serialization.XmlEnumAttribute("12")>
        Item12

        ''' <summary>
        ''' Item99 is 13 by position, not 99.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("99")>
        Item99
    End Enum


    ''' <summary>
    ''' Indicador do Tipo do CT-e
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TFinCTe

        ''' <summary>
        ''' Here the integer happens to equal the digit, because the members start at "0" and step
        ''' by one in order: Item0 is 0 and Item3 is 3.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3
    End Enum


    ''' <summary>
    ''' Identificação do TAG do modelo da Nota Fiscal
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModNF
        ''' <summary>
        ''' With only two members, Item04 is the integer 1 but is written as "04".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item04
    End Enum


    ''' <summary>
    ''' Código do Modelo do Transportador de Carga
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TModTransp

        ''' <summary>
        ''' Item01 is 0, so each integer is one less than its code; for example, Item06 is 5.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item03

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item04

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        Item05

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        Item06
    End Enum

    ''' <summary>
    ''' Unlike the enums around it, this type carries only XmlEnumAttribute. Its single member
    ''' Item90 is 0, so a field of this type, even one never assigned, is always written as "90".
    ''' </summary>
    Public Enum TImpICMS90CST
        <System.Xml.Serialization.XmlEnumAttribute("90")>
        Item90
    End Enum

    ''' <summary>
    ''' Has the same single member and text as TImpICMS90CST but is a separate type, so a change to
    ''' one does not carry over to the other.
    ''' </summary>
    Public Enum TImpICMSSNCST
        <System.Xml.Serialization.XmlEnumAttribute("90")>
        Item90
    End Enum


    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMSCTe

        ''' <summary>
        ''' AnonymousType:=True keeps the type out of exported schemas as a named type. Text
        ''' matching is exact, so "00" maps to Item00 and "1" maps to Item1, but "0" or "01" in the
        ''' XML matches neither member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("00")>
        Item00

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("20")>
        Item20

        <System.Xml.Serialization.XmlEnumAttribute("40")>
        Item40

        <System.Xml.Serialization.XmlEnumAttribute("41")>
        Item41

        <System.Xml.Serialization.XmlEnumAttribute("51")>
        Item51

        ''' <summary>
        ''' Item90 is 6 by position.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("90")>
        Item90
    End Enum


    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TImpICMS45CST

        ''' <summary>
        ''' All three codes also appear in TImpICMSCTe, but the integers differ: Item40 is 0 here
        ''' and 3 there. Convert between the two types by name or text, not by integer cast.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("40")>
        Item40

        <System.Xml.Serialization.XmlEnumAttribute("41")>
        Item41

        <System.Xml.Serialization.XmlEnumAttribute("51")>
        Item51
    End Enum

End Namespace
