''' <summary>
''' Shared guard methods that throw a plain Exception whose Portuguese message names the field being
''' checked. AssertNaoVazio rejects Nothing and the empty string but lets whitespace through.
''' AssertPositivo rejects only negatives, so zero passes. The interval check is inclusive at both
''' ends, so bounds 1 and 12 accept 1 and 12 but reject 0 and 13.
''' </summary>
Public Class ExcecaoUtils
    Public Shared Sub AssertNaoNulo(obj As Object, campo As String)
        If obj Is Nothing Then
            Throw New Exception(String.Format("O campo {0} não pode ser nulo.", campo))
        End If
    End Sub
    Public Shared Sub AssertNaoVazio(str As String, campo As String)
        If str Is Nothing OrElse String.Empty.Equals(str) Then
            Throw New Exception(String.Format("O campo {0} não pode ser não pode ser vazio.", campo))
        End If
    End Sub
    Public Shared Sub AssertPositivo(numero As Long, campo As String)
        If numero < 0 Then
            Throw New Exception(String.Format("O campo {0} não pode ser não pode conter valores negativos.", campo))
        End If
    End Sub
    Public Shared Sub AssertPertecenteAIntervalo(inicioIntervalo As Long, fimIntervalo As Long, numero As Long, campo As String)
        If numero < inicioIntervalo OrElse numero > fimIntervalo Then
            Throw New Exception(String.Format("O campo {0} não pode ser não pertence ao intervalo definido de {1} a {2}.", campo, inicioIntervalo, fimIntervalo))
        End If
    End Sub
End Class
