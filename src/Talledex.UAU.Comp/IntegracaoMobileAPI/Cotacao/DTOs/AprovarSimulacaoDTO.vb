' Plain data holder, hidden from COM by ComVisible(False), that groups the company, quotation and
' simulation numbers, totals, transport value, justification code and note, and the user's
' department and role.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.Cotacao.DTOs
<ComVisible(False)>
Public Class AprovarSimulacaoDTO
    Public Property Empresa As Short
    Public Property CodigoCotacao As Integer
    Public Property TotalSimulacao As Double
    Public Property TipoCotacao As Integer
    Public Property CodigoJustificativa As Integer
    Public Property ObservacaoJustificativa As String
    Public Property Departamento As String
    Public Property Usuario As String
    Public Property Cargo As String
    Public Property NumeroSimulacao As Short
    Public Property ValorTransporte As Double
End Class
End Namespace
