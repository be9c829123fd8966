' Numbers service operations explicitly from 1, so no member holds the default value 0.
Namespace NFe
Public Enum ServicosNFe
    CriarEnviarLote = 1
    EnviarLote = 2
    ConsultarReciboLote = 3
    CancelarNFe = 4
    ConsultarNFe = 5
    EnviarEmail = 6
    SalvarXml = 7
    EnviarCartaCorrecao = 8
End Enum
End Namespace
