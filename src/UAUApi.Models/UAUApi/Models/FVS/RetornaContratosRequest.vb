' Holds the filters for a paged contract lookup: the EmpresaObra key, contract number, search
' text, page and page size.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.FVS

    Public Class RetornaContratosRequest

        Public Property EmpresaObra As String
        Public Property Contrato As Integer
        Public Property TextoPesquisa As String
        Public Property Page As Integer
        Public Property PageSize As Integer

    End Class

End Namespace
