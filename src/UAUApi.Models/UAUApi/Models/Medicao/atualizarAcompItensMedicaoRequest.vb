' Carries a DataTable as JSON in dt_json, plus formato_preco; data_add sets both the string and
' the cache, and data parses the string on first read.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class AtualizarAcompItensMedicaoRequest
  Private dtValue As DataTable

  Public Function data() As DataTable
    If dtValue Is Nothing AndAlso Not String.IsNullOrEmpty(dt_json) Then
      dtValue = JsonConvertCustom.DeserializeDataTable(dt_json)
      ' After parsing, the cached table is the only copy of the rows.
      dt_json = String.Empty
    End If
    Return dtValue
  End Function

  Public Sub data_add(data As DataTable)
    If data IsNot Nothing Then
      dt_json = JsonConvertCustom.SerializeDataTable(data)
    Else
      dt_json = String.Empty
    End If
    dtValue = data
  End Sub

  Public Property dt_json As String
  Public Property formato_preco As String
End Class
End Namespace
