<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Pessoas
    Inherits _Pessoas

    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Codes a new person gets, as GerProspect gives them: Tipo_pes 0 (an individual),
    ''' IntExt_pes 2 (external), AtInat_pes 0 (active), Status_pes 1.
    ''' </summary>
    Public Enum TipoPessoa
        Cliente = 0
    End Enum

    Public Enum TipoCliente
        Externo = 2
    End Enum

    Public Enum StatusCliente
        Ativo = 0
    End Enum

    Public Enum StatusPessoa
        Ativo = 1
    End Enum

    ''' <summary>
    ''' The caller owns the SQL text, and a bare Throw rethrows with the original stack trace.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
