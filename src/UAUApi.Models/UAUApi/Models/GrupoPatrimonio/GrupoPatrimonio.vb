' Holds one group's code, description, last-change date and user; an unset date stays
' Date.MinValue.
Namespace UAUApi.Models.GrupoPatrimonio

    Public Class GrupoPatrimonio
        Public Property codigo_grpat As Integer
        Public Property descricao_grpat As String
        Public Property dataalt_grpat As Date
        Public Property usralt_grpat As String
    End Class
End Namespace
