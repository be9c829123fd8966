' Response row pairing an active financial movement category code with its description, both
' carried as strings.
Option Strict On
Option Explicit On

Namespace UAUApi.Models.ConfigGerais
    Public Class ConsultarCategoriaMovimentacaoFinanceiraAtivasResponse

#Region "PROPERTIES"
        Public Property CodCategoria As String
        Public Property DescCategoria As String
#End Region

    End Class
End Namespace
