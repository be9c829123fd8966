' Plain parameter holder. tipoitem_acomp has type TipoItemAcompanhamento, and qtdecasa_dec is a
' Byte, like CasaDecimal.Qtde.
Namespace UAUApi.Models.AcompContratos
Public Class ObterQtdeAcompanhadaDoItemRequest
    Public Property empresa As Int16
    Public Property numero_contrato As Int32
    Public Property servico As String
    Public Property codigo_acompanhamento As Int32
    Public Property sequencia As String
    Public Property tipoitem_acomp As TipoItemAcompanhamento
    Public Property qtdecasa_dec As Byte
End Class
End Namespace
