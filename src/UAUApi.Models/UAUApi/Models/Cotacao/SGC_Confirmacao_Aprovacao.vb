' Request models for recording a user's confirmation or approval of a quotation simulation and for
' listing the approvals already given to a simulation. Only the first class is tied to a validator
' and marked with Required.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Cotacao
    <Validator(GetType(CotacoesConfirmacaoAprovacaoRequestValidation))>
    Public Class CotacoesConfirmacaoAprovacao
        <Required>
        Public Property empresa As Short
        <Required>
        Public Property obra As String
        <Required>
        Public Property NumCotacao As Integer
        <Required>
        Public Property numSimulacao As Integer
        ''' <summary>
        ''' These optional fields are nullable or reference types, so an omitted value stays Nothing
        ''' instead of becoming zero.
        ''' </summary>
        Public Property tipoCotacao As Short?
        Public Property totalCotacao As Double?
        Public Property departamentoUsr As String
        Public Property cargoUsr As String
        <Required>
        Public Property usuario As String
        ''' <summary>
        ''' The justification code and note are both optional and are independent of each other at
        ''' this level.
        ''' </summary>
        Public Property codJustificativa As Integer?
        Public Property obsJustificativa As String
    End Class

    ''' <summary>
    ''' Has no validation attributes, and its codigo/numero names differ from the ones the approval
    ''' request uses for the same keys.
    ''' </summary>
    Public Class ListaAprovacoesSimulacaoRequest
        Public Property codigoEmpresa As Short
        Public Property codigoObra As String
        Public Property numeroSimulacao As Integer
        Public Property numeroCotacao As Integer
    End Class
End Namespace
