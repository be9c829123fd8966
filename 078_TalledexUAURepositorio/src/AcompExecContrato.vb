Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcompExecContrato
    Inherits _AcompExecContrato

#Region "Métodos de Acesso a Dados"

    ''' <summary>
    ''' Loads rows from the given SQL text; errors rethrow with their original stack trace.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)

        Try

            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region

End Class
