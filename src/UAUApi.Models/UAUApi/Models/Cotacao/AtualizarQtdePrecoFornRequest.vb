' Settable data holder with no logic; unset values stay 0, or Nothing for ins_serv.
Namespace UAUApi.Models.Cotacao
Public Class AtualizarQtdePrecoFornRequest
    Public Property empresa As Integer
    Public Property num_cot As Integer
    Public Property tipo_cot As Byte
    Public Property ins_serv As String
    Public Property cond_pag As Byte
    ''' <summary>
    ''' Long, unlike the Integer cod_forn and codigo_fornecedor in the sibling requests.
    ''' </summary>
    Public Property intcod_forn As Long
    Public Property qtde As Double
    Public Property preco As Double
End Class
End Namespace
