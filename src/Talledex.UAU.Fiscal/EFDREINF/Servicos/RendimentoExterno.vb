' Plain mutable record for one external income entry: its identifiers, beneficiary, income nature,
' triggering date and amount, the related XML text, registration metadata and an event number,
' with no behaviour of its own.
Namespace EFDREINF.Servicos
Public Class RendimentoExterno

    Public Property NumRendimento As Integer

    Public Property Empresa As Short

    Public Property TipoEstabelecimento As Byte

    Public Property Estabelecimento As String

    Public Property Beneficiario As String

    Public Property NomeBeneficiario As String

    Public Property NaturezaRendimento As String

    Public Property DataFatoGerador As Date

    Public Property ValorRendimento As Decimal

    Public Property XML As String

    Public Property IdRegistro As String

    Public Property Usuario As String

    Public Property DataCadastro As Date

    Public Property NumEvento As Long

End Class
End Namespace
