' Builds and runs the database queries behind EFD-Reinf event and lot handling, in two classes.
' The GerEventosEFDReinf part assembles a dynamic SQL query over paid accounts-payable parcels,
' linked invoices and SPED configuration, and returns the payments not yet tied to an event,
' optionally summed and regrouped in nested SELECT layers. GerLotesReinf is a COM-visible class
' that loads, inserts, updates and deletes LoteEventoREINF rows. It also clears lot numbers on
' EventoREINF rows and records protocol, reception time and status returned for a lot. Deleting a
' lot must clear occurrences and event references before removing the lot row, which ExcluiLote
' does in that order.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.Documentos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Repositorio.XMLSerializavel
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras.R1000
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Repositorio
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Funcoes
Imports Talledex.UAU.Fiscal.EFDREINF.Helpers
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.periodicos.R2000
Imports System.Text.RegularExpressions
Imports System.Security.AccessControl

Namespace EFDREINF.Gerenciadoras
Partial Public Class GerEventosEFDReinf
    Implements IDisposable

#Region "Consultas para processo de geração de eventos"
    ''' <summary>
    ''' Função utilizada para consultar os processos de pagamento que se enquadram como R2040.
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarProcessosR2040(dadosEvento As DadosBaseEvento, Optional blnAgruparValores As Boolean = False,
                                                    Optional blnAgruparAssocDesp As Boolean = False,
                                                    Optional blnAgruparEmpresaPag As Boolean = False,
                                                    Optional CNPJAssocDesp As String = "") As Recordset

        Dim mComando As New StringBuilder
        Dim mentidade As New Repositorio.NotasFiscais
        Dim mrst As New RecordsetClass
        Dim gerNf As New GerNotaFiscal

        Try
            ' Reports progress to listeners before the query runs, tagged with the event code from
            ' dadosEvento.
            NotificacaoEFDReinf.onExecutarAcao("Buscando pagamentos associações desportivas  - Evento: " & dadosEvento.CodigoEvento.ToString & "... ")

            ' The optional layers open here from outermost to innermost and close below in
            ' reverse. The sums in this layer read vlrBrutoRec and vlrRetApurRec, which only the
            ' blnAgruparValores layer produces, so this flag needs that one as well. vlrTotalNRet
            ' is always reported as zero.
            If blnAgruparAssocDesp Then
                mComando.AppendLine("  SELECT cnpjAssocDesp, SUM(vlrBrutoRec) AS vlrTotalRep, SUM(vlrRetApurRec) AS vlrTotalRet , 0.00 AS vlrTotalNRet ")
                mComando.AppendLine("  FROM( ")
            End If

            ' Reduces the result to distinct pairs of paying company and its registration number,
            ' one row per GROUP BY pair.
            If blnAgruparEmpresaPag Then
                mComando.AppendLine("  SELECT Empresa_pag, nrInscEstab ")
                mComando.AppendLine("  FROM( ")
            End If

            ' Sums gross and withheld values per establishment, association, transfer type and
            ' paying company. For example, two parcels of 1030 and 500 with retentions of 50 and
            ' 25 collapse into one row with 1530 and 75.
            If blnAgruparValores Then
                mComando.AppendLine("  SELECT SUM(vlrBruto) AS vlrBrutoRec, SUM(vlrRetApur) AS vlrRetApurRec, nrInscEstab, cnpjAssocDesp, tpRepasse, descRecurso, Empresa_pag ")
                mComando.AppendLine("  FROM( ")
            End If

            ' DISTINCT collapses rows repeated by the joins, such as several Itens_Proc rows of
            ' one process matching the same payment. tpInscEstab is 4 when IndicadorExecucao_ofisc
            ' is 2, or when it is 1 and the paying company equals CodPesTomPrest_ofisc. Any other
            ' case yields 1.
            mComando.AppendLine(" SELECT DISTINCT CASE IndicadorExecucao_ofisc ")
            mComando.AppendLine("  		WHEN 1 THEN ")
            mComando.AppendLine("  			CASE ContasPagas.Empresa_pag ")
            mComando.AppendLine("  				WHEN ObraFiscal.CodPesTomPrest_ofisc ")
            mComando.AppendLine("  					THEN 4 ")
            mComando.AppendLine("  					ELSE 1 ")
            mComando.AppendLine("  				END ")
            mComando.AppendLine("  		WHEN 2 THEN 4 ")
            mComando.AppendLine("  		ELSE 1 ")
            mComando.AppendLine("  	END AS tpInscEstab, ")

            mComando.AppendLine("  	ContasPagas.Empresa_pag, ObraProc_Pag, BancoProc_Pag, NumProc_Pag, NumParc_Pag, NumChq_Pag, Cap_Pag, ")

            mComando.AppendLine("  	CGC_emp AS nrInscEstab, Prestador.CNPJ_Nfee AS cnpjAssocDesp, ")
            ' Gross value is the processed amount plus the parcel discount minus the parcel
            ' surcharge. For example, 1000 + 50 - 20 gives 1030. The withheld value comes from the
            ' invoice's ValINSS_nfets.
            mComando.AppendLine("  	ValINSS_nfets AS vlrRetApur, (ValorProc_Pag + DescParc_Pag - AcrescParc_Pag) AS vlrBruto, ConfigCAPRepasse.TipoRepasse_cspcc AS tpRepasse, ")
            ' A TipoRepasse_cspcc outside 1 to 5 falls through the CASE and gives a NULL
            ' descRecurso.
            mComando.AppendLine("  	CASE ConfigCAPRepasse.TipoRepasse_cspcc ")
            mComando.AppendLine("  	    WHEN 1 THEN 'Patrocínio' ")
            mComando.AppendLine("  	    WHEN 2 THEN 'Licenciamento'")
            mComando.AppendLine("  	    WHEN 3 THEN 'Publicidade' ")
            mComando.AppendLine("  	    WHEN 4 THEN 'Propaganda' ")
            mComando.AppendLine("  	    WHEN 5 THEN 'Transmissão' ")
            mComando.AppendLine("  	END AS descRecurso ")

            mComando.AppendLine("  FROM ContasPagas ")
            mComando.AppendLine("  INNER JOIN Itens_Proc ")
            mComando.AppendLine("     ON ContasPagas.Empresa_pag = Itens_Proc.Empresa_item ")
            mComando.AppendLine("     AND ContasPagas.ObraProc_Pag = Itens_Proc.ObraProc_Item ")
            mComando.AppendLine("     AND ContasPagas.NumProc_Pag = Itens_Proc.NumProc_Item ")
            ' Keeps only items whose company, work and CAP map to a project under the SPED
            ' configuration being processed, with Tipo_mpobr 1 or 2 and Tipo_mpc 1.
            mComando.AppendLine("  INNER JOIN ( ")
            mComando.AppendLine("  			SELECT DISTINCT MapaObra.Empresa_mpobr, MapaObra.Obra_mpobr, MapaCAP.CAP_mpc ")
            mComando.AppendLine("  			FROM MapaObra WITH (NOLOCK) ")
            mComando.AppendLine("  			INNER JOIN MapaProjeto WITH (NOLOCK) ")
            mComando.AppendLine("  				ON Num_mpprj = MapaObra.NumMpj_mpobr ")
            mComando.AppendLine("  			INNER JOIN SPEDPisCofinsProjeto With (NOLOCK) ")
            mComando.AppendLine("  				On NumMpprj_spcp = MapaProjeto.Num_mpprj ")
            mComando.AppendLine("  			INNER JOIN MapaCAP ")
            mComando.AppendLine("  				On MapaCAP.NumMpprj_mpc = MapaProjeto.Num_mpprj ")
            mComando.AppendLine("  			WHERE MapaObra.Tipo_mpobr In (1, 2) ")
            mComando.AppendLine("  				And MapaCAP.Tipo_mpc = 1 ")
            mComando.AppendLine(String.Format(" 				And NumCspc_spcp = {0} ", dadosEvento.CodigoConfiguracaoSPED))
            mComando.AppendLine("  ) As MapaObraDespCap ")
            mComando.AppendLine("     On Itens_Proc.Empresa_item = MapaObraDespCap.Empresa_mpobr ")
            mComando.AppendLine("     And Itens_Proc.ObraProc_Item = MapaObraDespCap.Obra_mpobr   ")
            mComando.AppendLine("     And Itens_Proc.CapInsProc_Item = MapaObraDespCap.CAP_mpc ")
            mComando.AppendLine("  INNER JOIN Notfisc_Proc ")
            mComando.AppendLine("  	On ContasPagas.Empresa_pag = Notfisc_Proc.Empresa_proc ")
            mComando.AppendLine("  	And ContasPagas.ObraProc_Pag = Notfisc_Proc.Obra_Proc ")
            mComando.AppendLine("  	And ContasPagas.NumProc_Pag = Notfisc_Proc.Num_Proc ")
            mComando.AppendLine("  	And ContasPagas.NumParc_Pag = Notfisc_Proc.NumParc_Proc ")
            ' Only the Tipo_nfee 0 address row of each invoice is joined, and its CNPJ becomes
            ' cnpjAssocDesp.
            mComando.AppendLine("  INNER JOIN NotasFiscaisEntEndereco As Prestador ")
            mComando.AppendLine("  	On Prestador.NumNfe_nfee = Notfisc_Proc.NumNfe_Proc ")
            mComando.AppendLine("  	And Prestador.Empresa_nfee = Notfisc_Proc.Empresa_proc ")
            mComando.AppendLine("  	And Prestador.Tipo_nfee = 0 ")
            mComando.AppendLine("  INNER JOIN NotaFiscalEntTotalServico ")
            mComando.AppendLine("  	On Notfisc_Proc.Empresa_proc = NotaFiscalEntTotalServico.Empresa_nfets ")
            mComando.AppendLine("  	And Notfisc_Proc.NumNfe_Proc = NotaFiscalEntTotalServico.NumNfe_nfets ")
            ' The inner join drops any payment whose CAP has no transfer type configured for this
            ' SPED configuration.
            mComando.AppendLine("  INNER JOIN ( ")
            mComando.AppendLine("  			Select ConfigSPEDPisCofinsCAP.CAP_cspcc, ConfigSPEDPisCofinsCAP.TipoRepasse_cspcc ")
            mComando.AppendLine("  			FROM ConfigSPEDPisCofinsCAP ")
            mComando.AppendLine("  			INNER JOIN ConfigSPEDPisCofins ")
            mComando.AppendLine("  				On ConfigSPEDPisCofins.Num_cspc = ConfigSPEDPisCofinsCAP.NumCspc_cspcc ")
            mComando.AppendLine(String.Format(" 			WHERE Num_cspc = {0} ", dadosEvento.CodigoConfiguracaoSPED))
            mComando.AppendLine("  ) As ConfigCAPRepasse ")
            mComando.AppendLine("  	On ContasPagas.Cap_Pag = ConfigCAPRepasse.CAP_cspcc ")
            mComando.AppendLine("  INNER JOIN ObraFiscal ")
            mComando.AppendLine("  	On Empresa_ofisc = ContasPagas.Empresa_pag ")
            mComando.AppendLine("  		And Obra_ofisc = ContasPagas.ObraProc_pag ")
            mComando.AppendLine("  INNER JOIN Empresas ")
            mComando.AppendLine("  	On Codigo_emp = ContasPagas.Empresa_pag ")
            ' Together with the IS NULL test below, this anti-join excludes payments that already
            ' have a row in EventoREINFProcessoPagamento under the same seven-column key.
            mComando.AppendLine("  LEFT JOIN EventoREINFProcessoPagamento ")
            mComando.AppendLine("  	ON EmpresaPag_evtrp = Empresa_pag ")
            mComando.AppendLine("  	    And ObraProcPag_evtrp = ObraProc_Pag ")
            mComando.AppendLine("  	    And BancoProcPag_evtrp = BancoProc_Pag ")
            mComando.AppendLine("         And NumProcPag_evtrp = NumProc_Pag ")
            mComando.AppendLine("         And NumParcPag_evtrp = NumParc_Pag ")
            mComando.AppendLine(" 		And NumChqPag_evtrp = NumChq_Pag ")
            mComando.AppendLine(" 		And CapPag_evtrp = Cap_Pag ")
            mComando.AppendLine(String.Format(" WHERE Empresa_pag = {0} ", dadosEvento.CodigoEmpresa))
            ' Converting to style 101 text and back strips the time of day, so payments issued at
            ' any hour of the last day still fall inside the range.
            mComando.AppendLine(String.Format("   AND CONVERT(DATETIME, CONVERT(VARCHAR, DataEmissao_Pag, 101)) BETWEEN  '{0}'  AND  '{1}' ", dadosEvento.DataInicioMes, dadosEvento.DataFimMes))
            mComando.AppendLine("     AND EmpresaPag_evtrp IS NULL ")

            ' An empty CNPJAssocDesp means no association filter. Single quotes are doubled before
            ' the value is embedded in the literal.
            If CNPJAssocDesp <> "" Then
                mComando.AppendLine(String.Format(" AND CNPJ_Nfee = '{0}' ", CNPJAssocDesp.Replace("'", "''")))
            End If

            If blnAgruparValores Then
                mComando.AppendLine("  ) AS TabelaProcessosR2040 ")
                mComando.AppendLine("  GROUP BY nrInscEstab, cnpjAssocDesp, tpRepasse, descRecurso, Empresa_pag ")
            End If

            If blnAgruparAssocDesp Then
                mComando.AppendLine("  ) AS Empresas ")
                mComando.AppendLine("  GROUP BY cnpjAssocDesp ")
            End If

            If blnAgruparEmpresaPag Then
                mComando.AppendLine("  ) AS Empresas ")
                mComando.AppendLine("  GROUP BY Empresa_pag, nrInscEstab ")
            End If

            ' The assembled text is executed through the NotasFiscais repository, and its
            ' recordset is returned as is.
            Return mentidade.LoadSqlRecordset(mComando.ToString)


        Catch ex As Exception
            ' Failures are logged under the REINF category and turned into Nothing, so callers
            ' must check for Nothing instead of catching.
            UAUInfra.UAULogger.LogError(ex, "REINF")
            Return Nothing
        End Try

    End Function
    Private Function DataReferenciaMaiorInicioR4000Pagamentos(ByVal dataReferencia As Date) As Boolean
        Try

            ' Returns True when dataReferencia is on or after the cutoff parsed here. Any time of
            ' day on the cutoff date itself counts as after.
            Dim dataR2040Public As Date = Date.Parse("01/01/2024")

            Return (dataReferencia >= dataR2040Public)

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function DataReferenciaMaiorInicioR4000Eventos(ByVal dataReferencia As Date) As Boolean
        Try

            ' Same comparison as the payments variant above, but against the events cutoff parsed
            ' from this literal.
            Dim dataR2040Public As Date = Date.Parse("01/09/2023")

            Return (dataReferencia >= dataR2040Public)

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "IDisposable Support"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only marks the instance as disposed, and repeated calls leave the flag set.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


