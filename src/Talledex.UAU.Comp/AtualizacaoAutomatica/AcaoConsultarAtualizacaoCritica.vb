' Asks the support site's automatic-update service for the critical updates of the version held in
' NumVer. The first table of that reply is kept in TarefasCriticas. NumVer must be set before
' IniciarAcao, and callers read TarefasCriticas afterward.
Imports Talledex.UAU.BO

Namespace AtualizacaoAutomatica
    Public Class AcaoConsultarAtualizacaoCritica
        Inherits AcaoAtualizacaoAutomatica

        Private _NumVer As String
        Private _TarefasCriticas As DataTable

        Public Overrides ReadOnly Property Descricao As String
            Get
                Return "Consultar Atualização Crítica"
            End Get
        End Property


        Public Property NumVer As String
            Get
                Return _NumVer
            End Get
            Set(ByVal value As String)
                _NumVer = value
            End Set
        End Property

        Public Property TarefasCriticas As DataTable
            Get
                Return _TarefasCriticas
            End Get
            Set(ByVal value As DataTable)
                _TarefasCriticas = value
            End Set
        End Property

        Public Overrides Sub IniciarAcao()
            Try
                ' Replaces any table assigned earlier through the property. Only Tables(0) is
                ' kept, so any other tables in the returned data set are dropped.
                _TarefasCriticas = SuporteNetSite.AtuAutomatica(0).ConsultarAtualizacaoCriticaPorVersao(NumVer).Tables(0)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
    End Class
End Namespace
