Namespace AtualizacaoAutomatica

    ''' <summary>
    ''' Asks the support site for the company's pending event query, runs it on the UAU database
    ''' and sends the rows back as JSON (the same exchange as GerAtualizacaoAutomatica.SincronizarEventosUAU).
    ''' </summary>
    Public Class AcaoSincronizarEventos : Inherits AcaoAtualizacaoAutomatica

        Public Overrides ReadOnly Property Descricao() As String
            Get
                Return "Sincronismo de eventos"
            End Get
        End Property

        Public Overrides Sub IniciarAcao()
            Dim GerConfiguracoes As New GerConfiguracoesUAU
            Dim CodigoEmpresaTalledex As String
            Dim retorno As List(Of EventosExtracao)
            Dim resultado As String

            Try
                OnExecutandoAcao("Consultando número da empresa ...")
                CodigoEmpresaTalledex = GerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
                If (CodigoEmpresaTalledex <> -1) Then

                    OnExecutandoAcao("Consultando eventos ...")
                    resultado = SuporteNetSite.AtuAutomatica().ConsultarEventosPorEmpresa(CInt(CodigoEmpresaTalledex))

                    If Not String.IsNullOrEmpty(resultado) Then
                        retorno = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of EventosExtracao))(resultado)
                        If retorno.Count > 0 Then
                            OnExecutandoAcao("Enviando dados dos eventos ...")
                            Dim sql As New Talledex.UAU.DAL.SqlClientEntity
                            Try
                                Dim json As String
                                Try
                                    json = Newtonsoft.Json.JsonConvert.SerializeObject(MetodosGerais.RetornaDataTable(sql.ExecuteSql(retorno.Item(0).QueryEvento)))
                                Catch ex As Exception
                                    json = "ERROR: " + ex.Message + " -- " + ex.StackTrace
                                End Try
                                SuporteNetSite.AtuAutomatica().RecebeDadosEventos(retorno.Item(0).CodigoEvPayload, retorno.Item(0).CodigoEvento, CInt(CodigoEmpresaTalledex), json)
                            Finally
                                sql.Dispose()
                            End Try
                        Else
                            OnExecutandoAcao("Nenhum evento encontrado ...")
                        End If
                    Else
                        OnExecutandoAcao("Nenhum evento encontrado ...")
                    End If
                End If
                OnAcaoFinalizada(True, "")
            Catch ex As Exception
                OnAcaoFinalizada(False, ex.Message)
            End Try
        End Sub

    End Class

End Namespace
