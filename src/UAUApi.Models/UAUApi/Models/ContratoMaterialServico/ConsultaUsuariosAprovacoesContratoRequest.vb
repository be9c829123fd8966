' Request data holding an empresa number, a contrato string and a usuarios list that stays Nothing
' until assigned.
Imports System.Collections.Generic

Namespace UAUApi.Models.ContratoMaterialServico
    Public Class ConsultaUsuariosAprovacoesContratoRequest
        Public Property empresa As Integer
        Public Property contrato As String
        Public Property usuarios As List(Of String)
    End Class

End Namespace
