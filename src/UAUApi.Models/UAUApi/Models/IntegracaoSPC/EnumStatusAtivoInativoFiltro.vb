' Status filter numbered by position: Ativo 0, Inativo 1, Ambos 2, as in the like-named enums of
' Anexo, ModeloVenda and Prospect.
Namespace UAUApi.Models.IntegracaoSPC
    Public Enum EnumStatusAtivoInativoFiltro
        Ativo
        Inativo
        Ambos
    End Enum
End Namespace
