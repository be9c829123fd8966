' Holds evaluation data as a DataTable that travels as JSON text in dadosaval_forn_json. Writing
' through dadosaval_forn_add keeps the JSON and the cached table in step, while the first read
' turns the JSON into the cached table and empties the text.
Namespace UAUApi.Models.AvaliacaoFornecedor
Public Class InserirAvaliacaoFornecedorRequest
    Private dadosaval_fornValue As DataTable
    Public Function dadosaval_forn() As DataTable
        ' Deserialization happens once. After it the JSON is emptied, so later calls return the
        ' cached table.
        If dadosaval_fornValue Is Nothing AndAlso Not String.IsNullOrEmpty(Me.dadosaval_forn_json) Then
            dadosaval_fornValue = JsonConvertCustom.DeserializeDataTable(Me.dadosaval_forn_json)
            Me.dadosaval_forn_json = String.Empty
        End If
        Return dadosaval_fornValue
    End Function

    ''' <summary>
    ''' Passing Nothing clears both the JSON text and the cached table.
    ''' </summary>
    Public Sub dadosaval_forn_add(ByVal data As DataTable)
        If data Is Nothing = False Then
            Me.dadosaval_forn_json = JsonConvertCustom.SerializeDataTable(data)
        Else
            Me.dadosaval_forn_json = String.Empty
        End If
        dadosaval_fornValue = data
    End Sub

    Public Property dadosaval_forn_json As String
End Class

Public Class AvaliacaoComQuestionarioVinculadoRequest
    Public Property codigo_form As String
    Public Property ident_quest As String
End Class
End Namespace
