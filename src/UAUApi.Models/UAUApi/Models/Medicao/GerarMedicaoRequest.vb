' Carries rows as a DataTable or as JSON in dt_json, plus a one-byte acao code. Because data and
' data_add are methods, dt_json is the only form that a property-based serializer reads or writes.
Namespace UAUApi.Models.Medicao
    Public Class GerarMedicaoRequest
        Private dtValue As DataTable
        Private _dt_json As String
        Private _acao As Byte
        Public Function data() As DataTable
            ' Converts only while no table is cached, so setting dt_json after a table exists
            ' doesn't change what data returns.
            If dtValue Is Nothing AndAlso Not String.IsNullOrEmpty(Me.dt_json) Then
                dtValue = JsonConvertCustom.DeserializeDataTable(Me.dt_json)
                dt_json = String.Empty
            End If
            Return dtValue
        End Function

        ''' <summary>
        ''' Sets the JSON and the table together, so a following data call returns this same table
        ''' without converting again.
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

        ''' <summary>
        ''' Byte limits acao to the values 0 through 255.
        ''' </summary>
        Public Property acao As Byte
            Get
                Return _acao
            End Get
            Set(ByVal value As Byte)
                _acao = value
            End Set
        End Property
    End Class
End Namespace
