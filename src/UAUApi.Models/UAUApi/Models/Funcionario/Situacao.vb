' Employee situations, numbered implicitly from Ativo 0 to TerminoDeVinculo 8, so an insertion
' shifts every later code.
Namespace UAUApi.Models.Funcionario

    Public Enum Situacao
        Ativo
        Demitido
        Doente
        Licenciado
        Outros
        EmDemissao
        EmFerias
        RescisaoComplementar
        TerminoDeVinculo
    End Enum

End Namespace
