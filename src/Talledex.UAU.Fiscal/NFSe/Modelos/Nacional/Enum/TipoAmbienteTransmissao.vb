' Selects the transmission environment, serialized to XML as the text "1" for PRODUCAO or "2" for
' HOMOLOGACAO.
Namespace NFSe.Modelos.Nacional.Enum

Public Enum TipoAmbienteTransmissao
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("1")>  _
    PRODUCAO = 1
    
    '''<remarks/>
    <System.Xml.Serialization.XmlEnumAttribute("2")>  _
    HOMOLOGACAO = 2
End Enum

End Namespace
