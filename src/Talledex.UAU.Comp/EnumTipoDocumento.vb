''' <summary>
''' Eight document types numbered 1 to 8; no member takes 0.
''' </summary>
Public Enum EnumTipoDocumento
    RG = 1
    RIC = 2
    OC = 3
    CNH = 4
    TituloEleitor = 5
    CertidaoMilitar = 6
    NIF = 7
    AuditorIndependente = 8
End Enum
