' Brings the local consultas gerais, their folders and their parameters in line with rows fetched
' from SuporteNet as one automatic-update action. IniciarAcao first looks up the date of the last
' update, then, inside one thread transaction, inactivates the consultas SuporteNet lists for
' removal, then updates or inserts folders, then updates or inserts consultas, then inserts
' parameters. Every fetch is filtered by that date. Configurar must run before IniciarAcao, since
' each step reads version, date and user from the shared parametros copy. Today's date is stored
' as the new reference only when the update step counts fetched rows, and any exception rolls back
' the whole batch.
Imports Talledex.UAU.Repositorio

Namespace AtualizacaoAutomatica

    Public Class AcaoAtualizarConsultasGerais

        Inherits AcaoAtualizacaoAutomatica

        ''' <summary>
        ''' Private copy filled field by field in Configurar, so later changes to the caller's
        ''' object do not reach this action. IniciarAcao overwrites DataReferencia with the
        ''' looked-up last-update date.
        ''' </summary>
        Private parametros As New ConfigConsultaDados

#Region "Propriedades Públicas"
        '---------*
        Public Overrides ReadOnly Property Descricao() As String
            '---------*
            Get
                Return "Atualização de consultas gerais"
            End Get
        End Property
#End Region

#Region "Métodos Públicos"

        ''' <summary>
        ''' Copies five fields, including BuscaAtualizaTudo, which is later passed to the
        ''' last-update lookup. If this is never called, the fetches run with the defaults of a new
        ''' ConfigConsultaDados.
        ''' </summary>
        Public Sub Configurar(ByVal parametrosConsultaDados As ConfigConsultaDados)
            parametros.DataReferencia = parametrosConsultaDados.DataReferencia
            parametros.versaoModuloUso = parametrosConsultaDados.versaoModuloUso
            parametros.NovaVersao = parametrosConsultaDados.NovaVersao
            parametros.UsuarioLogado = parametrosConsultaDados.UsuarioLogado
            parametros.BuscaAtualizaTudo = parametrosConsultaDados.BuscaAtualizaTudo
        End Sub

        '------------------*
        Public Overrides Sub IniciarAcao()
            '------------------*
#Region "Declaração de Variáveis "

            Dim configuracoes As New GerConfiguracoesUAU
            ' The transaction manager is taken from the current thread, so the begin, commit and
            ' rollback below act on the transaction of the thread running this action.
            Dim dbMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
#End Region

            Try
                ' The returned date becomes the lower bound for all three SuporteNet fetches and
                ' for the removal fetch. The lookup runs before BeginTransaction, so it is not
                ' part of the rolled-back work.
                parametros.DataReferencia = ConsultarDataUltimaAtualizacao("ConsultaGeral", "Buscando data da última atualização das consultas gerais ... ", parametros.DataReferencia, parametros.BuscaAtualizaTudo)

                ' Removal and update share this one transaction. A failure in any later step also
                ' undoes the inactivations already made.
                dbMgr.BeginTransaction()

                ' Exclui as consultas gerais que não serão mais utilizadas
                ExcluirConsultasGerais()

                ' Atualiza as consultas gerais do uau de acordo com as consultas gerais do suportenet.
                Dim atualizado As Boolean = AtualizarConsultasGerais()
                ' Only the update step's count decides this. Inactivations alone leave the stored
                ' date unchanged, so the same removal rows are fetched again on the next run.
                If atualizado Then
                    OnExecutandoAcao("Gravando data da última atualização das consultas gerais. ")
                    ' Stored under the same "ConsultaGeral" key used for the lookup above, inside
                    ' the transaction, so a rollback also discards the new date.
                    configuracoes.GravarConfigGerais("UltimaAtualizDados", "ConsultaGeral", Now.Date.ToString, False)
                End If

                ' Commits even when nothing was counted, because the removal step may still have
                ' changed data.
                dbMgr.CommitTransaction()
                If atualizado Then
                    OnAcaoFinalizada(True, " ")
                Else
                    OnAcaoFinalizada(False, " Nenhuma consulta geral atualizada!")
                End If
            Catch ex As Exception
                ' Undoes removals, folder, consulta and parameter writes, and the date write
                ' together.
                dbMgr.RollbackTransaction()
                OnAcaoFinalizada(False, ex.Message)
            Finally
                If Not configuracoes Is Nothing Then configuracoes = Nothing
            End Try
        End Sub
#End Region

