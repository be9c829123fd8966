' Enumerations that XmlSerializer uses to read and write coded fields of MDF-e messages, all tied
' to the same XML namespace. Every member carries an XmlEnumAttribute, and that text is what
' appears in the XML, not the member name or number. A field typed with one of these enums can
' therefore hold only the listed codes on the wire. Types marked AnonymousType stand for values
' declared inline inside an element rather than as named schema types. Some enums give members
' explicit numbers equal to their code, while others number them implicitly from 0, which matters
' wherever code casts between integers and these types.
Namespace MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

    ''' <summary>
    ''' Only Item58 is defined, with number 58, so the default 0 of an unassigned field is not a
    ''' member and XmlSerializer has no text for it; the field must be set before writing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TModMD

        <System.Xml.Serialization.XmlEnumAttribute("58")>
        Item58 = 58
    End Enum

    ''' <summary>
    ''' Numbers 1 to 4 equal their codes, so CInt(value).ToString() gives the text the serializer
    ''' writes, for example Item3 gives "3"; as with TModMD, 0 is not a member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TModalMD

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3 = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4 = 4
    End Enum

    ''' <summary>
    ''' Both codes are accepted when reading, and the member stored decides the text written, so
    ''' Item300 is written as "300".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TRetConsSitMDFeProcEventoMDFeVersao

        <System.Xml.Serialization.XmlEnumAttribute("100")>
        Item100 = 100

        <System.Xml.Serialization.XmlEnumAttribute("300")>
        Item300 = 300
    End Enum

    ''' <summary>
    ''' Same codes and numbers as TRetConsSitMDFeProcEventoMDFeVersao but a separate type, so CType
    ''' through Integer converts one to the other without changing the code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TRetConsSitMDFeProtMDFeVersao

        <System.Xml.Serialization.XmlEnumAttribute("100")>
        Item100 = 100

        <System.Xml.Serialization.XmlEnumAttribute("300")>
        Item300 = 300
    End Enum

    ''' <summary>
    ''' Codes 1 to 3 match their numbers; 0 is not a member, so an unassigned field cannot be
    ''' written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TTransp

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3 = 3
    End Enum

    ''' <summary>
    ''' Codes 1 to 4 match their numbers, and an unassigned field holding 0 has no code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TtipoUnidCarga

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3 = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4 = 4
    End Enum

    ''' <summary>
    ''' Seven codes, 1 to 7, each equal to its member's number; 0 has no code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TtipoUnidTransp

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3 = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Item4 = 4

        <System.Xml.Serialization.XmlEnumAttribute("5")>
        Item5 = 5

        <System.Xml.Serialization.XmlEnumAttribute("6")>
        Item6 = 6

        <System.Xml.Serialization.XmlEnumAttribute("7")>
        Item7 = 7
    End Enum

    ''' <summary>
    ''' The two members differ only in accents; reading accepts either spelling and writing emits
    ''' the spelling of the member stored, so a check against InclusãoDFe alone misses documents
    ''' that used the unaccented form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum evIncDFeMDFeDescEvento

        ''' <summary>
        ''' Implicit number 0, so this accented member is also the default of an unassigned field.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("Inclusão DF-e")>
        InclusãoDFe

        <System.Xml.Serialization.XmlEnumAttribute("Inclusao DF-e")>
        InclusaoDFe
    End Enum

    ''' <summary>
    ''' Same accent pair as evIncDFeMDFeDescEvento, so tests for this event text should accept both
    ''' members; the accented one is the default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum evPagtoOperMDFeDescEvento

        <System.Xml.Serialization.XmlEnumAttribute("Pagamento Operação MDF-e")>
        PagamentoOperaçãoMDFe

        <System.Xml.Serialization.XmlEnumAttribute("Pagamento Operacao MDF-e")>
        PagamentoOperacaoMDFe
    End Enum

    ''' <summary>
    ''' Numbers are implicit, 0 to 3, and so differ from the codes; only the XML text carries the
    ''' code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum evPagtoOperMDFeInfPagCompTpComp

        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item03

        ''' <summary>
        ''' Declared fourth, so it holds 3 while its code is "99"; casting the integer 99 to this
        ''' enum gives no defined member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("99")>
        Item99
    End Enum

    ''' <summary>
    ''' Implicit numbers 0 and 1 happen to equal the codes, and Item0 is the default of an
    ''' unassigned field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum evPagtoOperMDFeInfPagIndPag

        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1
    End Enum

    ''' <summary>
    ''' Numbers are explicit here, so Item99 holds 99, unlike evPagtoOperMDFeInfPagCompTpComp. The
    ''' codes also lack the leading zero ("1" rather than "01"), so the two enums cannot be swapped
    ''' even through an integer cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoInfANTTInfPagCompTpComp

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        Item3 = 3

        <System.Xml.Serialization.XmlEnumAttribute("99")>
        Item99 = 99
    End Enum

    ''' <summary>
    ''' Same codes and implicit numbers as evPagtoOperMDFeInfPagIndPag, so an integer cast between
    ''' them keeps the code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoInfANTTInfPagIndPag

        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1
    End Enum

    ''' <summary>
    ''' The members are the ten values 2, 4, 6, 7, 8 and 10 to 14, so other integers are not
    ''' members. Codes are zero-padded, so Item2 holds 2 and is written as "02", and text built from
    ''' the number needs a two-digit format.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoInfANTTValePedCategCombVeic

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item4 = 4

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        Item6 = 6

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        Item7 = 7

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        Item8 = 8

        <System.Xml.Serialization.XmlEnumAttribute("10")>
        Item10 = 10

        <System.Xml.Serialization.XmlEnumAttribute("11")>
        Item11 = 11

        <System.Xml.Serialization.XmlEnumAttribute("12")>
        Item12 = 12

        <System.Xml.Serialization.XmlEnumAttribute("13")>
        Item13 = 13

        <System.Xml.Serialization.XmlEnumAttribute("14")>
        Item14 = 14
    End Enum

    ''' <summary>
    ''' Codes "01" to "03" hold numbers 1 to 3, so building the text from the number needs two
    ''' digits; 0 is not a member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoInfANTTValePedDispTpValePed

        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item2 = 2

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item3 = 3
    End Enum

    ''' <summary>
    ''' Implicit numbers 0 to 2 coincide with the codes, and Item0 is the default of an unassigned
    ''' field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoVeicReboquePropTpProp

        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2
    End Enum

    ''' <summary>
    ''' Implicit numbers 0 to 5 equal the numeric value of the padded codes, so Item05 holds 5 and
    ''' is written as "05"; Item00 is the default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoVeicReboqueTpCar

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
    End Enum

    ''' <summary>
    ''' Same codes and numbering as rodoVeicReboquePropTpProp, so an integer cast between the two
    ''' keeps the code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoVeicTracaoPropTpProp

        <System.Xml.Serialization.XmlEnumAttribute("0")>
        Item0

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2
    End Enum

    ''' <summary>
    ''' Matches rodoVeicReboqueTpCar member for member, including Item00 as the default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoVeicTracaoTpCar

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
    End Enum

    ''' <summary>
    ''' Explicit numbers 1 to 6 with padded codes. Unlike rodoVeicTracaoTpCar there is no code "00",
    ''' so 0 is not a member and the field must be set before writing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum rodoVeicTracaoTpRod

        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01 = 1

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02 = 2

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item03 = 3

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item04 = 4

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        Item05 = 5

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        Item06 = 6
    End Enum

    ''' <summary>
    ''' Eleven members with explicit numbers 1 to 11 and two-digit codes, so Item10 is written as
    ''' "10" and Item01 as "01"; 0 is not a member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TMDFeInfMDFeProdPredTpCarga

        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01 = 1

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02 = 2

        <System.Xml.Serialization.XmlEnumAttribute("03")>
        Item03 = 3

        <System.Xml.Serialization.XmlEnumAttribute("04")>
        Item04 = 4

        <System.Xml.Serialization.XmlEnumAttribute("05")>
        Item05 = 5

        <System.Xml.Serialization.XmlEnumAttribute("06")>
        Item06 = 6

        <System.Xml.Serialization.XmlEnumAttribute("07")>
        Item07 = 7

        <System.Xml.Serialization.XmlEnumAttribute("08")>
        Item08 = 8

        <System.Xml.Serialization.XmlEnumAttribute("09")>
        Item09 = 9

        <System.Xml.Serialization.XmlEnumAttribute("10")>
        Item10 = 10

        <System.Xml.Serialization.XmlEnumAttribute("11")>
        Item11 = 11
    End Enum

    ''' <summary>
    ''' Codes 1 and 2 equal their numbers; an unassigned field holding 0 cannot be written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TMDFeInfMDFeSegInfRespRespSeg

        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Item1 = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Item2 = 2
    End Enum

    ''' <summary>
    ''' Codes "01" and "02" hold numbers 1 and 2, so text built from the number needs a two-digit
    ''' format.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0")>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>
    Public Enum TMDFeInfMDFeTotCUnid

        <System.Xml.Serialization.XmlEnumAttribute("01")>
        Item01 = 1

        <System.Xml.Serialization.XmlEnumAttribute("02")>
        Item02 = 2
    End Enum
End Namespace
