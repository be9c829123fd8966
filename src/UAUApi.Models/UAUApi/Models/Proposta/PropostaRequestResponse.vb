' Proposal enums: billing kind (Boleto 0, Carne 1), status with explicit codes 1 to 6, and query
' options from 0.
Namespace UAUApi.Models.Proposta

    Public Enum TipoCobrancaBancaria
        Boleto
        Carne
    End Enum

    Public Enum EnumStatusProposta
        Ativa = 1
        Confirmada = 2
        Expirada = 3
        Cancelada = 4
        Vendida = 5
        Quitada = 6
    End Enum

    Public Enum EnumOpcaoConsultaProposta
        Empresa
        EmpObra
        EmpNumProp
    End Enum

End Namespace
