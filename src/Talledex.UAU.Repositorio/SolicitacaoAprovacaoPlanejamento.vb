' Adds loadDefaultView to the generated _SolicitacaoAprovacaoPlanejamento class, which fills the
' instance from a raw SQL string through LoadFromSql.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SolicitacaoAprovacaoPlanejamento
    Inherits _SolicitacaoAprovacaoPlanejamento


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            Me.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
