Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotasFiscaisOutrasInf"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotasFiscaisOutrasInf
    Inherits _NotasFiscaisOutrasInf
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Loads the default view from the supplied SQL. Throw keeps the original stack trace
            ' of any failure.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