End Class

#Region "ComClass de Lotes Reinf"

''' <summary>
''' ComClass exposes the public members of this class to COM clients.
''' </summary>
<ComClass()> _
Public Class GerLotesReinf
    Implements IDisposable

    ''' <summary>
    ''' Retorna Lotes de Eventos do EFDReinf referentes a todas as empresas do SPED
    ''' </summary>
    ''' <returns></returns>
    Public Function ConsultarLoteEventoReinf() As LoteEventoREINF
        ' No Where values are set before Load, so the query is unfiltered and every lot row is
        ' loaded.
        Dim LoteEventoREINFColl As New LoteEventoREINF

        Try
            LoteEventoREINFColl.Query.Load("AND")
            Return LoteEventoREINFColl
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna Lotes de Eventos do EFDReinf referente a um determinado numero de lote
    ''' </summary>
    ''' <param name="NumeroLote">Numero do lote a ser pesquisado</param>
    ''' <returns>Dados do LoteEventoREINF</returns>
    Public Function ConsultarLoteEventoReinfPorNumeroLote(NumeroLote As Integer) As LoteEventoREINF
        Dim LoteEventoREINFColl As New LoteEventoREINF

        Try
            ' If no lot has this number, the returned collection has RowCount 0 rather than being
            ' Nothing. GravarLoteEvento relies on this to choose between insert and update.
            LoteEventoREINFColl.LoadByPrimaryKey(NumeroLote)
            Return LoteEventoREINFColl
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Retorna LoteEventoReinf do numero de protocolo informado.
    ''' </summary>
    Public Function ConsultarLoteEventosProtocolo(protocolo As String) As LoteEventoREINF

        Try
            Dim LoteEventoREINFColl As New LoteEventoREINF
            ' Matches the protocol exactly. A protocol that was never recorded returns an empty
            ' collection.
            LoteEventoREINFColl.Where.ProtocoloEnvio_loevtr.Value = protocolo
            LoteEventoREINFColl.Query.Load("AND")
            Return LoteEventoREINFColl
        Catch ex As Exception
            Throw
        End Try


    End Function


    ''' <summary>
    ''' Exibe os dados de empresas pela primari key ocodigo
    ''' </summary>
    ''' <param name="codEmpresa">Codigo de identificação da empresa</param>
    ''' <returns> dados da empresa selecionada</returns>
    Public Function ConsultarEmpresaLote(codEmpresa As Integer) As Empresas

        Try
            Dim EmpresasColl As New Empresas
            EmpresasColl.LoadByPrimaryKey(codEmpresa)
            Return EmpresasColl
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''Inserir lote
    Public Sub InserirLoteEventoReinf(infoLote As LoteEventoREINFInfo)
        Try
            ' The Using block disposes the collection right after the insert.
            Using loteEventoreinf As New LoteEventoREINF
                loteEventoreinf.Insert(infoLote)

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ' Atualizar
    Public Sub AtualizarLoteEventoReinf(infoLote As LoteEventoREINFInfo)
        Try
            Using loteEventoreinf As New LoteEventoREINF
                loteEventoreinf.Alter(infoLote)

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Exclusão de lote incluido.
    ''' </summary>
    '''<param name="infoLote">Número identificador do lote.</param>
    Public Sub ExcluiLote(infoLote As LoteEventoREINFInfo)
        Try
            ' Occurrences are deleted and event references cleared before the lot row is removed,
            ' so no OcorrenciaLoteEventoREINF or EventoREINF row still points at the deleted lot.
            Using ocorrencia As New OcorrenciaLoteEventoREINF()
                ocorrencia.Delete(infoLote.NumLote_loevtr)
            End Using
            LimparNumLoteEventoReinf(infoLote.NumLote_loevtr)
            Using loteEvento As New LoteEventoREINF
                loteEvento.Delete(infoLote)
            End Using


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gravar lote
    ''' </summary>
    ''' <param name="infoLote"></param>
    ''' <returns></returns>
    Public Function GravarLoteEvento(ByRef infoLote As LoteEventoREINFInfo, usuarioLogado As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim gerLote As New LoteEventoREINF
        Dim gerPermissoes As New GerPermissoes
        Dim validaPermissao As New ValidadePermissao
        ' The transaction manager belongs to the current thread, and the insert or update runs
        ' between its begin and commit.
        Dim transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try
            transaction.BeginTransaction()

            result.Sucesso = True
            ' infoLote is ByRef, so the generation time and user stamped here stay visible on the
            ' caller's object.
            infoLote.DataGeracao_loevtr = Date.Now
            infoLote.UsrCad_loevtr = usuarioLogado

            Dim LoteEventoREINFColl = Me.ConsultarLoteEventoReinfPorNumeroLote(infoLote.NumLote_loevtr)

            ' An existing row for the lot number leads to an update, otherwise a new row is
            ' inserted. RowCount is read once per test from the same loaded collection.
            If LoteEventoREINFColl.RowCount = 0 Then
                Me.InserirLoteEventoReinf(infoLote)

            End If
            If LoteEventoREINFColl.RowCount > 0 Then
                Me.AtualizarLoteEventoReinf(infoLote)
            End If
            If result.Sucesso Then
                transaction.CommitTransaction()
            Else
                transaction.RollbackTransaction()
            End If
            Return result
        Catch ex As Exception
            result.AddMensagem("Falha ao tentar gravar os dados do lote de eventos do EFDReinf")
            ' On any failure the transaction is rolled back and the original exception is rethrown
            ' to the caller.
            transaction.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obter último lote gerado.
    ''' </summary>
    Public Function RetornaUltimoLoteSalvo() As LoteEventoREINFInfo
        Try
            Dim LoteEventoREINFcoll As New LoteEventoREINF
            Dim LoteEventoREINFinfor As New LoteEventoREINFInfo
            With LoteEventoREINFcoll
                ' Top 1 with a descending order on NumLote_loevtr loads only the lot with the
                ' highest number.
                .Query.Top = 1
                .Query.AddOrderBy("NumLote_loevtr", WhereParameter.Dir.DESC)
                .Query.Load("AND")

                ' With no lots stored, a new empty LoteEventoREINFInfo is returned instead of
                ' Nothing.
                If LoteEventoREINFcoll.RowCount > 0 Then
                    LoteEventoREINFinfor = LoteEventoREINFcoll.GetInfoData()
                End If
                Return LoteEventoREINFinfor
            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The class holds no fields, so there is nothing to release here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

    Public Function AlterarSituacaoLoteEventoReinf(CodigoLote As Integer, Status As EnSituacaoEvento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim LoteEventoREINFColl As New LoteEventoREINF
        Dim comando As New System.Text.StringBuilder
        Dim paramList As New System.Collections.Specialized.ListDictionary

        Try
            ' Builds a parameterized UPDATE that changes only the status of the given lot. The
            ' returned ResultadoExecucao is fresh and unchanged, so errors surface only as
            ' exceptions.
            comando.Append("UPDATE LoteEventoREINF SET ")
            comando.AppendFormat("StatusEnvio_loevtr = @StatusEnvio_loevtr")
            paramList.Add(_LoteEventoREINF.Parameters.StatusEnvio_loevtr, Status)
            comando.Append(" WHERE NumLote_loevtr = @NumLote_loevtr ")
            paramList.Add(_LoteEventoREINF.Parameters.NumLote_loevtr, CodigoLote)
            LoteEventoREINFColl.ExecuteSql(comando.ToString, paramList, CommandTypeEnum.adCmdText)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Limpa o número do lote do evento que foi excluído.
    ''' </summary>
    ''' <param name="numLoteEvento">Número do Lote excluído manualmente.</param>
    Private Sub LimparNumLoteEventoReinf(numLoteEvento As Long)
        Dim mComando As New StringBuilder
        Dim evtReinf As New EventoREINF
        Try
            ' Detaches every event assigned to the lot by setting its lot number to NULL.
            ' ExcluiLote calls this before deleting the lot.
            mComando.AppendFormat("UPDATE EventoREINF SET NumLote_evtr = NULL WHERE NumLote_evtr = {0}", numLoteEvento)
            evtReinf.ExecuteSql(mComando.ToString)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Sub LimparNumLoteEventoReinfPorID(ByVal IdRegistro As String)
        Dim mComando As New StringBuilder
        Dim evtReinf As New EventoREINF

        Try
            ' Detaches a single event by its IdRegistro_evtr, doubling single quotes in the
            ' embedded text value.
            mComando.AppendFormat("UPDATE EventoREINF SET NumLote_evtr = NULL WHERE IdRegistro_evtr = '{0}'", Replace(IdRegistro, "'", "''"))
            evtReinf.ExecuteSql(mComando.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub AtualizarRetornoLote(numLote As Long, numProtocolo As String, Optional Status As EnSituacaoEvento = EnSituacaoEvento.Enviado)
        Dim sql As String
        Dim evtReinf As New EventoREINF

        Try

            ' Placeholders are out of order: {0} is the quote-doubled protocol, {1} the lot
            ' number, {2} the current time as MM/dd/yyyy HH:mm and {3} the numeric enum value of
            ' Status. Reception time is stored only to the minute, and the status defaults to
            ' Enviado when none is passed.
            sql = String.Format("UPDATE LoteEventoREINF SET ProtocoloEnvio_loevtr = '{0}', DataRecepcao_loevtr = '{2}', StatusEnvio_loevtr = {3} WHERE NumLote_loevtr = {1} ",
                Replace(numProtocolo, "'", "''"), numLote, Date.Now.ToString("MM/dd/yyyy HH:mm"), Int(Status))
            evtReinf.ExecuteSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class

#End Region

End Namespace
