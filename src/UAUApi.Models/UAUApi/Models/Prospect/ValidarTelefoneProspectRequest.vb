' Phone validation request whose DataSet travels as JSON in dsprosp_tel_json. dsprosp_tel_add
' stores both the object and its JSON, and dsprosp_tel rebuilds the DataSet from the JSON the
' first time it is needed.
Namespace UAUApi.Models.Prospect
Public Class ValidarTelefoneProspectRequest
    Private dsprosp_telValue As System.Data.DataSet

    Public Property num_prosp As Integer
    Public Property d_d_d As String
    Public Property telefone As String
    Public Property cod_pes As Integer

    Public Function dsprosp_tel() As System.Data.DataSet
        ' Deserializes only when no DataSet is cached. The JSON is then emptied, which leaves the
        ' cached object as the only copy.
        If dsprosp_telValue Is Nothing AndAlso Not String.IsNullOrEmpty(dsprosp_tel_json) Then
            dsprosp_telValue = JsonConvertCustom.DeserializeDataSet(dsprosp_tel_json)
            dsprosp_tel_json = String.Empty
        End If
        Return dsprosp_telValue
    End Function

    Public Sub dsprosp_tel_add(data As System.Data.DataSet)
        If data IsNot Nothing Then
            dsprosp_tel_json = JsonConvertCustom.SerializeDataSet(data)
        Else
            dsprosp_tel_json = String.Empty
        End If
        dsprosp_telValue = data
    End Sub

    Public Property dsprosp_tel_json As String
End Class
End Namespace
