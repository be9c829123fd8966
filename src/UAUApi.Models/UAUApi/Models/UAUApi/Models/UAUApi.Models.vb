' Period type with codes DataEntradaNota 1 and DataEmissaoNota 2, so an unset value's default of 0
' is no member.
Imports UAU.Cobranca.Renegociacao
Imports UAU.Cobranca.Services

Namespace UAUApi.Models.UAUApi.Models
    Public Enum TipoPeriodo
        DataEntradaNota = 1
        DataEmissaoNota = 2
    End Enum

End Namespace
