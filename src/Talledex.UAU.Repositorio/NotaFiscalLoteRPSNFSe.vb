' Exposes _NotaFiscalLoteRPSNfse to COM, adding a loader that fills it from raw SQL.
Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalLoteRPSNfse
    Inherits _NotaFiscalLoteRPSNfse

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace.
            Throw
        End Try
    End Sub

End Class
