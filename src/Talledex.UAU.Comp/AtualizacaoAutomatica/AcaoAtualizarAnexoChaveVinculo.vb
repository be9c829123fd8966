' Synchronizes the attachment key-link records in UAU with data fetched from the SuporteNet site.
' IniciarAcao first works out the reference date. Inside the current thread's transaction it then
' deletes the rows the site lists for deletion, and after that inserts or updates the rows the
' site lists for insertion; both queries use the parametros that Configurar copies in. Today's
' date is stored as the new last-update date only when at least one row was written. Any exception
' rolls the transaction back and is reported through AcaoFinalizada rather than rethrown.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica
Public Class AcaoAtualizarAnexoChaveVinculo
    Inherits AcaoAtualizacaoAutomatica

    ''' <summary>
    ''' Query settings that both helper methods read. Configurar has to run before IniciarAcao to
    ''' fill them; otherwise the values of a fresh ConfigConsultaDados are used.
    ''' </summary>
    Private parametros As New ConfigConsultaDados


    Public Overrides ReadOnly Property Descricao() As String
        Get
            Return "Atualização anexo chave vínculo"
        End Get
    End Property

    ''' <summary>
    ''' Copies only the three fields the queries use instead of keeping the caller's object.
    ''' </summary>
    Public Sub Configurar(ByVal parametrosConsultaDados As ConfigConsultaDados)
        Me.parametros.DataReferencia = parametrosConsultaDados.DataReferencia
        Me.parametros.versaoModuloUso = parametrosConsultaDados.versaoModuloUso
        Me.parametros.NovaVersao = parametrosConsultaDados.NovaVersao
    End Sub

    Public Overrides Sub IniciarAcao()
        Dim cfgUAU As New GerConfiguracoesUAU
        ' Taken from the current thread, so the delete, the update and the date write below all
        ' run between this manager's BeginTransaction and CommitTransaction.
        Dim tr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            'Setando data última atualização, caso não tenha sido informado via parametro o ultimo update:
            Me.parametros.DataReferencia = ConsultarDataUltimaAtualizacao("AnexoChaveVinculo", "Buscando data da última atualização do anexo chave vínculo ... ", Me.parametros.DataReferencia)

            'Executando rotinas para atualizar anexo chave vínculo:
            tr.BeginTransaction()

            ' Deletions come first. An exception from either helper reaches the Catch below, so
            ' the work of both is rolled back.
            DeletarAnexoChaveVinculo()

            Dim atualizado As Boolean = AtualizarAnexoChaveVinculo()
            If atualizado Then
                'Setando a data de atualização das versões:
                OnExecutandoAcao("Gravando data da última atualização dos anexos chave vínculo.")
                ' Stores today's date as culture-formatted text. On the next run without an
                ' explicit DataReferencia, ConsultarDataUltimaAtualizacao parses this value back
                ' under the same culture.
                cfgUAU.GravarConfigGerais("UltimaAtualizDados", "AnexoChaveVinculo", Now.Date.ToString, False)
            End If
            tr.CommitTransaction()
            If atualizado Then
                OnAcaoFinalizada(True, " ")
            Else

                ' The commit above also runs on this path, so deletions made above are kept even
                ' though the step is reported as failed.
                OnAcaoFinalizada(False, "Nenhum Anexo/Chave/Vínculo atualizado!")
            End If
        Catch ex As Exception
            ' Any failure lands here, including one while resolving the date before
            ' BeginTransaction. The message is reported through AcaoFinalizada and not passed on
            ' to the caller.
            tr.RollbackTransaction()
            OnAcaoFinalizada(False, ex.Message)
        Finally
            If cfgUAU IsNot Nothing Then
                cfgUAU = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Asks the site for the rows to remove, passing the module version, NovaVersao and the
    ''' reference date, then deletes each row by its Constante_acv and Tabela_acv pair. Exceptions
    ''' are rethrown so that IniciarAcao rolls back.
    ''' </summary>
    Private Sub DeletarAnexoChaveVinculo()
        Dim SuporteNet As New SuporteNetSite
        Dim GerAnexo As New GerAnexo
        Dim TabelaAnexoChaveVinculo As New DataTable
        Try

            OnExecutandoAcao("Buscando os dados de anexo chave vínculo que devem ser deletados no uau ... ")

            'Verificando quais chaves vínculo devem ser deletadas no UAU
            TabelaAnexoChaveVinculo = SuporteNet.ConsultaDadosSuporteNet("AnexoChaveVinculo_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

            ' An empty result is not an error; it only raises a progress message.
            If TabelaAnexoChaveVinculo.Rows.Count > 0 Then

                OnExecutandoAcao("Deletando anexo chave vínculo no uau ... ")

                For Each linhaTabela As DataRow In TabelaAnexoChaveVinculo.Rows
                    GerAnexo.DeletaAnexoChaveVinculo(linhaTabela("Constante_acv"), linhaTabela("Tabela_acv"))
                Next linhaTabela

            Else

                OnExecutandoAcao("Nenhum anexo chave vínculo para ser excluído. ")

            End If

        Catch ex As Exception
            Throw ex
        Finally
            If SuporteNet IsNot Nothing Then
                SuporteNet = Nothing
            End If
            If GerAnexo IsNot Nothing Then
                GerAnexo = Nothing
            End If
            If TabelaAnexoChaveVinculo IsNot Nothing Then
                TabelaAnexoChaveVinculo = Nothing
            End If

        End Try
    End Sub

    'Retorna True quando pelo menos um registro foi inserido ou atualizado no UAU
    Private Function AtualizarAnexoChaveVinculo() As Boolean
        Dim SuporteNet As New SuporteNetSite
        Dim GerAnexo As New GerAnexo
        Dim TabelaAnexoChaveVinculo As New DataTable
        ' One info object is reused for every row; the fields set in the loop are overwritten
        ' before each AtualizaAnexoChaveVinculo call.
        Dim anexoChaveVinculo As New AnexoChaveVinculoInfo

        Try

            OnExecutandoAcao("Buscando os dados de anexo chave vínculo que devem ser atualizados no uau ... ")

            'Verificando quais Anexo/Chave/Vínculo devem ser Atualizados/Inseridos no UAU
            TabelaAnexoChaveVinculo = SuporteNet.ConsultaDadosSuporteNet("AnexoChaveVinculo_Insert", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

            ' The returned value decides, in IniciarAcao, whether the last-update date is saved
            ' and whether the step reports success.
            If TabelaAnexoChaveVinculo.Rows.Count > 0 Then

                OnExecutandoAcao("Alterando Anexo/Chave/Vínculo no uau ... ")

                For Each linhaTabela As DataRow In TabelaAnexoChaveVinculo.Rows
                    anexoChaveVinculo.Constante_acv = linhaTabela("Constante_acv")
                    anexoChaveVinculo.Tabela_acv = linhaTabela("Tabela_acv")
                    anexoChaveVinculo.CampoAnexo_acv = linhaTabela("CampoAnexo_acv")
                    ' CampoEmpresa_acv is filled from the site column named CampoEmpresa_coa.
                    anexoChaveVinculo.CampoEmpresa_acv = linhaTabela("CampoEmpresa_coa")
                    anexoChaveVinculo.Tabela_acv = linhaTabela("Tabela_acv")
                    anexoChaveVinculo.Chave_acv = linhaTabela("Chave_acv")
                    ' Set to today's date, not to a value taken from the site row.
                    anexoChaveVinculo.DataAlt_acv = Now.Date
                    GerAnexo.AtualizaAnexoChaveVinculo(anexoChaveVinculo)
                Next linhaTabela

                Return True
            Else
                OnExecutandoAcao("Nenhum Anexo/Chave/Vínculo para ser alterado. ")
                Return False
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If GerAnexo IsNot Nothing Then
                GerAnexo = Nothing
            End If
            If TabelaAnexoChaveVinculo IsNot Nothing Then
                SuporteNet = Nothing
            End If
            If SuporteNet IsNot Nothing Then
                SuporteNet = Nothing
            End If
        End Try
    End Function
End Class
End Namespace
