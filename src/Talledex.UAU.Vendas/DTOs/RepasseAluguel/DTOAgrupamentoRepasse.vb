' Carries one DTOAgrupamentoRepasse row as plain auto-implemented properties, with no logic or
' validation. The empty constructor leaves each property at its type default: 0 for the numbers,
' Nothing for Obra and Date.MinValue for DataRecebimento.
Namespace DTOs.RepasseAluguel
Public Class DTOAgrupamentoRepasse
    Public Sub New()

    End Sub

    Public Property Empresa As Integer

    Public Property Pessoa As Integer

    Public Property Venda As Integer

    Public Property Obra As String

    Public Property DataRecebimento As Date

    Public Property ValorTxAdm As Double

    Public Property CodigoServico As Integer

    ''' <summary>
    ''' TipoPessoa is a Byte, so it only holds values from 0 through 255.
    ''' </summary>
    Public Property TipoPessoa As Byte

    Public Property MunicipioEmpresa As Integer

    Public Property MunicipioPrestador As Integer
End Class
End Namespace
