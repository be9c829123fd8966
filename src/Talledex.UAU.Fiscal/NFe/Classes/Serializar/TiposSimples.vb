' Defines the enumerations that the XML serialization classes in this namespace use for fields
' restricted to fixed codes in NF-e and CT-e documents. For each member with an XmlEnumAttribute,
' XmlSerializer writes the attribute text, not the member name or its integer. When reading, it
' maps the text back and raises an error for any text not listed. Member names therefore differ
' from the codes wherever a code is not a valid identifier: codes that start with a digit get a
' prefix, hyphens and spaces are dropped, and the keyword TO is bracketed. Every enum except
' TModRef keeps the default integers, which count declaration positions from 0, so casting a
' member to Integer gives its position, not its code.
Imports System.Xml.Serialization

' The simple types (enumerations) of the NF-e and CT-e schemas that the serialization classes of this
' folder use, as the schema generator writes them. The XmlEnum text is what reaches the XML.

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Versão do leiaute da NF-e. The XmlEnum text is what ParaStringVersaoNFe returns.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TVerNFe

        ''' <summary>
        ''' Versao1_00 is declared first, so its underlying value is 0. A TVerNFe field that is
        ''' never assigned holds it and is written as 1.00 when serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1.00")>
        Versao1_00

        <System.Xml.Serialization.XmlEnumAttribute("2.00")>
        Versao2_00

        <System.Xml.Serialization.XmlEnumAttribute("3.10")>
        Versao3_10

        ''' <summary>
        ''' Versao4_00 has underlying value 3, not 4. Comparing versions by casting to Integer
        ''' compares declaration positions, and adding a member anywhere but the end would shift
        ''' those positions.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("4.00")>
        Versao4_00

    End Enum

    ''' <summary>
    ''' Versão do leiaute da distribuição de DF-e.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TVerDistDFe

        ''' <summary>
        ''' TVerDistDFe and TVerDistDFeCTe both write 1.00 for Versao1_00, but their
        ''' XmlTypeAttribute namespaces differ. They are separate types, so a value of one must be
        ''' converted before it goes into a field of the other. Versao1_01 exists only here, so
        ''' converting it by name into TVerDistDFeCTe fails.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1.00")>
        Versao1_00

        <System.Xml.Serialization.XmlEnumAttribute("1.01")>
        Versao1_01

    End Enum

    ''' <summary>
    ''' Versão do leiaute da distribuição de DF-e do CT-e.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TVerDistDFeCTe

        ''' <summary>
        ''' With a single member, a field of this type already holds Versao1_00 by default and can
        ''' only ever write 1.00.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1.00")>
        Versao1_00

    End Enum

    ''' <summary>
    ''' Sigla da UF; EX for operations with the exterior.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TUf

        ''' <summary>
        ''' TUf has 28 members, from AC at 0 to EX at 27. TUfCons and TUfCTe list the same 27 state
        ''' codes in the same order, so an Integer cast between these types keeps AC through TO
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("AC")>
        AC

        <System.Xml.Serialization.XmlEnumAttribute("AL")>
        AL

        <System.Xml.Serialization.XmlEnumAttribute("AM")>
        AM

        <System.Xml.Serialization.XmlEnumAttribute("AP")>
        AP

        <System.Xml.Serialization.XmlEnumAttribute("BA")>
        BA

        <System.Xml.Serialization.XmlEnumAttribute("CE")>
        CE

        <System.Xml.Serialization.XmlEnumAttribute("DF")>
        DF

        <System.Xml.Serialization.XmlEnumAttribute("ES")>
        ES

        <System.Xml.Serialization.XmlEnumAttribute("GO")>
        GO

        <System.Xml.Serialization.XmlEnumAttribute("MA")>
        MA

        <System.Xml.Serialization.XmlEnumAttribute("MG")>
        MG

        <System.Xml.Serialization.XmlEnumAttribute("MS")>
        MS

        <System.Xml.Serialization.XmlEnumAttribute("MT")>
        MT

        <System.Xml.Serialization.XmlEnumAttribute("PA")>
        PA

        <System.Xml.Serialization.XmlEnumAttribute("PB")>
        PB

        <System.Xml.Serialization.XmlEnumAttribute("PE")>
        PE

        <System.Xml.Serialization.XmlEnumAttribute("PI")>
        PI

        <System.Xml.Serialization.XmlEnumAttribute("PR")>
        PR

        <System.Xml.Serialization.XmlEnumAttribute("RJ")>
        RJ

        <System.Xml.Serialization.XmlEnumAttribute("RN")>
        RN

        <System.Xml.Serialization.XmlEnumAttribute("RO")>
        RO

        <System.Xml.Serialization.XmlEnumAttribute("RR")>
        RR

        <System.Xml.Serialization.XmlEnumAttribute("RS")>
        RS

        <System.Xml.Serialization.XmlEnumAttribute("SC")>
        SC

        <System.Xml.Serialization.XmlEnumAttribute("SE")>
        SE

        <System.Xml.Serialization.XmlEnumAttribute("SP")>
        SP

        ''' <summary>
        ''' To is a Visual Basic keyword, so the identifier is escaped with brackets. The brackets
        ''' are not part of the name: code refers to TUf.TO, and the text written is TO.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("TO")>
        [TO]

        ''' <summary>
        ''' EX is the last member, with value 27. Converting a TUf to TUfCons with [Enum].Parse on
        ''' the name fails for EX because TUfCons has no such member. An Integer cast succeeds
        ''' without error but turns EX into SU.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("EX")>
        EX

    End Enum

    ''' <summary>
    ''' Sigla da UF consultada.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TUfCons

        ''' <summary>
        ''' TUfCons repeats TUf's state members in the same order, but it is its own type with its
        ''' own last member, so values from TUf need an explicit conversion before assignment.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("AC")>
        AC

        <System.Xml.Serialization.XmlEnumAttribute("AL")>
        AL

        <System.Xml.Serialization.XmlEnumAttribute("AM")>
        AM

        <System.Xml.Serialization.XmlEnumAttribute("AP")>
        AP

        <System.Xml.Serialization.XmlEnumAttribute("BA")>
        BA

        <System.Xml.Serialization.XmlEnumAttribute("CE")>
        CE

        <System.Xml.Serialization.XmlEnumAttribute("DF")>
        DF

        <System.Xml.Serialization.XmlEnumAttribute("ES")>
        ES

        <System.Xml.Serialization.XmlEnumAttribute("GO")>
        GO

        <System.Xml.Serialization.XmlEnumAttribute("MA")>
        MA

        <System.Xml.Serialization.XmlEnumAttribute("MG")>
        MG

        <System.Xml.Serialization.XmlEnumAttribute("MS")>
        MS

        <System.Xml.Serialization.XmlEnumAttribute("MT")>
        MT

        <System.Xml.Serialization.XmlEnumAttribute("PA")>
        PA

        <System.Xml.Serialization.XmlEnumAttribute("PB")>
        PB

        <System.Xml.Serialization.XmlEnumAttribute("PE")>
        PE

        <System.Xml.Serialization.XmlEnumAttribute("PI")>
        PI

        <System.Xml.Serialization.XmlEnumAttribute("PR")>
        PR

        <System.Xml.Serialization.XmlEnumAttribute("RJ")>
        RJ

        <System.Xml.Serialization.XmlEnumAttribute("RN")>
        RN

        <System.Xml.Serialization.XmlEnumAttribute("RO")>
        RO

        <System.Xml.Serialization.XmlEnumAttribute("RR")>
        RR

        <System.Xml.Serialization.XmlEnumAttribute("RS")>
        RS

        <System.Xml.Serialization.XmlEnumAttribute("SC")>
        SC

        <System.Xml.Serialization.XmlEnumAttribute("SE")>
        SE

        <System.Xml.Serialization.XmlEnumAttribute("SP")>
        SP

        <System.Xml.Serialization.XmlEnumAttribute("TO")>
        [TO]

        ''' <summary>
        ''' SU holds position 27, the slot that EX holds in TUf and TUfCTe. It is the only member
        ''' that differs among the three lists.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("SU")>
        SU

    End Enum

    ''' <summary>
    ''' Sigla da UF of the CT-e schema.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum TUfCTe

        ''' <summary>
        ''' TUfCTe has exactly TUf's members in TUf's order, AC through EX, but its XmlTypeAttribute
        ''' places it in the CT-e namespace. A cast or a conversion by name between TUf and TUfCTe
        ''' maps each member to its namesake.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("AC")>
        AC

        <System.Xml.Serialization.XmlEnumAttribute("AL")>
        AL

        <System.Xml.Serialization.XmlEnumAttribute("AM")>
        AM

        <System.Xml.Serialization.XmlEnumAttribute("AP")>
        AP

        <System.Xml.Serialization.XmlEnumAttribute("BA")>
        BA

        <System.Xml.Serialization.XmlEnumAttribute("CE")>
        CE

        <System.Xml.Serialization.XmlEnumAttribute("DF")>
        DF

        <System.Xml.Serialization.XmlEnumAttribute("ES")>
        ES

        <System.Xml.Serialization.XmlEnumAttribute("GO")>
        GO

        <System.Xml.Serialization.XmlEnumAttribute("MA")>
        MA

        <System.Xml.Serialization.XmlEnumAttribute("MG")>
        MG

        <System.Xml.Serialization.XmlEnumAttribute("MS")>
        MS

        <System.Xml.Serialization.XmlEnumAttribute("MT")>
        MT

        <System.Xml.Serialization.XmlEnumAttribute("PA")>
        PA

        <System.Xml.Serialization.XmlEnumAttribute("PB")>
        PB

        <System.Xml.Serialization.XmlEnumAttribute("PE")>
        PE

        <System.Xml.Serialization.XmlEnumAttribute("PI")>
        PI

        <System.Xml.Serialization.XmlEnumAttribute("PR")>
        PR

        <System.Xml.Serialization.XmlEnumAttribute("RJ")>
        RJ

        <System.Xml.Serialization.XmlEnumAttribute("RN")>
        RN

        <System.Xml.Serialization.XmlEnumAttribute("RO")>
        RO

        <System.Xml.Serialization.XmlEnumAttribute("RR")>
        RR

        <System.Xml.Serialization.XmlEnumAttribute("RS")>
        RS

        <System.Xml.Serialization.XmlEnumAttribute("SC")>
        SC

        <System.Xml.Serialization.XmlEnumAttribute("SE")>
        SE

        <System.Xml.Serialization.XmlEnumAttribute("SP")>
        SP

        <System.Xml.Serialization.XmlEnumAttribute("TO")>
        [TO]

        ''' <summary>
        ''' EX is again at position 27 here, which is why a cast from TUfCTe to TUf keeps it as EX.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("EX")>
        EX

    End Enum

    ''' <summary>
    ''' Código do órgão: the IBGE code of the UF, 90 SUFRAMA, 91 Ambiente Nacional, 92 SVC.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TCOrgaoIBGE

        ''' <summary>
        ''' Members are named Item plus the two-digit code because an identifier cannot begin with a
        ''' digit. The codes are not contiguous, so the underlying values are not the codes: Item11
        ''' is 0, Item21 is 7 and Item35 is 19. Read the numeric code from the XmlEnum text, or
        ''' strip the Item prefix from ToString, rather than using CInt.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("11")>
        Item11

        <System.Xml.Serialization.XmlEnumAttribute("12")>
        Item12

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

        <System.Xml.Serialization.XmlEnumAttribute("29")>
        Item29

        <System.Xml.Serialization.XmlEnumAttribute("31")>
        Item31

        <System.Xml.Serialization.XmlEnumAttribute("32")>
        Item32

        <System.Xml.Serialization.XmlEnumAttribute("33")>
        Item33

        <System.Xml.Serialization.XmlEnumAttribute("35")>
        Item35

        <System.Xml.Serialization.XmlEnumAttribute("41")>
        Item41

        <System.Xml.Serialization.XmlEnumAttribute("42")>
        Item42

        <System.Xml.Serialization.XmlEnumAttribute("43")>
        Item43

        <System.Xml.Serialization.XmlEnumAttribute("50")>
        Item50

        <System.Xml.Serialization.XmlEnumAttribute("51")>
        Item51

        <System.Xml.Serialization.XmlEnumAttribute("52")>
        Item52

        <System.Xml.Serialization.XmlEnumAttribute("53")>
        Item53

        ''' <summary>
        ''' Item90, Item91 and Item92 are the last three members, with underlying values 27, 28 and
        ''' 29. Inserting a code earlier in the list would shift the value of every member after it,
        ''' so stored integers would then decode to different codes.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("90")>
        Item90

        <System.Xml.Serialization.XmlEnumAttribute("91")>
        Item91

        <System.Xml.Serialization.XmlEnumAttribute("92")>
        Item92

    End Enum

    ''' <summary>
    ''' Processo de emissão.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TProcEmi

        ''' <summary>
        ''' The codes 0 to 3 are contiguous and start at 0, so each member's underlying value equals
        ''' its code; Item2, for example, is 2. TOperCompraGov starts at 1 and does not line up this
        ''' way.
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
    ''' Modelo do documento fiscal referenciado. It is the choice identifier of NFref's NotaRef: each
    ''' member is named after the element it selects and valued with the model code (CodModelo_mnf)
    ''' that references it; the fiscal-coupon models 2B, 2C and 2D have no number and take 2.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False)>
    Public Enum TModRef

        ''' <summary>
        ''' Unlike the other enums here, TModRef sets explicit values, so CType(55, TModRef) gives
        ''' refNFe and CType(2, TModRef) gives refECF. No member is 0, so a TModRef variable left at
        ''' its default holds 0, which matches no member and names no element.
        ''' IncludeInSchema:=False keeps the type out of any schema exported from these classes.
        ''' </summary>
        refNF = 1

        ''' <summary>
        ''' There is no XmlEnumAttribute, so the serializer uses the member name itself. Renaming
        ''' refECF would change the element it stands for, while its value stays 2.
        ''' </summary>
        refECF = 2

        refNFP = 4

        ''' <summary>
        ''' refNFe and refCTe carry the numbers 55 and 57 directly. A code with no member, such as
        ''' 3, still converts through CType but yields a value outside the list.
        ''' </summary>
        refNFe = 55

        refCTe = 57

    End Enum

    ''' <summary>
    ''' Tipo de nota de débito.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TTpNFDebito

        ''' <summary>
        ''' The codes keep their leading zero in the XmlEnum text, so the serializer writes 01, and
        ''' a document carrying 1 is rejected on reading. Underlying values are positions, so
        ''' TransferenciaCreditoCooperativa is 0 and DesenquadramentoSN, code 08, is 7.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        TransferenciaCreditoCooperativa

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        AnulacaoCreditoSaidas

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        DebitosNFNaoProcessadas

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        MultaJuros

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        TransferenciaCreditoSucessao

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        PagamentoAntecipado

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        PerdaEstoque

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        DesenquadramentoSN

    End Enum

    ''' <summary>
    ''' Tipo de nota de crédito.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TTpNFCredito

        ''' <summary>
        ''' TTpNFCredito is a separate type from TTpNFDebito even where codes repeat.
        ''' TransferenciaCreditoSucessao is 05 at position 4 in both, so a cast happens to keep it.
        ''' MultasJuros here (01, position 0) and MultaJuros there (04, position 3) do not line up.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("01")>
        MultasJuros

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        ApropriacaoCreditoPresumido

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Retorno

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        ReducaoValores

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        TransferenciaCreditoSucessao

    End Enum

    ''' <summary>
    ''' Tipo de operação com o ente governamental.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TOperCompraGov

        ''' <summary>
        ''' Codes 1 and 2 sit at positions 0 and 1, so CInt(Item2) is 1. Take the numeric code from
        ''' the XmlEnum text, not from a cast.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

    End Enum

    ''' <summary>
    ''' Classificação do crédito presumido de IBS na ZFM.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TTpCredPresIBSZFM

        ''' <summary>
        ''' Codes 0 to 4 run contiguously from 0, so each member's underlying value equals its code,
        ''' and Item0 is the default.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4

    End Enum

    ''' <summary>
    ''' The element written for CpfCnpj: its name is the member name.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum ItemChoiceType

        ''' <summary>
        ''' Each XmlEnum text matches its member name, including the lower-case start of
        ''' idEstrangeiro. The element name comes from this text, so changing the text or its casing
        ''' changes the element written. CNPJ is declared first, so an unset field of this type
        ''' holds CNPJ.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("CNPJ")>
        CNPJ

        <System.Xml.Serialization.XmlEnumAttribute("CPF")>
        CPF

        <System.Xml.Serialization.XmlEnumAttribute("idEstrangeiro")>
        idEstrangeiro

    End Enum

    ''' <summary>
    ''' The IPI group written: IPITrib or IPINT.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum ItemChoiceIPI

        ''' <summary>
        ''' IPINT is declared before IPITrib, so it has value 0. A field of this type that is never
        ''' assigned holds IPINT.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("IPINT")>
        IPINT

        <System.Xml.Serialization.XmlEnumAttribute("IPITrib")>
        IPITrib

    End Enum

    ''' <summary>
    ''' Each of these CST and CSOSN enums has exactly one member with value 0. A field of the type
    ''' therefore already holds that member without assignment and can only serialize to that code,
    ''' here 00. AnonymousType:=True marks each as an inline type of its enclosing element rather
    ''' than a named schema type.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS00CST

        ''' <summary>
        ''' The leading zero belongs to the code: the text written is 00, and a document carrying 0
        ''' fails to deserialize into this type.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("00")>
        Item00

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS10CST

        <System.Xml.Serialization.XmlEnumAttribute("10")>
        Item10

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS20CST

        <System.Xml.Serialization.XmlEnumAttribute("20")>
        Item20

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS30CST

        <System.Xml.Serialization.XmlEnumAttribute("30")>
        Item30

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS51CST

        <System.Xml.Serialization.XmlEnumAttribute("51")>
        Item51

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS60CST

        <System.Xml.Serialization.XmlEnumAttribute("60")>
        Item60

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS70CST

        <System.Xml.Serialization.XmlEnumAttribute("70")>
        Item70

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMS90CST

        <System.Xml.Serialization.XmlEnumAttribute("90")>
        Item90

    End Enum

    ''' <summary>
    ''' The CSOSN enums follow the same one-member pattern with three-digit codes. Item101 has value
    ''' 0 and writes 101.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMSSN101CSOSN

        <System.Xml.Serialization.XmlEnumAttribute("101")>
        Item101

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMSSN201CSOSN

        <System.Xml.Serialization.XmlEnumAttribute("201")>
        Item201

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMSSN500CSOSN

        <System.Xml.Serialization.XmlEnumAttribute("500")>
        Item500

    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoICMSICMSSN900CSOSN

        <System.Xml.Serialization.XmlEnumAttribute("900")>
        Item900

    End Enum

    ''' <summary>
    ''' This type accepts only 03, written with its leading zero. A document carrying 3 fails to
    ''' deserialize into it.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeDetImpostoCOFINSCOFINSQtdeCST

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item03

    End Enum

    ''' <summary>
    ''' Indicador da forma de pagamento: 0 à vista, 1 a prazo.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFePagDetPagIndPag

        ''' <summary>
        ''' Codes 0 and 1 equal the underlying values of Item0 and Item1, so here a cast to Integer
        ''' does give the code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

    End Enum

    ''' <summary>
    ''' Tipo de integração do pagamento com o sistema de automação.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFePagDetPagCardTpIntegra

        ''' <summary>
        ''' Codes start at 1, so Item1 is 0 and Item2 is 1. Compare against the members, not against
        ''' the integers 1 and 2.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

    End Enum

    ''' <summary>
    ''' Bandeira da operadora de cartão.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFePagDetPagCardTBand

        ''' <summary>
        ''' Codes 01 to 09 are contiguous from position 0, so Item01 is 0 and Item09 is 8.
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

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        Item07

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        Item08

        <System.Xml.Serialization.XmlEnumAttribute("09")>
        Item09

        ''' <summary>
        ''' Item99 follows Item09 directly, so its underlying value is 9, far from its code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("99")>
        Item99

    End Enum

    ''' <summary>
    ''' Meio de pagamento.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFePagTPag

        ''' <summary>
        ''' The list skips codes 06 to 09 and 14, so underlying values drift away from the codes:
        ''' Item05 is 4, Item10 is 5, Item15 is 9 and Item99 is 15.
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

        <System.Xml.Serialization.XmlEnumAttribute("10")>
        Item10

        <System.Xml.Serialization.XmlEnumAttribute("11")>
        Item11

        <System.Xml.Serialization.XmlEnumAttribute("12")>
        Item12

        <System.Xml.Serialization.XmlEnumAttribute("13")>
        Item13

        <System.Xml.Serialization.XmlEnumAttribute("15")>
        Item15

        <System.Xml.Serialization.XmlEnumAttribute("16")>
        Item16

        <System.Xml.Serialization.XmlEnumAttribute("17")>
        Item17

        <System.Xml.Serialization.XmlEnumAttribute("18")>
        Item18

        <System.Xml.Serialization.XmlEnumAttribute("19")>
        Item19

        ''' <summary>
        ''' Item90 has underlying value 14. An integer 14 read from storage means code 90 here, not
        ''' code 14, which has no member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("90")>
        Item90

        <System.Xml.Serialization.XmlEnumAttribute("99")>
        Item99

    End Enum

    ''' <summary>
    ''' Código do regime especial de tributação.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeTotalISSQNtotCRegTrib

        ''' <summary>
        ''' Codes 1 to 6 sit at positions 0 to 5, so Item6 has underlying value 5. Only the XmlEnum
        ''' text carries the code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4

        <System.Xml.Serialization.XmlEnumAttribute("5")>
        Item5

        <System.Xml.Serialization.XmlEnumAttribute("6")>
        Item6

    End Enum

    ''' <summary>
    ''' Modalidade do frete; 9 sem ocorrência de transporte.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeTranspModFrete

        ''' <summary>
        ''' These members are named ModFrete_ plus the code instead of Item plus the code, but the
        ''' same rule holds: underlying values are positions, and ModFrete_0 is the default.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        ModFrete_0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        ModFrete_1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        ModFrete_2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        ModFrete_3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        ModFrete_4

        ''' <summary>
        ''' Codes 5 to 8 are absent, so ModFrete_9 comes right after ModFrete_4 with underlying
        ''' value 5. A stored integer 5 therefore means code 9, and a document carrying code 5 fails
        ''' to deserialize.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("9")>
        ModFrete_9

    End Enum

    ''' <summary>
    ''' Tipo da guia de trânsito.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TNFeInfNFeTguiaTransito

        ''' <summary>
        ''' Codes 1 to 7 map to underlying values 0 to 6, so Item7 is 6.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4

        <System.Xml.Serialization.XmlEnumAttribute("5")>
        Item5

        <System.Xml.Serialization.XmlEnumAttribute("6")>
        Item6

        <System.Xml.Serialization.XmlEnumAttribute("7")>
        Item7

    End Enum

    ''' <summary>
    ''' Situação do contribuinte: 0 não habilitado, 1 habilitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TRetConsCadInfConsInfCadCSit

        ''' <summary>
        ''' Item0 and Item1 carry codes equal to their underlying values. A field of this type that
        ''' is not set holds Item0.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

    End Enum

    ''' <summary>
    ''' Indicador de contribuinte credenciado a emitir NF-e.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TRetConsCadInfConsInfCadIndCredNFe

        ''' <summary>
        ''' Codes 0 to 4 match the underlying values. TRetConsCadInfConsInfCadIndCredCTe has the
        ''' same five codes in the same order but is a separate type.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4

    End Enum

    ''' <summary>
    ''' Indicador de contribuinte credenciado a emitir CT-e.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TRetConsCadInfConsInfCadIndCredCTe

        ''' <summary>
        ''' Because the member list mirrors the NF-e indicator exactly, an Integer cast or a
        ''' conversion by name from that type gives the member with the same code.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4

    End Enum

    ''' <summary>
    ''' Serviço solicitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TCancNFeInfCancXServ

        ''' <summary>
        ''' Each of these XServ enums holds a single member, so a field of the type already holds it
        ''' by default, and its text is the only one accepted on reading. Matching is
        ''' case-sensitive, so CANCELAR must appear in upper case exactly as written here.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("CANCELAR")>
        CANCELAR

    End Enum

    ''' <summary>
    ''' Serviço solicitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TConsCadInfConsXServ

        ''' <summary>
        ''' A hyphen cannot appear in an identifier, so the member is CONSCAD while the text written
        ''' is CONS-CAD. ToString returns CONSCAD, so any code that needs the XML text must take it
        ''' from the serializer or the attribute, not from ToString.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("CONS-CAD")>
        CONSCAD

    End Enum

    ''' <summary>
    ''' Serviço solicitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TConsSitNFeXServ

        <System.Xml.Serialization.XmlEnumAttribute("CONSULTAR")>
        CONSULTAR

    End Enum

    ''' <summary>
    ''' Serviço solicitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TConsStatServXServ

        <System.Xml.Serialization.XmlEnumAttribute("STATUS")>
        STATUS

    End Enum

    ''' <summary>
    ''' Serviço solicitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TInutNFeInfInutXServ

        ''' <summary>
        ''' As with the other XServ members, the text is fixed. A document whose element holds any
        ''' other wording or casing cannot be read into this type.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("INUTILIZAR")>
        INUTILIZAR

    End Enum

    ''' <summary>
    ''' Serviço solicitado.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TDownloadNFeXServ

        ''' <summary>
        ''' The text contains a space that the member name DOWNLOADNFE drops, so ToString and the
        ''' serialized text differ here as well.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("DOWNLOAD NFE")>
        DOWNLOADNFE

    End Enum

    ''' <summary>
    ''' Condições de uso da carta de correção, the text with and without accents.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe")>
    Public Enum TEventoInfEventoDetEventoXCondUso

        ''' <summary>
        ''' The member name is the text with spaces, punctuation and symbols removed, since an
        ''' identifier can hold none of them, while the XmlEnum text is written in full. On reading,
        ''' the element must match one of the two texts character for character, including accents,
        ''' spacing and the final period; any other wording fails to deserialize. Because it is
        ''' declared first, this accented form is the default.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("A Carta de Correção é disciplinada pelo § 1º-A do art. 7º do Convênio S/N, de 15 de dezembro de 1970 e pode ser utilizada para regularização de erro ocorrido na emissão de documento fiscal, desde que o erro não esteja relacionado com: I - as variáveis que determinam o valor do imposto tais como: base de cálculo, alíquota, diferença de preço, quantidade, valor da operação ou da prestação; II - a correção de dados cadastrais que implique mudança do remetente ou do destinatário; III - a data de emissão ou de saída.")>
        ACartadeCorreçãoédisciplinadapelo1ºAdoart7ºdoConvênioSNde15dedezembrode1970epodeserutilizadapararegularizaçãodeerroocorridonaemissãodedocumentofiscaldesdequeoerronãoestejarelacionadocomIasvariáveisquedeterminamovalordoimpostotaiscomobasedecálculoalíquotadiferençadepreçoquantidadevalordaoperaçãooudaprestaçãoIIacorreçãodedadoscadastraisqueimpliquemudançadoremetenteoudodestinatárioIIIadatadeemissãooudesaída

        ''' <summary>
        ''' This unaccented form is the second accepted text, with underlying value 1. Choosing
        ''' between the two members decides which wording appears in the document.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("A Carta de Correcao e disciplinada pelo paragrafo 1o-A do art. 7o do Convenio S/N, de 15 de dezembro de 1970 e pode ser utilizada para regularizacao de erro ocorrido na emissao de documento fiscal, desde que o erro nao esteja relacionado com: I - as variaveis que determinam o valor do imposto tais como: base de calculo, aliquota, diferenca de preco, quantidade, valor da operacao ou da prestacao; II - a correcao de dados cadastrais que implique mudanca do remetente ou do destinatario; III - a data de emissao ou de saida.")>
        ACartadeCorrecaoedisciplinadapeloparagrafo1oAdoart7odoConvenioSNde15dedezembrode1970epodeserutilizadapararegularizacaodeerroocorridonaemissaodedocumentofiscaldesdequeoerronaoestejarelacionadocomIasvariaveisquedeterminamovalordoimpostotaiscomobasedecalculoaliquotadiferencadeprecoquantidadevalordaoperacaooudaprestacaoIIacorrecaodedadoscadastraisqueimpliquemudancadoremetenteoudodestinatarioIIIadatadeemissaooudesaida

    End Enum

    ''' <summary>
    ''' Tipo do veículo: 0 tração, 1 reboque.
    ''' </summary>
    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.0.30319.33440"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/cte")>
    Public Enum rodoVeicTpVeic

        ''' <summary>
        ''' Although it is declared in the NFe.Classes.Serializar namespace, its XmlTypeAttribute
        ''' places it in the CT-e namespace. Codes 0 and 1 equal the underlying values of Item0 and
        ''' Item1.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

    End Enum

End Namespace
