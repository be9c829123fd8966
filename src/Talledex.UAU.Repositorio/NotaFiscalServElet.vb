Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotaFiscalServElet"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotaFiscalServElet
    Inherits _NotaFiscalServElet
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Replaces the default view with the query result. Errors are rethrown with their
            ' original trace.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
