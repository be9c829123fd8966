Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotasFiscais"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotasFiscais
    Inherits _NotasFiscais


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Replaces the default view with the given SQL's result. Failures reach the caller
            ' unchanged.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
