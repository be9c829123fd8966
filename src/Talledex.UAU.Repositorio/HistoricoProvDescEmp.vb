<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistoricoProvDescEmp
    Inherits _HistoricoProvDescEmp

    ''' <summary>
    ''' Runs the given SQL text as passed. A bare Throw rethrows with the original stack trace.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' TipoHistorico_PDEmp: 1 for the company item's general settings (allocation) history, which
    ''' the payroll queries read; 0 holds the eSocial history.
    ''' </summary>
    Public Enum TipoHistoricoEnum As Byte
        ProvDescEmpresa = 1
    End Enum
End Class
