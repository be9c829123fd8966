Namespace AtualizacaoAutomatica

    ''' <summary>
    ''' Asks the support site for the expiry dates of the company's modules and keeps them in
    ''' ConfigGerais (item DtExpiracaoModulos: the first column of each row as the configuration,
    ''' the second as the value, as the site sends them). When the site can't be reached or
    ''' answers no rows, nothing changes.
    ''' </summary>
    Public Class AcaoAtualizarDtExpiracaoModulos : Inherits AcaoAtualizacaoAutomatica

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Atualização das datas de expiração dos módulos"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim CodigoEmpresaTalledex As String
            Dim retorno As DataSet

            Try
                OnExecutandoAcao("Consultando número da empresa ...")
                CodigoEmpresaTalledex = GerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
                If (CodigoEmpresaTalledex <> -1) Then

                    OnExecutandoAcao("Consultando as datas de expiração dos módulos ...")
                    retorno = SuporteNetSite.AtuAutomatica().ConsultaModuloEmpresaTodasDatasExpiracao(CInt(CodigoEmpresaTalledex))

                    If retorno IsNot Nothing AndAlso retorno.Tables.Count > 0 AndAlso retorno.Tables(0).Rows.Count > 0 Then
                        OnExecutandoAcao("Gravando as datas de expiração dos módulos ...")
                        For Each row As DataRow In retorno.Tables(0).Rows
                            GerConfiguracoes.GravarConfigGerais("DtExpiracaoModulos", row(0).ToString(), row(1).ToString())
                        Next
                    Else
                        OnExecutandoAcao("Nenhuma data de expiração encontrada ...")
                    End If
                End If
                OnAcaoFinalizada(True, "")
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message)
            End Try
        End Sub

    End Class

End Namespace
