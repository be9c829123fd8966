' Identifies, by company and contract code, the contract whose discounts are queried.
Namespace UAUApi.Models.ContratoMaterialServico
Public Class ConsultarDescontosContratoRequest

    Public Property cod_empresa As Integer
    Public Property cod_contrato As Integer

End Class
End Namespace
