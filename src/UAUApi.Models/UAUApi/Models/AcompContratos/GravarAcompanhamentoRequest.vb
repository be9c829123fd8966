' Bundles an Acompanhamento with two CasaDecimal values and context fields. All three object
' properties stay Nothing until assigned.
Namespace UAUApi.Models.AcompContratos
Public Class GravarAcompanhamentoRequest
    Public Property acomp As Acompanhamento
    Public Property casadec_contrato As CasaDecimal
    Public Property casadec_geral As CasaDecimal
    Public Property obra As String
    Public Property mes_pl As Date
    Public Property indice As Int16
    Public Property empresa_ativa As Int16
    Public Property usuario_logado As String
End Class
End Namespace
