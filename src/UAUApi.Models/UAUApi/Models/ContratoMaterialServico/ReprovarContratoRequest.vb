' Holds a list of ConsultarAprovacoesRealizadasNoContratoRequest items and a single justificativa
' string.
Imports System.Collections.Generic

Namespace UAUApi.Models.ContratoMaterialServico
    Public Class ReprovarContratoRequest
        Public Property contratos As List(Of ConsultarAprovacoesRealizadasNoContratoRequest)
        Public Property justificativa As String
    End Class
End Namespace
