' Runs the viewed-by-user sync on a new GerNovidadesValtevo, then raises a progress message. The
' message follows the call, so it appears only when the sync returns normally. Any exception is
' caught and dropped, and no finish event is raised either way.
Option Strict On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.AtualizacaoAutomatica

Namespace AtualizacaoAutomatica
''' <summary>
''' Takes no configuration; all of the work happens inside GerNovidadesValtevo.
''' </summary>
Public Class AcaoAtualizarNovidadesValtevoUsuario
    Inherits AcaoAtualizacaoAutomatica

#Region "Overrides Properties"

    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Atualização dos usuários que visualizaram as novidades âncora"
        End Get
    End Property
    Public Overrides Sub IniciarAcao()
        Try
            With New GerNovidadesValtevo
                .SincronizarNovidadeVersaoValtevoUsuario()
            End With

            OnExecutandoAcao("Sincronizando os usuários que visualizaram as novidades âncora.")

        Catch ex As Exception

        End Try


    End Sub
#End Region

End Class
End Namespace
