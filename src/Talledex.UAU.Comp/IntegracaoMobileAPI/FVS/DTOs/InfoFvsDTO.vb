' Plain property bag for company, site, contract, service and contractor details; every field,
' codes included, is a String, so callers handle any conversion.
Namespace IntegracaoMobileAPI.FVS.DTOs
    Public Class InfoFvsDTO

        Public Property Empresa As String
        Public Property CodigoObra As String
        Public Property Obra As String
        Public Property Contrato As String
        Public Property CodigoServico As String
        Public Property DescricaoServico As String
        Public Property CodContratado As String
        Public Property Contratado As String

    End Class
End Namespace
