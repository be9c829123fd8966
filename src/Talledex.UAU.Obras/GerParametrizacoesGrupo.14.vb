' Copies a company group's accounting, fiscal and CAP-by-sale settings into one company. The
' accounting and fiscal methods write each group setting as a named company configuration entry
' through gerConfigUau.GravarConfigEmpresas, always passing zero as the two middle keys. The
' CAP-by-sale method first makes sure the company has a default CAP configuration header. It then
' sends a single SQL batch that updates or inserts one CapVendaEmpresa row per group item under
' that header's number. Every method rethrows any exception unchanged.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.RecursosGlobais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Net.Http
Imports Newtonsoft.Json
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Injector
Imports UAUADODB

Partial Public Class GerParametrizacoesGrupo

#Region "Parametrização na Empresa"
    ''' <summary>
    ''' Fifteen flags from the group's accounting settings are written in sequence, each under a
    ''' fixed entry name. None of these writes depends on another.
    ''' </summary>
    Private Sub GravarConfigContabilNaEmpresa(ByVal empresa As Int16, ByVal configContabilGrupoDeEmpresa As Repositorio.ConfigContabilGrupoDeEmpresa)
        Dim configEmpFiscal As New Repositorio.EmpFiscal
        Try
            With configContabilGrupoDeEmpresa
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcPrice", .ContabilizarPrincipalJurosPrice_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcNaoAgruparPorBancoLancDeposito", .NaoAgruparLancDeposito_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcNaoAgruparPorBancoLancFolha", .NaoAgruparLancFolha_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcChequesRecebidos", .ProcessarChequeEletronicos_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcChequesEmitidos", .ProcessarChequesBorderos_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WRelFiscalTruncar", .NaoQuebrarLinhaContabil_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WImpRodDiaUsrRelContab", .ImprimirUsuarioRodapeContabil_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WImpCPartida", .ContraPartidaExtratoRazao_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WHistoricoContabilPersCAP", .UtilizarHistContabilCAP_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WHistoricoContabil", .HistContabilComplementarObrigatorio_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcPaiVinculado", .MostrarNominalHistPadrao_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProcDescontoAntec", .ProcessarDescontoAntecipacao_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WJuntarHistoricos", .JuntarHistPersonCAPHistContabilPadrao_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WAgruparLancContrapartida", .AgruparLancContrapartida_ccep)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WIndicativoObrigatorioECD", .ObrigarEscrituracaoECD_ccep)
            End With
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace. Nothing in this method undoes the
            ' entries already written before a failing call.
            Throw
        End Try
    End Sub
    Private Sub GravarConfigFiscalNaEmpresa(ByVal empresa As Int16, ByVal configFiscalGrupoDeEmpresa As Repositorio.ConfigFiscalGrupoDeEmpresa)
        Try
            With configFiscalGrupoDeEmpresa
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WChkBuscaItemNF", .NaoTerItensDuplicadoNota_cfge)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WNaoVincDocFiscalProcs", .NaoVincularMesmoDocFiscal_cfge)
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WDesconsiderarZeroEsqNFE", .DesconsiderarZeroAEsquerda_cfge)
                If .Provisionamento_cfge = Repositorio.ConfigFiscalGrupoDeEmpresaInfo.TipoProvisionamento.Todos Then
                    gerConfigUau.ExcluirConfigEmpresas(empresa, 0, 0, "WProvisionamento")
                Else
                    gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WProvisionamento", .Provisionamento_cfge)
                End If
                ' The minimum withholding amounts are read by column name through GetColumn and
                ' passed through Dbl before being stored, unlike the flags above, which are passed
                ' straight from properties.
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinINSS", Dbl(.GetColumn("ValMinINSS_cfge")))
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinIRRF", Dbl(.GetColumn("ValMinIRRF_cfge")))
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinPIS", Dbl(.GetColumn("ValMinPIS_cfge")))
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinCOFINS", Dbl(.GetColumn("ValMinCOFINS_cfge")))
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinCSLL", Dbl(.GetColumn("ValMinCSLL_cfge")))
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinISS", Dbl(.GetColumn("ValMinISS_cfge")))
                gerConfigUau.GravarConfigEmpresas(empresa, 0, 0, "WValorMinCSRF", Dbl(.GetColumn("ValMinCSRF_cfge")))
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub GravarConfigCapVendaNaEmpresa(ByVal empresa As Int16, ByVal configCapVendaGrupoDeEmpresa As Repositorio.ConfigCapVendaGrupoDeEmpresa)
        ' The group items are materialized into a list before any database work starts, and that
        ' list drives the upsert loop below.
        Dim lista As List(Of Repositorio.ConfigCapVendaGrupoDeEmpresaInfo) = configCapVendaGrupoDeEmpresa.GetToList(Of Repositorio.ConfigCapVendaGrupoDeEmpresaInfo)()
        Dim sql As New StringBuilder
        Dim configCapVendaEmp As New Repositorio.ConfigCapVendaEmpresa()
        Dim rsTemp As New RecordsetClass
        Dim sa As New SqlClientEntity

        Try
            Dim numCcve As Integer

            ' Loads the company's default CAP configuration. If the company has none, RowCount is
            ' zero.
            configCapVendaEmp.ConsultarConfigPadrao(empresa)

            If configCapVendaEmp.RowCount = 0 Then

                ' The next header number is computed per company. For example, existing numbers 1
                ' and 3 give MAX 3 + 1 = 4, and a company with no rows gives COALESCE(NULL, 0) + 1
                ' = 1.
                sql.Append(" SELECT COALESCE(MAX(Num_ccve),0) + 1  AS Num_ccve 
                               FROM ConfigCapVendaEmpresa
                              WHERE ConfigCapVendaEmpresa.Empresa_ccve = " & empresa)

                Dim rsNumCcve As _Recordset = DirectCast(sa.LoadSqlRecordset(sql.ToString), _Recordset)
                Try
                    numCcve = CInt(rsNumCcve.Fields("Num_ccve").Value)
                Finally
                    ' Closing in Finally releases the recordset even when reading or converting
                    ' Num_ccve fails.
                    rsNumCcve.Close()
                End Try

                ' The same builder is reused for the INSERT, so the SELECT text must be removed
                ' first.
                sql.Clear()

                ' The new header is described as 'CAPS PADRÃO', flagged with Padrao_ccve = 1 and
                ' left with a NULL TipoPar_ccve.
                sql.Append(String.Format(" INSERT INTO ConfigCapVendaEmpresa (Empresa_ccve, Num_ccve, Descr_ccve, Padrao_ccve, TipoPar_ccve) 
                             VALUES ({0}, {1}, 'CAPS PADRÃO', 1, NULL)", empresa, numCcve))

                configCapVendaGrupoDeEmpresa.ExecuteSql(sql.ToString)
            Else
                ' When a default header already exists, its number is reused, and no new header is
                ' created.
                numCcve = configCapVendaEmp.Num_ccve
            End If

            ' Clears leftover header SQL so that only the upsert statements go into the final
            ' batch.
            sql.Clear()

            For Each item In lista
                ' Single quotes are doubled so the values can sit inside SQL string literals; for
                ' example, d'agua becomes d''agua. The numeric keys are formatted directly.
                Dim configuracaoCap As String = Replace(item.ConfiguracaoCap_ccvge, "'", "''")
                Dim cap As String = Replace(item.CAP_ccvge, "'", "''")
                ' Each item adds an IF/UPDATE/ELSE INSERT keyed by company, header number and
                ' configuration. An existing row has its CAP overwritten, and a missing row is
                ' inserted. Placeholders 0–6 and 7–10 repeat the same values for the two branches.
                sql.AppendLine( _
                    String.Format("If ((Select COUNT(*) FROM CapVendaEmpresa 
                                        WHERE Empresa_cve = {0} 
                                        AND NumCcve_cve = {1} 
                                        AND Configuracao_cve = '{2}') > 0) 

	                                UPDATE CapVendaEmpresa 
                                        SET CAP_cve = '{3}'
                                        WHERE Empresa_cve = {4} 
                                        AND NumCcve_cve = {5} 
                                        AND Configuracao_cve = '{6}'
                                ELSE 
	                                INSERT INTO CapVendaEmpresa (Empresa_cve, NumCcve_cve, Configuracao_cve, CAP_cve)
                                        VALUES
                                        ({7}, {8}, '{9}', '{10}');", empresa, numCcve, configuracaoCap, cap,
                                                                         empresa, numCcve, configuracaoCap,
                                                                         empresa, numCcve, configuracaoCap, cap))
            Next

            ' All upserts run in one ExecuteSql call. When the group has no items, the batch text
            ' is empty.
            configCapVendaGrupoDeEmpresa.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

End Class
