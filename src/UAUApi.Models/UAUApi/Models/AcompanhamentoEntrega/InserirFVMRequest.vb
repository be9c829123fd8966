' Holds a DataTable that can arrive as JSON text in dadosfv_m_json and is turned into a table
' lazily, while dadosfv_m_add fills both forms together.
Imports System.Data
Namespace UAUApi.Models.AcompanhamentoEntrega
Public Class InserirFVMRequest
    Private dadosfv_mValue As DataTable

    Public Function dadosfv_m() As DataTable
        ' With no cached table and empty JSON, Nothing is returned; after one decode the JSON
        ' string is blanked.
        If dadosfv_mValue Is Nothing AndAlso Not String.IsNullOrEmpty(dadosfv_m_json) Then
            dadosfv_mValue = JsonConvertCustom.DeserializeDataTable(dadosfv_m_json)
            dadosfv_m_json = String.Empty
        End If
        Return dadosfv_mValue
    End Function

    Public Sub dadosfv_m_add(data As DataTable)
        If data IsNot Nothing Then
            dadosfv_m_json = JsonConvertCustom.SerializeDataTable(data)
        Else
            dadosfv_m_json = String.Empty
        End If
        dadosfv_mValue = data
    End Sub

    Public Property dadosfv_m_json As String
End Class
End Namespace
