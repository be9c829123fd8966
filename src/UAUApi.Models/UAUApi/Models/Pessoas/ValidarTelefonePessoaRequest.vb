' Phone validation input with codigo_pessoa, d_d_d and numero_tel, plus phone data kept as JSON
' text and decoded to a DataSet on demand.
Imports System.Data

Namespace UAUApi.Models.Pessoas
Public Class ValidarTelefonePessoaRequest

    Public Property codigo_pessoa As Integer
    Public Property d_d_d As String
    Public Property numero_tel As String

    Private dspes_telValue As DataSet

    Public Function dspes_tel() As DataSet
        ' Once a DataSet is cached, later edits to dspes_tel_json are ignored by this method.
        If dspes_telValue Is Nothing AndAlso Not String.IsNullOrEmpty(dspes_tel_json) Then
            dspes_telValue = JsonConvertCustom.DeserializeDataSet(dspes_tel_json)
            dspes_tel_json = String.Empty
        End If
        Return dspes_telValue
    End Function

    ''' <summary>
    ''' Passing Nothing clears both the JSON text and the cached DataSet.
    ''' </summary>
    Public Sub dspes_tel_add(data As DataSet)
        If data IsNot Nothing Then
            dspes_tel_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            dspes_tel_json = String.Empty
        End If
        dspes_telValue = data
    End Sub

    Public Property dspes_tel_json As String

End Class
End Namespace