#Region "Métodos Privados"

        '---------------------------*
        Private Sub ExcluirConsultasGerais()
            '---------------------------*

            Dim SuporteTEMP As New SuporteNetSite
            Dim dtConsultasGerais As DataTable
            Dim consultageral As New GerConsultaGeral
            Dim auxConsultaGeral As New ConsultaGeral
            Dim auxConsultaGeralInfo As New ConsultaGeralInfo

            OnExecutandoAcao("Buscando as Consultas Gerais que serão excluídas ... ")

            ' Fetches the rows flagged for removal since DataReferencia. Only the Num_cgr column
            ' of each row is read below.
            dtConsultasGerais = SuporteTEMP.ConsultaDadosSuporteNetBuffer("ConsultaGeral_Delete", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

            OnExecutandoAcao("Consultas Gerais a serem excluídas total de " & dtConsultasGerais.Rows.Count.ToString)

            If dtConsultasGerais.Rows.Count > 0 Then

                OnExecutandoAcao("Deletando parâmetros Gerais das Consultas Gerais ... ")

                For Each regConsultaGeral As DataRow In dtConsultasGerais.Rows

                    'deleta os parametros da consulta geral
                    consultageral.ExcluirParametroGeral(EnumOrigemParametroGeral.Interno, regConsultaGeral("Num_cgr"))

                    ' Parameters are deleted before this existence check, so a Num_cgr with no
                    ' local UAU record still has its parameters removed and is then skipped.
                    auxConsultaGeral = consultageral.ConsultarConsultaGeralPorChave(EnumOrigemVisualizadoreResultado.UAU, regConsultaGeral("Num_cgr"))

                    ' The record is not physically deleted. It is rewritten with its own SQL,
                    ' description, folder and registration data, and only the activity flag
                    ' changes.
                    If auxConsultaGeral.DefaultView.RecordCount > 0 Then

                        auxConsultaGeralInfo.Num_cgr = regConsultaGeral("Num_cgr")
                        auxConsultaGeralInfo.ClausulaSql_cgr = auxConsultaGeral.ClausulaSql_cgr
                        auxConsultaGeralInfo.Descr_cgr = auxConsultaGeral.Descr_cgr
                        auxConsultaGeralInfo.CodPastaGer_cgr = auxConsultaGeral.CodPastaGer_cgr
                        auxConsultaGeralInfo.UsrCad_cgr = auxConsultaGeral.UsrCad_cgr
                        auxConsultaGeralInfo.DataCad_cgr = auxConsultaGeral.DataCad_cgr
                        auxConsultaGeralInfo.IntExt_cgr = EnumOrigemVisualizadoreResultado.UAU
                        auxConsultaGeralInfo.IntExtPastaGer_cgr = EnumOrigemRegistroUAU.Original 'Para prevenir caso a origem seja 1, evita de desfazer a consulta geral.
                        ' 1 marks the consulta inactive. The update step writes 0, so a consulta
                        ' removed and later sent again by SuporteNet is reactivated.
                        auxConsultaGeralInfo.AtInat_cgr = 1
                        consultageral.AlterarConsultaGeral(auxConsultaGeralInfo)

                    End If

                Next
            Else
                OnExecutandoAcao("Nenhuma consulta geral para ser excluída ... ")
            End If

        End Sub

        '------------------------------------*
        Private Function AtualizarConsultasGerais() As Boolean
            '------------------------------------*

            Dim SuporteTEMP As New SuporteNetSite
            Dim dtConsultasGerais As DataTable
            Dim dtParametroConsultaGeral As DataTable
            Dim dtDPastasConsultaGeral As DataTable
            Dim consultageral As New GerConsultaGeral

            Dim auxConsultaGeral As New PastasConsultaGeral
            Dim auxPastaGerInfo As New PastasConsultaGeralInfo

            Dim auxConsultaGeralCons As New ConsultaGeral
            Dim auxConsultaGeralConsInfo As New ConsultaGeralInfo
            Dim auxParametroGeralCons As New ParametroGeral
            Dim auxParametroGeralConsInfo As New ParametroGeralInfo

            '04/05/2011
            Dim qtdRegModificados As Integer = 0

            Dim strCodPastaGeral As String = String.Empty

            OnExecutandoAcao("Buscando as Pastas das Consultas Gerais que serão atualizadas ... ")

            ' Folders are processed before consultas, whose CodPastaGer_cgr column refers to a
            ' folder code.
            dtDPastasConsultaGeral = SuporteTEMP.ConsultaDadosSuporteNetBuffer("PastasConsultaGeral", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

            OnExecutandoAcao("Pastas de Consultas Gerais retornadas no total de " & dtDPastasConsultaGeral.Rows.Count.ToString)

            If dtDPastasConsultaGeral.Rows.Count > 0 Then

                OnExecutandoAcao("Buscando as Pastas das Consultas Gerais que serão atualizadas no uau ... ")

                For Each regPastasConsultaGeral As DataRow In dtDPastasConsultaGeral.Rows

                    auxConsultaGeral = consultageral.ConsultarPastasConsultaGeralPelaChave(regPastasConsultaGeral("Cod_pcg"), EnumOrigemVisualizadoreResultadoFiltro.UAU)

                    If auxConsultaGeral.DefaultView.RecordCount > 0 Then
                        ' Starts from the stored folder, so fields SuporteNet does not send are
                        ' kept. Only the description and the origin are overwritten.
                        auxPastaGerInfo = auxConsultaGeral.GetInfoData

                        auxPastaGerInfo.Descr_pcg = regPastasConsultaGeral("Descr_pcg")
                        auxPastaGerInfo.IntExt_pcg = EnumOrigemVisualizadoreResultado.UAU 'Para prevenir caso a origem seja 1, evita de desfazer a consulta geral.

                        consultageral.AlterarPastasConsultaGeral(auxPastaGerInfo)
                    Else

                        ' Registration date and user come from this run, because the folder is new
                        ' locally.
                        With auxPastaGerInfo
                            .Cod_pcg = regPastasConsultaGeral("Cod_pcg")
                            .Descr_pcg = regPastasConsultaGeral("Descr_pcg")
                            .DataCad_pcg = Now
                            .UsrCad_pcg = parametros.UsuarioLogado
                            .IntExt_pcg = EnumOrigemVisualizadoreResultado.UAU
                        End With

                        Dim codPasta As String = regPastasConsultaGeral("Cod_pcg").ToString
                        ' The parent is the code up to the last dot. For example, for "01.02.03",
                        ' LastIndexOf returns 5, and Substring(0, 5) gives "01.02", which is
                        ' passed as the parent to InserirPastasConsultaGeral.
                        Dim posUltimoPonto As Integer = codPasta.LastIndexOf(".")
                        If posUltimoPonto >= 0 Then
                            strCodPastaGeral = codPasta.Substring(0, posUltimoPonto)
                            consultageral.InserirPastasConsultaGeral(strCodPastaGeral, auxPastaGerInfo)
                        Else
                            ' A top-level folder (no dot in its code) has no parent to be numbered under, so it keeps the code it came with.
                            Dim pastaNova As New PastasConsultaGeral
                            pastaNova.Insert(auxPastaGerInfo)
                        End If

                    End If
                Next
                '04/05/2011
                qtdRegModificados = qtdRegModificados + dtDPastasConsultaGeral.Rows.Count
            Else
                OnExecutandoAcao("Nenhuma Pastas das Consultas Gerais foram atualizadas no uau ... " & vbNewLine)
            End If

            OnExecutandoAcao("Buscando as Consultas Gerais que serão atualizadas ... ")

            ' Same date and version filter as the folder fetch.
            dtConsultasGerais = SuporteTEMP.ConsultaDadosSuporteNetBuffer("ConsultaGeral", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

            OnExecutandoAcao("Consultas Gerais retornadas no total de " & dtConsultasGerais.Rows.Count.ToString)

            If dtConsultasGerais.Rows.Count > 0 Then

                OnExecutandoAcao("Buscando as Consultas Gerais que estão no uau ... ")

                For Each regConsultaGeral As DataRow In dtConsultasGerais.Rows

                    auxConsultaGeralCons = consultageral.ConsultarConsultaGeralPorChave(EnumOrigemVisualizadoreResultado.UAU, regConsultaGeral("Num_cgr"))

                    ' An existing consulta keeps its original registration user and date. A new
                    ' one is stamped with UsuarioLogado and Now.
                    If auxConsultaGeralCons.DefaultView.RecordCount > 0 Then

                        'deleta os parametros da consulta geral (para evitar violação de chave caso seja incluido consultas com parametros novos com o mesmo NumCons)
                        consultageral.ExcluirParametroGeral(EnumOrigemParametroGeral.Interno, regConsultaGeral("Num_cgr").ToString.Trim)

                        With auxConsultaGeralConsInfo
                            .Num_cgr = regConsultaGeral("Num_cgr")
                            .ClausulaSql_cgr = regConsultaGeral("ClausulaSql_cgr")
                            .Descr_cgr = regConsultaGeral("Descr_cgr")
                            .CodPastaGer_cgr = regConsultaGeral("CodPastaGer_cgr")
                            .UsrCad_cgr = auxConsultaGeralCons.UsrCad_cgr
                            .DataCad_cgr = auxConsultaGeralCons.DataCad_cgr
                            .IntExt_cgr = EnumOrigemVisualizadoreResultado.UAU 'Para prevenir caso a origem seja 1, evita de desfazer a consulta geral.
                            .IntExtPastaGer_cgr = EnumOrigemRegistroUAU.Original 'Para prevenir caso a origem seja 1, evita de desfazer o relacionamento que ainda não foi verificado.
                            ' 0 marks the consulta active, which also undoes an earlier
                            ' inactivation of the same Num_cgr.
                            .AtInat_cgr = 0
                        End With

                        consultageral.AlterarConsultaGeral(auxConsultaGeralConsInfo)
                    Else
                        With auxConsultaGeralConsInfo
                            .Num_cgr = regConsultaGeral("Num_cgr")
                            .ClausulaSql_cgr = regConsultaGeral("ClausulaSql_cgr")
                            .Descr_cgr = regConsultaGeral("Descr_cgr")
                            .CodPastaGer_cgr = regConsultaGeral("CodPastaGer_cgr")
                            .UsrCad_cgr = parametros.UsuarioLogado
                            .DataCad_cgr = Now
                            .IntExt_cgr = EnumOrigemVisualizadoreResultado.UAU
                            .IntExtPastaGer_cgr = EnumOrigemRegistroUAU.Original
                            .AtInat_cgr = 0
                        End With

                        ' Inserted through the automatic-update variant of the insert, using the
                        ' same field set as the update branch except for the registration data.
                        consultageral.InserirConsultaGeralAtuAuto(auxConsultaGeralConsInfo)
                    End If

                Next
                '04/05/2011
                qtdRegModificados = qtdRegModificados + dtConsultasGerais.Rows.Count
            Else
                OnExecutandoAcao("Nenhuma consulta geral atualizada ... ")
            End If

            OnExecutandoAcao("Buscando os parâmetros das Consultas Gerais que foram atualizadas ... ")

            ' Parameters are fetched after the consultas are written. Their NumCons_pgr links each
            ' parameter to a consulta by number.
            dtParametroConsultaGeral = SuporteTEMP.ConsultaDadosSuporteNetBuffer("ParametroGeral", parametros.versaoModuloUso, parametros.NovaVersao, parametros.DataReferencia, DateTime.MinValue)

            OnExecutandoAcao("Parâmetros de Consultas Gerais retornadas no total de " & dtParametroConsultaGeral.Rows.Count.ToString)

            If dtParametroConsultaGeral.Rows.Count > 0 Then

                OnExecutandoAcao("Cadastrando os parâmetros das Consultas Gerais que foram atualizadas ... ")

                For Each regParametroGeral As DataRow In dtParametroConsultaGeral.Rows

                    'Não se Copia os Parametros que estão com os valores relacinados com os Prestadores pois no SuporteNet o (Cod_prt estará com '0' e o Num_prt sempre 0)
                    'Não é permitido cadastrar parametros para consulta Geral com o Código do Prestador
                    'Exemplo tabela ParametroConsultaGeral Campo Cod_prt estará sempre com "0"

                    auxParametroGeralConsInfo.NumCons_pgr = regParametroGeral("NumCons_pgr")
                    auxParametroGeralConsInfo.Parametro_pgr = regParametroGeral("Parametro_pgr")
                    auxParametroGeralConsInfo.Tipo_pgr = regParametroGeral("Tipo_pgr")
                    auxParametroGeralConsInfo.Descr_pgr = regParametroGeral("Descr_pgr")
                    auxParametroGeralConsInfo.ConsParam_pgr = regParametroGeral("ConsParam_pgr")
                    auxParametroGeralConsInfo.Restrito_pgr = regParametroGeral("Restrito_pgr")
                    auxParametroGeralConsInfo.MultiSelecao_pgr = regParametroGeral("MultiSelecao_pgr")
                    auxParametroGeralConsInfo.IntExtCons_pgr = EnumOrigemVisualizadoreResultado.UAU 'Para prevenir caso a origem seja 1, evita de desfazer o parâmetro geral.

                    ' Every fetched parameter is inserted, never updated. This relies on the
                    ' delete done above for consultas that already existed.
                    auxParametroGeralCons.Insert(auxParametroGeralConsInfo)
                Next
                '04/05/2011
                qtdRegModificados = qtdRegModificados + dtParametroConsultaGeral.Rows.Count
            Else
                OnExecutandoAcao("Nenhum parâmetro geral atualizado ... ")
            End If
            '04/05/2011
            'Retorna True se foi atualizado algum registro
            Return Not qtdRegModificados.Equals(0)
        End Function
#End Region

    End Class
End Namespace
