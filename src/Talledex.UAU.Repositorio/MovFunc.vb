Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="MovFunc"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MovFunc
    Inherits _MovFunc
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Loads the default view from the given SQL. Throw rethrows with the original stack
            ' trace.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
