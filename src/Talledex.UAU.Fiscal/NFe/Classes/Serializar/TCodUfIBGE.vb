' Maps each state code to an abbreviated member for NF-e XML in the nfe namespace. Both the
' XmlEnum text and the integer value equal the code. The type repeats TCodUfIBGECTe member for
' member but is a separate type under another XML namespace, so converting between them goes
' through the integer value or the member name.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False)>
    Public Enum TCodUfIBGE

        ''' <summary>
        ''' No member is 0, so a field that is never assigned holds an undefined value that
        ''' XmlSerializer refuses to write. On reading, any text other than the listed codes fails.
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
        ''' The brackets only escape the keyword TO; the member is written as "17".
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


End Namespace
