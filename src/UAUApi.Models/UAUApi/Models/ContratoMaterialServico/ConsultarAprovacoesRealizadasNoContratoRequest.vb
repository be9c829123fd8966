' Request identifying a contract, by Int16 company and Int32 contract, for its approvals.
Option Explicit On


Namespace UAUApi.Models.ContratoMaterialServico
Public Class ConsultarAprovacoesRealizadasNoContratoRequest
    Public Property empresa As Int16
    Public Property contrato As Int32
End Class
End Namespace
