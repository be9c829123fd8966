' Response row pairing an active accounting entry history code with its description, both carried
' as strings.
Option Strict On
Option Explicit On

Namespace UAUApi.Models.ConfigGerais
    Public Class ConsultarHistoricoLancamentoContabilAtivosResponse

#Region "PROPERTIES"
        Public Property CodHistorico As String
        Public Property DescHistorico As String
#End Region

    End Class
End Namespace
