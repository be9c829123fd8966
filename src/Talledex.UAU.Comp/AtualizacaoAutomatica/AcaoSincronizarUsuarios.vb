Namespace AtualizacaoAutomatica

    ''' <summary>
    ''' Sends to the support site the site logins of the users activated and inactivated since the
    ''' last synchronization, and records the date of this one.
    ''' </summary>
    Public Class AcaoSincronizarUsuarios : Inherits AcaoAtualizacaoAutomatica

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Sincronismo de usuários"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim GerUsuarios As New GerUsuarios
            Dim DataSincronizacao As DateTime

            Try
                DataSincronizacao = ConsultarDataUltimaAtualizacao("SincronizacaoUsuarios", "Consultando a data da última sincronização de usuários ... ", DateTime.MinValue)

                OnExecutandoAcao("Sincronizando usuários ativos ... ")
                Dim ativos As String = LoginsSite(GerUsuarios.ConsultarUsuariosAlteradosApartirDaData(DataSincronizacao.ToString(), EnumStatusAtivoInativo.Ativo))
                If ativos <> String.Empty Then
                    SuporteNetSite.Usuario().SincronizarUsuariosAtivos(ativos)
                End If

                OnExecutandoAcao("Sincronizando usuários inativos ... ")
                Dim inativos As String = LoginsSite(GerUsuarios.ConsultarUsuariosAlteradosApartirDaData(DataSincronizacao.ToString(), EnumStatusAtivoInativo.Inativo))
                If inativos <> String.Empty Then
                    SuporteNetSite.Usuario().SincronizarUsuariosInativos(inativos)
                End If

                OnExecutandoAcao("Gravando a data da última sincronização de usuários ...")
                GerConfiguracoes.GravarConfigGerais("UltimaAtualizDados", "SincronizacaoUsuarios", Now.ToString("dd/MM/yyyy"), True)
                OnAcaoFinalizada(True, "")
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' The site logins of the rows, separated by ";".
        ''' </summary>
        Private Function LoginsSite(ByVal dt As DataTable) As String
            Dim logins As New List(Of String)
            For Each row As DataRow In dt.Rows
                logins.Add(row("LoginSiteuau_usr").ToString())
            Next
            Return String.Join(";", logins)
        End Function

    End Class

End Namespace
