Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da classe <see cref="NovidadesVersao"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class NovidadesVersao

    Inherits _NovidadesVersao
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            ' Replaces the default view with the given SQL's result. Errors are rethrown
            ' unchanged.
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
