''' <summary>
''' Codes of type columns that the callers name through the table classes: Tipo_Doc of PessoasDoc,
''' Tipo_pend of PesEndereco and ProspectEndereco.
''' </summary>

Partial Public Class PessoasDocInfo
    ''' <summary>Tipo_Doc: 1 identity card (RG), 2 civil identity register (RIC), 3 professional body registration (OC), 4 driving licence (CNH).</summary>
    Public Enum TipoDocumento
        Identidade = 1
        Seguro_Desemprego = 2
        OC = 3
        CNH = 4
    End Enum
End Class

Partial Public Class PesFisInfo
    ''' <summary>The same Tipo_Doc codes, for the documents kept with the person's personal details.</summary>
    Public Enum TipoDocumento
        Identidade = PessoasDocInfo.TipoDocumento.Identidade
        Seguro_Desemprego = PessoasDocInfo.TipoDocumento.Seguro_Desemprego
        OC = PessoasDocInfo.TipoDocumento.OC
        CNH = PessoasDocInfo.TipoDocumento.CNH
    End Enum
End Class

Partial Public Class PesEndereco
    ''' <summary>Tipo_pend: 0 main address.</summary>
    Public Enum TipoEndereco
        Principal = 0
    End Enum
End Class

Partial Public Class ProspectEndereco
    ''' <summary>Tipo_pend: 0 main address, 1 billing, 2 business.</summary>
    Public Enum EnumTipo
        Principal = 0
        Cobrança = 1
        Comercial = 2
    End Enum
End Class
