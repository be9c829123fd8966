''' <summary>
''' Tipo_Doc of PessoasDoc for the documents GerEmpresas reads: the accountant's CRC is a
''' professional body registration (OC, 3 in EnumTipoDocumento).
''' </summary>
Public Enum enumTipoEtapaDocumento
    CRC = 3
End Enum
