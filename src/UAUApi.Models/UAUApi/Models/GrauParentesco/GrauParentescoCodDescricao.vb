' Pairs a code and a name, both kept as plain strings.
Namespace UAUApi.Models.GrauParentesco
Public Class GrauParentescoCodDescricao

    Public Property Codigo As String
    Public Property Nome As String

End Class
End Namespace
