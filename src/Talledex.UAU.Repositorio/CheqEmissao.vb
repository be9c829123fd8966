Imports System.Runtime.InteropServices
''' <summary>
''' Public members form the COM interface; reordering them breaks early-bound clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CheqEmissao
    Inherits _CheqEmissao

#Region "Métodos PErsonalizados"
    ''' <summary>
    ''' Carrega uma consulta SQL personalizada
    ''' </summary>
    ''' <param name="sql">Consulta SQL</param>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)
        Catch ex As Exception
            ' Bare Throw keeps the stack trace.
            Throw
        End Try
    End Sub
#End Region

End Class
