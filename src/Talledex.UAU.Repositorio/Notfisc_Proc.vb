Imports Talledex.UAU.DAL
Imports Abstracao = Talledex.UAU.Repositorio.Abstratos
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

'''<summary>
''' Representa o repositório de dados da tabela <see cref="Notfisc_Proc"/>.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Notfisc_Proc

    Inherits _Notfisc_Proc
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
