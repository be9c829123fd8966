' Describes a patrimony subgroup: its code, description and parent group code, plus the alteration
' date and user.
Namespace UAUApi.Models.SubGrupoPat
Public Class SubGrupoPatrimonio
#Region "Propriedades"
    Public Property codigo_subgrpat As Integer
    Public Property descricao_subgrpat As String
    Public Property dataalt_subgrpat As Date
    Public Property codgrpat_subgrpat As Integer
    Public Property usralt_subgrpat As String
#End Region
End Class
End Namespace
