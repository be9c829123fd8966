Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)
> Public Class ItensSolicitacaoAprovacaoPlanejamento
    Inherits _ItensSolicitacaoAprovacaoPlanejamento


    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

End Class
