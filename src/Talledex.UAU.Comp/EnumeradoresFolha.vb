''' <summary>
''' The payroll enums of Enumeradores: the origin codes of the hour bank change comments, the
''' employee record occurrence types (NumTOc_FFunc, as the TipoOcorrencia reference table numbers
''' them) and the employment contract types (TipoContrato_CapRh).
''' </summary>
Partial Public Class Enumeradores

    ''' <summary>The origem of MontaComentarioDeAlteracaoDoBH: 1 the hour bank's settings, 2 the union's.</summary>
    Enum OrigemChamadaClasse
        frmBancoHoras_ParamBH = 1
        frmBancoHoras_ParamSind = 2
    End Enum

    ''' <summary>NumTOc_FFunc: 12 start of a leave, 13 return from a leave.</summary>
    Enum TipoOcorrencia As Byte
        LicencaMaternidade = 12
        Retorno = 13
    End Enum

    ''' <summary>TipoContrato_CapRh: 2 for a fixed term defined in days.</summary>
    Enum teContratoTrabalho
        ttPrazoDeterminadoDias = 2
    End Enum

End Class
