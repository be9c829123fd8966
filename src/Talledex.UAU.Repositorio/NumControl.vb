Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices
'''<summary>
''' Representa o repositório de dados da classe <see cref="NumControl"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NumControl
    Inherits _NumControl

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Loads the default view from the supplied SQL. Any failure is rethrown with its
            ' original trace.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
