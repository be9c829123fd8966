' Plain data holder with no behaviour: Integer and String keys identifying a row, plus a Date
' month and a Double value, all as settable auto-properties.
Namespace IntegracaoMobileAPI.Planejamento.DTOs
    Public Class InfoSiPendente
        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Item As String
        Public Property Contrato As Integer
        Public Property Produto As Integer
        Public Property Servico As String
        Public Property Insumo As String
        Public Property Mes As Date
        Public Property Valor As Double
    End Class
End Namespace
