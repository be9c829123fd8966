' A thin COM-visible wrapper that passes each call to a new GerProcessoPagamento, which Using
' disposes when the call ends. Results come back through the return value and ByRef parameters.
' CaminhoPDFQrCode turns an exception into its message, while the other two rethrow.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class PagamentoPix

    Public Function CaminhoPDFQrCode(caminhoPDF As String, ByRef txid As String, ByRef copiaECola As String) As String
        Try
            Using gerProcPagamento As New GerProcessoPagamento
                Return gerProcPagamento.ObterQRCode(caminhoPDF, txid, copiaECola)
            End Using
        Catch ex As Exception
            ' A failure comes back as an ordinary string, so the caller cannot tell an error text
            ' from a returned result by type alone.
            Return ex.Message
        End Try
    End Function

    Public Function DecodificaPixCopiaColaParaTXID(pixCopiaCola As String, ByRef txid As String) As String
        Try
            Using gerProcPagamento As New GerProcessoPagamento
                Return gerProcPagamento.DecodificaPixCopiaCola(pixCopiaCola, txid)
            End Using
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Function

    Public Function ObterLinhaDigitavel(caminhoPDF As String, ByRef linhaDigitavel As String) As String
        Try
            Using gerProcPagamento As New GerProcessoPagamento
                Return gerProcPagamento.ObterLinhaDigitavel(caminhoPDF, linhaDigitavel)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
