Imports Talledex.UAU.DAL
Imports UAUADODB

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcompExecContrato
    Inherits _AcompExecContrato

    ''' <summary>
    ''' Format for dates written as text into this table's SQL filters, the month-first form the
    ''' other queries use.
    ''' </summary>
    Public ReadOnly Property StringFormat As String
        Get
            Return "MM/dd/yyyy HH:mm:ss"
        End Get
    End Property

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
