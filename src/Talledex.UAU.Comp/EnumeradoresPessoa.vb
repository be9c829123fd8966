''' <summary>
''' The person enums of Enumeradores: the person class (Tipo_pes), address type (Tipo_pend) and
''' document type (Tipo_Doc) codes as the person screens store them.
''' </summary>
Partial Public Class Enumeradores

    ''' <summary>Tipo_pes: 0 for an individual.</summary>
    Enum ClassePessoa
        PessoaFisica = 0
    End Enum

    ''' <summary>Tipo_pend: 0 main address, 1 correspondence (billing), 2 business.</summary>
    Enum tipoEndereco
        Antigo = 0
        Correspondencia = 1
        EUA = 2
    End Enum

    ''' <summary>Tipo_Doc: 1 for an identity card (RG), as EnumTipoDocumento.</summary>
    Enum TipoDoc
        RG = 1
    End Enum

End Class
