' Marks a federal registration as CPF or CNPJ, written to XML as "1" or "2" respectively.
Namespace NFSe.Modelos.Nacional.Enum

Public Enum TipoInscricaoFederal
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>  _
    CPF = 1
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>  _
    CNPJ = 2
End Enum

End Namespace
