' Enumerations generated from the MDFe schema for XmlSerializer, all in the portalfiscal MDFe
' namespace. In the coded enums, each member's XmlEnum text equals its numeric value, so integer
' and XML agree: TCodUfIBGE.GO is 52 and is written as "52". The choice enums have no XmlEnum
' texts and are excluded from the schema, and their member names are the element names written. Of
' the coded enums, only TMDFeInfMDFeIdeProcEmi has a zero member, so a field of any other coded
' type left at its default matches no XML text.
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.Enumeradores


    ''' <summary>
    ''' Two environment codes, written as "1" and "2".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TAmb

        ''' <summary>
        ''' An XmlEnum text is needed because a Visual Basic identifier cannot begin with a digit,
        ''' so the member is named Item1 and the attribute supplies "1".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        Item2 = 2

    End Enum


    ''' <summary>
    ''' Uses the same codes as TCodUfIBGE from 11 to 53 under ItemNN names, plus 90, 91, 92 and 93.
    ''' Casting a value to TCodUfIBGE gives a named member for codes up to 53 and an unnamed value
    ''' for 90 to 93.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TCOrgaoIBGE

        <System.Xml.Serialization.XmlEnumAttribute("11")> _
        Item11 = 11

        <System.Xml.Serialization.XmlEnumAttribute("12")> _
        Item12 = 12

        <System.Xml.Serialization.XmlEnumAttribute("13")> _
        Item13 = 13

        <System.Xml.Serialization.XmlEnumAttribute("14")> _
        Item14 = 14

        <System.Xml.Serialization.XmlEnumAttribute("15")> _
        Item15 = 15

        <System.Xml.Serialization.XmlEnumAttribute("16")> _
        Item16 = 16

        <System.Xml.Serialization.XmlEnumAttribute("17")> _
        Item17 = 17

        <System.Xml.Serialization.XmlEnumAttribute("21")> _
        Item21 = 21

        <System.Xml.Serialization.XmlEnumAttribute("22")> _
        Item22 = 22

        <System.Xml.Serialization.XmlEnumAttribute("23")> _
        Item23 = 23

        <System.Xml.Serialization.XmlEnumAttribute("24")> _
        Item24 = 24

        <System.Xml.Serialization.XmlEnumAttribute("25")> _
        Item25 = 25

        <System.Xml.Serialization.XmlEnumAttribute("26")> _
        Item26 = 26

        <System.Xml.Serialization.XmlEnumAttribute("27")> _
        Item27 = 27

        <System.Xml.Serialization.XmlEnumAttribute("28")> _
        Item28 = 28

        <System.Xml.Serialization.XmlEnumAttribute("29")> _
        Item29 = 29

        <System.Xml.Serialization.XmlEnumAttribute("31")> _
        Item31 = 31

        <System.Xml.Serialization.XmlEnumAttribute("32")> _
        Item32 = 32

        <System.Xml.Serialization.XmlEnumAttribute("33")> _
        Item33 = 33

        <System.Xml.Serialization.XmlEnumAttribute("35")> _
        Item35 = 35

        <System.Xml.Serialization.XmlEnumAttribute("41")> _
        Item41 = 41

        <System.Xml.Serialization.XmlEnumAttribute("42")> _
        Item42 = 42

        <System.Xml.Serialization.XmlEnumAttribute("43")> _
        Item43 = 43

        <System.Xml.Serialization.XmlEnumAttribute("50")> _
        Item50 = 50

        <System.Xml.Serialization.XmlEnumAttribute("51")> _
        Item51 = 51

        <System.Xml.Serialization.XmlEnumAttribute("52")> _
        Item52 = 52

        <System.Xml.Serialization.XmlEnumAttribute("53")> _
        Item53 = 53

        <System.Xml.Serialization.XmlEnumAttribute("90")> _
        Item90 = 90

        <System.Xml.Serialization.XmlEnumAttribute("91")> _
        Item91 = 91

        <System.Xml.Serialization.XmlEnumAttribute("92")> _
        Item92 = 92

        <System.Xml.Serialization.XmlEnumAttribute("93")> _
        Item93 = 93

    End Enum


    ''' <summary>
    ''' The same numeric codes as TCOrgaoIBGE, named by two-letter abbreviations.
    ''' CInt(TCodUfIBGE.SP) is 35, and it is written as "35".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TCodUfIBGE

        <System.Xml.Serialization.XmlEnumAttribute("11")> _
        RO = 11

        <System.Xml.Serialization.XmlEnumAttribute("12")> _
        AC = 12

        <System.Xml.Serialization.XmlEnumAttribute("13")> _
        AM = 13

        <System.Xml.Serialization.XmlEnumAttribute("14")> _
        RR = 14

        <System.Xml.Serialization.XmlEnumAttribute("15")> _
        PA = 15

        <System.Xml.Serialization.XmlEnumAttribute("16")> _
        AP = 16

        ''' <summary>
        ''' TO is bracketed because it is a Visual Basic keyword; the XML text stays "17".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("17")> _
        [TO] = 17

        <System.Xml.Serialization.XmlEnumAttribute("21")> _
        MA = 21

        <System.Xml.Serialization.XmlEnumAttribute("22")> _
        PI = 22

        <System.Xml.Serialization.XmlEnumAttribute("23")> _
        CE = 23

        <System.Xml.Serialization.XmlEnumAttribute("24")> _
        RN = 24

        <System.Xml.Serialization.XmlEnumAttribute("25")> _
        PB = 25

        <System.Xml.Serialization.XmlEnumAttribute("26")> _
        PE = 26

        <System.Xml.Serialization.XmlEnumAttribute("27")> _
        AL = 27

        <System.Xml.Serialization.XmlEnumAttribute("28")> _
        SE = 28

        <System.Xml.Serialization.XmlEnumAttribute("29")> _
        BA = 29

        <System.Xml.Serialization.XmlEnumAttribute("31")> _
        MG = 31

        <System.Xml.Serialization.XmlEnumAttribute("32")> _
        ES = 32

        <System.Xml.Serialization.XmlEnumAttribute("33")> _
        RJ = 33

        <System.Xml.Serialization.XmlEnumAttribute("35")> _
        SP = 35

        <System.Xml.Serialization.XmlEnumAttribute("41")> _
        PR = 41

        <System.Xml.Serialization.XmlEnumAttribute("42")> _
        SC = 42

        <System.Xml.Serialization.XmlEnumAttribute("43")> _
        RS = 43

        <System.Xml.Serialization.XmlEnumAttribute("50")> _
        MS = 50

        <System.Xml.Serialization.XmlEnumAttribute("51")> _
        MT = 51

        <System.Xml.Serialization.XmlEnumAttribute("52")> _
        GO = 52

        <System.Xml.Serialization.XmlEnumAttribute("53")> _
        DF = 53

    End Enum


    ''' <summary>
    ''' Repeats every TCodUfIBGE member with the same value and adds EX. A TCodUfIBGE value cast to
    ''' this type keeps its name, but EX cast back gives an unnamed 99.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TCodUfIBGE_EX

        <System.Xml.Serialization.XmlEnumAttribute("11")> _
        RO = 11

        <System.Xml.Serialization.XmlEnumAttribute("12")> _
        AC = 12

        <System.Xml.Serialization.XmlEnumAttribute("13")> _
        AM = 13

        <System.Xml.Serialization.XmlEnumAttribute("14")> _
        RR = 14

        <System.Xml.Serialization.XmlEnumAttribute("15")> _
        PA = 15

        <System.Xml.Serialization.XmlEnumAttribute("16")> _
        AP = 16

        <System.Xml.Serialization.XmlEnumAttribute("17")> _
        [TO] = 17

        <System.Xml.Serialization.XmlEnumAttribute("21")> _
        MA = 21

        <System.Xml.Serialization.XmlEnumAttribute("22")> _
        PI = 22

        <System.Xml.Serialization.XmlEnumAttribute("23")> _
        CE = 23

        <System.Xml.Serialization.XmlEnumAttribute("24")> _
        RN = 24

        <System.Xml.Serialization.XmlEnumAttribute("25")> _
        PB = 25

        <System.Xml.Serialization.XmlEnumAttribute("26")> _
        PE = 26

        <System.Xml.Serialization.XmlEnumAttribute("27")> _
        AL = 27

        <System.Xml.Serialization.XmlEnumAttribute("28")> _
        SE = 28

        <System.Xml.Serialization.XmlEnumAttribute("29")> _
        BA = 29

        <System.Xml.Serialization.XmlEnumAttribute("31")> _
        MG = 31

        <System.Xml.Serialization.XmlEnumAttribute("32")> _
        ES = 32

        <System.Xml.Serialization.XmlEnumAttribute("33")> _
        RJ = 33

        <System.Xml.Serialization.XmlEnumAttribute("35")> _
        SP = 35

        <System.Xml.Serialization.XmlEnumAttribute("41")> _
        PR = 41

        <System.Xml.Serialization.XmlEnumAttribute("42")> _
        SC = 42

        <System.Xml.Serialization.XmlEnumAttribute("43")> _
        RS = 43

        <System.Xml.Serialization.XmlEnumAttribute("50")> _
        MS = 50

        <System.Xml.Serialization.XmlEnumAttribute("51")> _
        MT = 51

        <System.Xml.Serialization.XmlEnumAttribute("52")> _
        GO = 52

        <System.Xml.Serialization.XmlEnumAttribute("53")> _
        DF = 53

        ''' <summary>
        ''' The only member beyond those of TCodUfIBGE; it serializes as "99".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("99")> _
        EX = 99

    End Enum

    ''' <summary>
    ''' Three codes, 1 to 3, written as their digits; zero stays unnamed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute()> _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TEmit

        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")> _
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")> _
        Item3 = 3

    End Enum


    ''' <summary>
    ''' Has a single member, so a field of this type can be written only while it holds Item1.
    ''' AnonymousType marks it as an inline schema type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TMDFeInfMDFeIdeIndCanalVerde

        <System.Xml.Serialization.XmlEnumAttribute("1")> _
        Item1 = 1

    End Enum

    ''' <summary>
    ''' Holds only 0 and 3, so its zero default is Item0 and serializes as "0"; 1 and 2 have no
    ''' member.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     Global.System.SerializableAttribute(), _
     Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TMDFeInfMDFeIdeProcEmi

        <Global.System.Xml.Serialization.XmlEnumAttribute("0")> _
        Item0 = 0

        <Global.System.Xml.Serialization.XmlEnumAttribute("3")> _
        Item3 = 3
    End Enum


    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
    Public Enum TMDFeInfMDFeIdeTpEmis
        ''' <summary>
        ''' These attribute lines omit the underscore, which implicit line continuation after an
        ''' attribute allows.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3 = 3
    End Enum


    ''' <summary>
    ''' IncludeInSchema False keeps this enum out of exported schemas. When it serves as a choice
    ''' identifier, CNPJ and CPF are taken as the element names, so renaming a member changes the
    ''' XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")> _
    <System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType

        CNPJ

        CPF

    End Enum


    ''' <summary>
    ''' Has the same two members as ItemChoiceType but is a separate type, so values pass between
    ''' them only through a cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType1

        CNPJ

        CPF

    End Enum


    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType2

        CNPJ

        CPF

    End Enum


    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType3

        CNPJ

        CPF

    End Enum


    ''' <summary>
    ''' The last of five identical CNPJ/CPF choice types. In each, CNPJ is 0 and CPF is 1, so
    ''' integer casts between them keep the element name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType4

        CNPJ

        CPF

    End Enum


    ''' <summary>
    ''' Names the CEP, latitude and longitude choices; latitude and longitude stay lower case
    ''' because the names are written verbatim as element names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType5

        ''' <summary>
        ''' CEP is 0, so an unset choice of this type selects the CEP element.
        ''' </summary>
        CEP

        latitude

        longitude

    End Enum


    ''' <summary>
    ''' Adds idEstrangeiro to the CNPJ and CPF pair, so this type agrees with the two-member choice
    ''' types only for values 0 and 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemChoiceType6

        CNPJ

        CPF

        ''' <summary>
        ''' idEstrangeiro is 2, so a 2 cast to any of the CNPJ/CPF-only types has no member.
        ''' </summary>
        idEstrangeiro

    End Enum


    ''' <summary>
    ''' Four choices with values 0 to 3, from CNPJIPEF to codBanco; codAgencia and codBanco keep
    ''' their lower-camel element names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
    System.SerializableAttribute(), _
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe", _
        IncludeInSchema:=False)> _
    Public Enum ItemsChoiceType

        ''' <summary>
        ''' CNPJIPEF is 0, the default, so an unset choice of this type selects it.
        ''' </summary>
        CNPJIPEF

        PIX

        codAgencia

        codBanco

    End Enum

End Namespace
