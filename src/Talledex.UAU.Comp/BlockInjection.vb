' Passes the text to SintaxeBDHelpers.IsMaliciousCode and returns its verdict, rethrowing any
' exception from that check unchanged.
Imports System
Imports System.Web
Imports Talledex.UAU.Helpers.Extensoes

Public Class BlockInjection
    Public Shared Function BloquearInjection(ByVal dado As String) As Boolean
        Try

            ' True means SintaxeBDHelpers flagged the text.
            Return SintaxeBDHelpers.IsMaliciousCode(dado)

        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
