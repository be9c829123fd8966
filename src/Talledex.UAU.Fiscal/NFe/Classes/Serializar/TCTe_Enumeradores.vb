' Simple types of the CT-e schema (cte_v3.00.xsd) that the CT-e classes name in this namespace, as the schema generator writes them.

Namespace NFe.Classes.Serializar

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeTpImp

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("2")>  _
        Item2
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeTpEmis

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("4")>  _
        Item4

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("5")>  _
        Item5

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("7")>  _
        Item7

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("8")>  _
        Item8
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeIndGlobalizado

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeTpServ

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("0")>  _
        Item0

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("2")>  _
        Item2

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("3")>  _
        Item3

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("4")>  _
        Item4
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeRetira

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("0")>  _
        Item0

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeToma3Toma

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("0")>  _
        Item0

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("2")>  _
        Item2

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("3")>  _
        Item3
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteIdeToma4Toma

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("4")>  _
        Item4
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("07")>  _
        Item07

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("08")>  _
        Item08

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("09")>  _
        Item09

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("10")>  _
        Item10

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("11")>  _
        Item11

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("12")>  _
        Item12

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("13")>  _
        Item13
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteInfCTeNormInfCargaInfQCUnid

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("00")>  _
        Item00

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("01")>  _
        Item01

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("02")>  _
        Item02

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("03")>  _
        Item03

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("04")>  _
        Item04

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("05")>  _
        Item05
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteInfCTeNormInfCteSubIndAlteraToma

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteInfCTeNormInfDocInfOutrosTpDoc

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("00")>  _
        Item00

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("10")>  _
        Item10

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("59")>  _
        Item59

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("65")>  _
        Item65

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("99")>  _
        Item99
    End Enum

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/cte")>  _
    Public Enum TCTeInfCteInfCTeNormSegRespSeg

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("0")>  _
        Item0

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("1")>  _
        Item1

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("2")>  _
        Item2

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("3")>  _
        Item3

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("4")>  _
        Item4

        '''<remarks/>
        <System.Xml.Serialization.XmlEnumAttribute("5")>  _
        Item5
    End Enum

End Namespace
