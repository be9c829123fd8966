' Installment kinds (Contrato 0 to Honorario 3) and a status filter (Ativo 0, Inativo 1, Ambos 2),
' numbered by position.
Namespace UAUApi.Models.ModeloVenda
    Public Enum TipoParcelamentoModeloVenda
        Contrato
        Custas
        Seguro
        Honorario
    End Enum

    Public Enum EnumStatusAtivoInativoFiltro
        Ativo
        Inativo
        Ambos
    End Enum
End Namespace
