' Request body that carries a table of rows, kept either as a live DataTable or as its JSON text
' in dt_json. data_add fills both forms at once, while data turns the JSON into a table on its
' first read and caches it.
Namespace UAUApi.Models.Medicao
    Public Class AdicionarItemEmMedicaoAbertaRequest
        Private dtValue As DataTable
        Private _dt_json As String
        Public Function data() As DataTable
            If dtValue Is Nothing AndAlso Not String.IsNullOrEmpty(Me.dt_json) Then
                dtValue = JsonConvertCustom.DeserializeDataTable(Me.dt_json)
                ' Clearing the JSON after the first conversion means later reads of dt_json return
                ' empty text, while data keeps returning the cached table.
                dt_json = String.Empty
            End If
            Return dtValue
        End Function

        ''' <summary>
        ''' Passing Nothing clears both forms, so a later data call returns Nothing.
        ''' </summary>
        Public Sub data_add(ByVal data As DataTable)
            If data IsNot Nothing Then
                dt_json = JsonConvertCustom.SerializeDataTable(data)
            Else
                dt_json = String.Empty
            End If
            dtValue = data
        End Sub

        Public Property dt_json As String
            Get
                Return _dt_json
            End Get
            Set(ByVal value As String)
                _dt_json = value
            End Set
        End Property
    End Class
End Namespace
