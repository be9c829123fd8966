' Gathers what a save check on a measurement needs: Integer codes, an obra text, a Double
' subtotal, an enum_acao number and the item rows. The rows are kept either as a DataTable or as
' JSON in itens_medicao_json, the only row form a property-based serializer sees.
Namespace UAUApi.Models.Medicao
    Public Class ValidarGravarMedicaoRequest
        Private _empresa As Integer
        Public Property empresa As Integer
            Get
                Return _empresa
            End Get
            Set(value As Integer)
                _empresa = value
            End Set
        End Property
        ''' <summary>
        ''' contrato is declared Int32, which is the same type as Integer, so it has the same range
        ''' as the other codes.
        ''' </summary>
        Private _contrato As Int32
        Public Property contrato() As Int32
            Get
                Return _contrato
            End Get
            Set(ByVal Value As Int32)
                _contrato = Value
            End Set
        End Property
        Private _obra As String
        Public Property obra As String
            Get
                Return _obra
            End Get
            Set(value As String)
                _obra = value
            End Set
        End Property
        Private _codigo_medicao As Integer
        Public Property codigo_medicao As Integer
            Get
                Return _codigo_medicao
            End Get
            Set(value As Integer)
                _codigo_medicao = value
            End Set
        End Property
        Private _sub_total_itens As Double
        Public Property sub_total_itens As Double
            Get
                Return _sub_total_itens
            End Get
            Set(value As Double)
                _sub_total_itens = value
            End Set
        End Property
        Private _codigo_fornecedor_medicao As Integer
        Public Property codigo_fornecedor_medicao As Integer
            Get
                Return _codigo_fornecedor_medicao
            End Get
            Set(value As Integer)
                _codigo_fornecedor_medicao = value
            End Set
        End Property
        Private itens_medicaoValue As DataTable
        Private _itens_medicao_json As String
        ''' <summary>
        ''' Converts the JSON only while no table is cached and the text isn't empty; with neither
        ''' set, it returns Nothing.
        ''' </summary>
        Public Function itens_medicao() As DataTable
            If itens_medicaoValue Is Nothing AndAlso Not String.IsNullOrEmpty(Me.itens_medicao_json) Then
                itens_medicaoValue = JsonConvertCustom.DeserializeDataTable(Me.itens_medicao_json)
                ' Empties the JSON once converted, so a read of itens_medicao_json after this call
                ' returns empty text while the cached table stays.
                itens_medicao_json = String.Empty
            End If
            Return itens_medicaoValue
        End Function

        ''' <summary>
        ''' Keeps both forms in step: a table sets its JSON too, and Nothing clears both, so
        ''' itens_medicao then returns Nothing.
        ''' </summary>
        Public Sub itens_medicao_add(ByVal data As DataTable)
            If data IsNot Nothing Then
                itens_medicao_json = JsonConvertCustom.SerializeDataTable(data)
            Else
                itens_medicao_json = String.Empty
            End If
            itens_medicaoValue = data
        End Sub

        ''' <summary>
        ''' Writing this after a table has been cached has no effect on itens_medicao, which
        ''' converts only while its cached table is Nothing.
        ''' </summary>
        Public Property itens_medicao_json As String
            Get
                Return _itens_medicao_json
            End Get
            Set(ByVal value As String)
                _itens_medicao_json = value
            End Set
        End Property
        ''' <summary>
        ''' enum_acao is a bare Integer with no range check, and it is 0 when unset.
        ''' </summary>
        Private _enum_acao As Integer
        Public Property enum_acao As Integer
            Get
                Return _enum_acao
            End Get
            Set(value As Integer)
                _enum_acao = value
            End Set
        End Property
    End Class
End Namespace
