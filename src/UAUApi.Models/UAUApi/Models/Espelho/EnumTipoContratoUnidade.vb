Namespace UAUApi.Models.Espelho
    Public Enum EnumTipoContratoUnidade
        Venda
        Aluguel
        PropostaVenda
        MedicaoContratoVenda
        Revenda
        Todos
    End Enum
End Namespace
