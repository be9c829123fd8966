' Request identifying a contract, by company and contract code, for its pending items.
Option Explicit On

Namespace UAUApi.Models.ContratoMaterialServico
Public Class ConsultaItensContratoPendenteRequest

    Public Property cod_empresa As Integer
    Public Property cod_contrato As String

End Class
End Namespace
