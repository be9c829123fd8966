' Pairs integer codigo_empresa and string codigo_obra, each with its descricao text, as one row.
Namespace UAUApi.Models.AcompanhamentosServicos.APP

Public Class MinhasObras
    Public Property codigo_empresa As Integer
    Public Property descricao_empresa As String
    Public Property codigo_obra As String
    Public Property descricao_obra As String
End Class
End Namespace
