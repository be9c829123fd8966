' Defines enumerations for NF-e XML fields: transport codes, government entity, issuer country
' name and code, and NF-e purpose. Apart from TEnderEmiXPais, each member's integer equals its XML
' text read as a number and none is 0. As a result, a field of those types left at its default is
' undefined and must be set before XmlSerializer can write it.
Namespace NFe.Classes.Serializar

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TCfopTransp

        ''' <summary>
        ''' The codes are sparse; for example, 5357 is followed by 5359, and 5932 by 6351. Only
        ''' listed codes can be cast in and written, so CType(5358, TCfopTransp) yields an undefined
        ''' value.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("5351")>
        CfopTransp_5351 = 5351

        <System.Xml.Serialization.XmlEnumAttribute("5352")>
        CfopTransp_5352 = 5352

        <System.Xml.Serialization.XmlEnumAttribute("5353")>
        CfopTransp_5353 = 5353

        <System.Xml.Serialization.XmlEnumAttribute("5354")>
        CfopTransp_5354 = 5354

        <System.Xml.Serialization.XmlEnumAttribute("5355")>
        CfopTransp_5355 = 5355

        <System.Xml.Serialization.XmlEnumAttribute("5356")>
        CfopTransp_5356 = 5356

        <System.Xml.Serialization.XmlEnumAttribute("5357")>
        CfopTransp_5357 = 5357

        <System.Xml.Serialization.XmlEnumAttribute("5359")>
        CfopTransp_5359 = 5359

        <System.Xml.Serialization.XmlEnumAttribute("5360")>
        CfopTransp_5360 = 5360

        <System.Xml.Serialization.XmlEnumAttribute("5931")>
        CfopTransp_5931 = 5931

        <System.Xml.Serialization.XmlEnumAttribute("5932")>
        CfopTransp_5932 = 5932

        <System.Xml.Serialization.XmlEnumAttribute("6351")>
        CfopTransp_6351 = 6351

        <System.Xml.Serialization.XmlEnumAttribute("6352")>
        CfopTransp_6352 = 6352

        <System.Xml.Serialization.XmlEnumAttribute("6353")>
        CfopTransp_6353 = 6353

        <System.Xml.Serialization.XmlEnumAttribute("6354")>
        CfopTransp_6354 = 6354

        <System.Xml.Serialization.XmlEnumAttribute("6355")>
        CfopTransp_6355 = 6355

        <System.Xml.Serialization.XmlEnumAttribute("6356")>
        CfopTransp_6356 = 6356

        <System.Xml.Serialization.XmlEnumAttribute("6357")>
        CfopTransp_6357 = 6357

        <System.Xml.Serialization.XmlEnumAttribute("6359")>
        CfopTransp_6359 = 6359

        <System.Xml.Serialization.XmlEnumAttribute("6360")>
        CfopTransp_6360 = 6360

        <System.Xml.Serialization.XmlEnumAttribute("6931")>
        CfopTransp_6931 = 6931

        <System.Xml.Serialization.XmlEnumAttribute("6932")>
        CfopTransp_6932 = 6932

        ''' <summary>
        ''' 7358 is the only code beginning with 7, and neither 5358 nor 6358 is listed alongside
        ''' it.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("7358")>
        CfopTransp_7358 = 7358
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TEnteGov

        ''' <summary>
        ''' Values 1 to 4 are written as single digits, and 0 is not a member.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        Uniao = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        Estados = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        DistritoFederal = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        Municipios = 4
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TEnderEmiXPais

        ''' <summary>
        ''' XML text matching is case-sensitive, so "Brasil" and "BRASIL" need separate members.
        ''' Brasil is implicitly 0 and the default, so an unassigned field is written as "Brasil";
        ''' Brasil_2 appears only when set explicitly or read from "BRASIL".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("Brasil")>
        Brasil

        <System.Xml.Serialization.XmlEnumAttribute("BRASIL")>
        Brasil_2
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe", IncludeInSchema:=False),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TEnderEmiCPais

        ''' <summary>
        ''' The single member's integer equals its code, 1058. The default 0 is not a member, so the
        ''' field must be set before writing.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1058")>
        Pais_1058 = 1058
    End Enum

    <System.SerializableAttribute(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.portalfiscal.inf.br/nfe"),
    System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Enum TFinNFe

        ''' <summary>
        ''' The explicit values 1 to 6 equal the written digits, so the integer is the code itself;
        ''' for example, NFeDevolucaoRetorno is 4 and is written as "4".
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("1")>
        NFeNormal = 1

        <System.Xml.Serialization.XmlEnumAttribute("2")>
        NFeComplementar = 2

        <System.Xml.Serialization.XmlEnumAttribute("3")>
        NFeAjuste = 3

        <System.Xml.Serialization.XmlEnumAttribute("4")>
        NFeDevolucaoRetorno = 4

        <System.Xml.Serialization.XmlEnumAttribute("5")>
        NFeNotaCredito = 5

        <System.Xml.Serialization.XmlEnumAttribute("6")>
        NFeNotaDebito = 6
    End Enum

End Namespace
