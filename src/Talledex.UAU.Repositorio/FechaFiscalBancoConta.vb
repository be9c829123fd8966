' Adds to _FechaFiscalBancoConta a delete of every row that matches four fields of a
' FechaFiscalBancoContaInfo. The SQL text is built by concatenation and run through ExecuteSql.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FechaFiscalBancoConta
    Inherits _FechaFiscalBancoConta

    Public Sub New()
        MyBase.New

    End Sub

    ''' <summary>
    ''' Returns True once ExecuteSql returns; any failure is rethrown, so False is never returned.
    ''' </summary>
    Public Function DeleteByFechaFiscal(ByVal infoFechaConta As FechaFiscalBancoContaInfo) As Boolean
        Dim objStr As New StringBuilder
        Dim retorno As Boolean
        Try
            objStr.AppendLine("DELETE FROM FechaFiscalBancoConta ")
            objStr.AppendLine("WHERE Empresa_ffbc = " & infoFechaConta.Empresa_ffbc)
            objStr.AppendLine("     AND TipoFef_ffbc = " & infoFechaConta.TipoFef_ffbc)
            ' Writes the date month first: day 5 of month 3 becomes '03/05/' followed by the
            ' four-digit year.
            objStr.AppendLine("     AND Data_ffbc = '" & Format(infoFechaConta.Data_ffbc, "MM/dd/yyyy") & "'")
            objStr.AppendLine("     AND ContabilSocietario_ffbc = " & infoFechaConta.ContabilSocietario_ffbc)
            Me.ExecuteSql(objStr.ToString(), Nothing, CommandTypeEnum.adCmdText)

            retorno = True
        Catch ex As Exception
            Throw
        End Try
        Return retorno
    End Function

End Class
