Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NotasFiscaisEnt"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NotasFiscaisEnt
    Inherits _NotasFiscaisEnt
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Loads the default view from the supplied SQL. Any exception is rethrown with its
            ' original trace.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
