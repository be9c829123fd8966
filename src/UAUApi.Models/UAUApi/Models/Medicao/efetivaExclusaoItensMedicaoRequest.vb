' Holds item rows as a DataTable carried in dt_json; data_add serializes the table into the
' string, and data deserializes it once and caches it.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Medicao
Public Class EfetivaExclusaoItensMedicaoRequest
  Private dtValue As DataTable

  Public Function data() As DataTable
    If dtValue Is Nothing AndAlso Not String.IsNullOrEmpty(dt_json) Then
      dtValue = JsonConvertCustom.DeserializeDataTable(dt_json)
      ' Once this clears the string, serializing the object again sends no rows.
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
