' Builds a counter key for bank deposits or payment receipts and asks GerNumControl for the number
' under that key for a company, rethrowing any error unchanged.
Imports System.IO.File
Imports Talledex.UAU.Utils

<ComClass()> Public Class GerDeposito

#Region " COMPONENTES "

    Public Function GerarNumeroDeDeposito(ByVal empresa As Integer, ByVal banco As Integer) As Double
        Dim gerador As New GerNumControl
        Dim UltimoNumeroGerado As Double
        Dim chave As String = String.Empty

        Try

            ' The bank number is appended, so bank 3 gives the key DEPOSITO-3, distinct from other
            ' banks' keys.
            chave = "DEPOSITO-" & banco

            UltimoNumeroGerado = gerador.GeraNumControl(chave.ToUpper, empresa)
            Return UltimoNumeroGerado

        Catch ex As Exception
            Throw

        End Try
    End Function

    Public Function GerarNumeroDoRecebimento(ByVal empresa As Integer) As Double
        Dim gerador As New GerNumControl
        Dim UltimoNumeroGerado As Double
        Dim chave As String = String.Empty

        Try
            ' Receipts use one fixed key, not one per bank as deposits do.
            chave = "RECEBEPGTO"

            UltimoNumeroGerado = gerador.GeraNumControl(chave.ToUpper, empresa)
            Return UltimoNumeroGerado

        Catch ex As Exception
            Throw

        End Try
    End Function

#End Region

End Class
