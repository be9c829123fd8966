' Property bag with no logic; each property is set and read independently, with no checks tying
' the codes to their descriptions.
Namespace UAUApi.Models.Medicao
    Public Class MedicaoPorStatus
        Public Property CodigoEmpresa As Short
        Public Property DescricaoEmpresa As String
        Public Property CodigoObra As String
        Public Property DescricaoObra As String
        Public Property CodigoContrato As Int32
        Public Property ObjetoContrato As String
        Public Property ObservacaoMedicao As String
        Public Property TipoControle As Integer
        Public Property StatusMedicao As Integer
        Public Property UltimaMedicao As Integer
        ''' <summary>
        ''' DataReajuste and CodigoCidade are nullable, so a missing value stays Nothing, whereas
        ''' the other numeric properties read 0 when never set.
        ''' </summary>
        Public Property DataReajuste As Date?
        Public Property CodigoCidade As Integer?
        Public Property NomeCidade As String
        Public Property ValorExcedenteMedicao As Double
        Public Property CodigoFornecedor As Integer
        Public Property NomeFornecedor As String
        Public Property CodigoMedicao As Integer
        Public Property UF As String


    End Class
End Namespace
