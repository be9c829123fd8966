' Records employee occurrence entries (FichaFunc) and checks whether an employee number still has
' dependent rows in other tables before it is deleted, its admission is cancelled, or its company
' or site is changed. GravaFichaOcorrencia gets the next sequence number from
' RetornaProximoNumeroFichaFunc and hands the filled FichaFuncInfo to InserirFichaFunc. The three
' validation methods each build one UNION ALL batch, starting from
' MontaQueryValidacaoTipoOcorrencias and adding their own branches.
' ExecutaConsultasDeValidacaoFuncionariosPorTipoOcorrencia runs the batch and joins the returned
' labels, and an empty string means nothing blocks the action. ValidaCancelamentoAdmissao, when
' nothing blocks, also calls AlteraProvDescFuncFuncionario, which deletes or deactivates the
' employee's rubrics.
Imports Talledex.UAU.Helpers.Infra.UI.Framework.Mensagens
Imports System.Data.SqlClient
Imports Talledex.UAU.BoletoRegistroOnline.Services
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Helpers
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.TeldeLin
Imports System.Text
Imports Talledex.UAU.BoletoRegistroOnline.Models
Imports Talledex.UAU.Cobranca.Services.Models
Imports Talledex.UAU.Helpers.Infra
Imports Talledex.UAU.Helpers.Infra.Services
Imports System.ComponentModel.DataAnnotations
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio.TipoEvento

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Optional text parameters use "" to mean "not given", and in that case the column is written
    ''' as NULL rather than as empty text. Integer flags become Boolean, so any nonzero value,
    ''' negative ones included, is stored as True (sefip = 2 gives True).
    ''' </summary>
    Public Sub GravaFichaOcorrencia(numCapRh As Integer, dataOcorrencia As Date, descricao As String, tipoOcorrencia As Integer, Optional anexo As String = "", Optional dataTermino As String = "", Optional observacao As String = "", Optional sefip As Integer = 0, Optional cagedRais As Integer = 0)

        Dim infoFichaFunc As New FichaFuncInfo()

        With infoFichaFunc
            .NumCapRH_FFunc = numCapRh
            .NumTOc_FFunc = tipoOcorrencia
            ' The number is one above the highest already stored for this employee and occurrence
            ' type, so it must be computed before the insert. For example, existing 1, 2 and 5
            ' give 6.
            .Num_FFunc = RetornaProximoNumeroFichaFunc(numCapRh, tipoOcorrencia)
            .DataOcorr_FFunc = dataOcorrencia
            ' The registration time is the local clock at save time, and the registering user
            ' comes from the current security context, not from the caller.
            .DataCad_FFunc = Now
            .UsrCad_FFunc = UAUInfra.ContextoSeguranca.UsuarioUAU
            If anexo <> "" Then
                .Anexos_FFunc = anexo
            Else
                .SetColumnNull(infoFichaFunc.ColumnNames.Anexos_FFunc)
            End If
            ' Left keeps at most the first 1000 characters, and shorter descriptions are stored
            ' whole.
            .Descricao_FFunc = Left(descricao, 1000)
            ' The end date arrives as text and is assigned as received; an empty string stores
            ' NULL instead.
            If dataTermino <> "" Then
                .DataTermOcorr_FFunc = dataTermino
            Else
                .SetColumnNull(infoFichaFunc.ColumnNames.DataTermOcorr_FFunc)
            End If
            If observacao <> "" Then
                .Observacao_FFunc = observacao
            Else
                .SetColumnNull(infoFichaFunc.ColumnNames.Observacao_FFunc)
            End If
            .Sefip_Ffunc = sefip <> 0
            .CAGEDRAIS_FFunc = cagedRais <> 0
        End With

        ' Persistence is delegated to InserirFichaFunc. This method only assembles the record.
        InserirFichaFunc(infoFichaFunc)
    End Sub

    ''' <summary>
    '''     Retorna information de FichaFunc
    ''' </summary>
    ''' <returns>FichaFunc</returns>
    Public Function ConsultaFichaFuncPorChave(intNumCapRh As Integer, intNumTOc As Integer, intNumFicha As Integer) As FichaFunc
        Try
            Dim colFichaFunc As New FichaFunc()
            ' The occurrence type and number are narrowed to Byte and Int16 to match the key.
            ' Values above 255 or 32767 raise OverflowException from Convert. The Catch only
            ' rethrows, which keeps the original stack trace.
            colFichaFunc.LoadByPrimaryKey(intNumCapRh, Convert.ToByte(intNumTOc), Convert.ToInt16(intNumFicha))
            Return colFichaFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Retorna o próximo numero para o campo Num_Ffunc da FichaFunc
    ''' </summary>
    Public Function RetornaProximoNumeroFichaFunc(intNumCapRh As Integer, intNumTipoOcorrencia As Integer) As Integer
        Try
            Dim clstFichaFunc As New FichaFunc()

            ' The query filters by employee and occurrence type and sorts Num_FFunc descending, so
            ' the first loaded row holds the highest number. Gaps below the maximum are never
            ' reused.
            With clstFichaFunc
                .Where.NumCapRH_FFunc.Value = intNumCapRh
                .Where.NumTOc_FFunc.Value = intNumTipoOcorrencia
                .Query.AddOrderBy("Num_FFunc", WhereParameter.Dir.DESC)
                .Query.Load()

                If .RowCount > 0 Then
                    ' Num_FFunc reads the current row, which after loading is the first and
                    ' therefore the highest. If no row matches, numbering starts at 1.
                    Return (.Num_FFunc + 1)
                Else
                    Return 1
                End If
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Carrega informações da FichaFunc
    ''' </summary>
    ''' <returns>FichaFuncInfo</returns>
    Public Function MontaInfoFichaFunc(oLicFunc As LicFuncInfo, intNumChaveFichaFunc As Integer, bytTipoOcorrencia As Byte, strUsuarioLogado As String, strDescricao As String) As FichaFuncInfo
        ' Builds the record without saving it. The occurrence date depends on the type:
        ' LicencaMaternidade uses the leave start, Retorno uses DataRet_LF read by column name,
        ' and any other type leaves DataOcorr_FFunc unset. Both flags are always True here.
        Dim oFichaFunc As New FichaFuncInfo()

        With oFichaFunc
            .NumCapRH_FFunc = oLicFunc.NumCapRH_LF
            ' Convert.ToInt16 raises OverflowException when the key exceeds 32767.
            .Num_FFunc = Convert.ToInt16(intNumChaveFichaFunc)
            .NumTOc_FFunc = bytTipoOcorrencia

            Select Case bytTipoOcorrencia
                Case Enumeradores.TipoOcorrencia.LicencaMaternidade
                    .DataOcorr_FFunc = oLicFunc.DataIni_LF
                Case Enumeradores.TipoOcorrencia.Retorno
                    ' DataRet_LF is read generically and converted with CDate, so the value must
                    ' convert to a date.
                    .DataOcorr_FFunc = CDate(oLicFunc.GetValueColumn("DataRet_LF"))
            End Select

            .DataCad_FFunc = DateTime.Now
            .UsrCad_FFunc = strUsuarioLogado
            .Descricao_FFunc = strDescricao
            .Sefip_Ffunc = True
            .CAGEDRAIS_FFunc = True
        End With

        Return oFichaFunc
    End Function

    ''' <summary>
    '''     Consulta que retorna a fichaFunc pela capacitacaoId, dataInicial e data final
    ''' </summary>
    ''' <returns>FichaFunc</returns>
    Public Function ConsultaFichaFuncPorTipoEPeriododeFerias(numCapRh As Integer, periodoInicial As Date, periodoFinal As Date) As FichaFunc
        Try
            Dim sql As New StringBuilder
            Dim oFichaFunc As New FichaFunc()


            ' Returns the employee's records whose type is 7 with a date equal to periodoInicial,
            ' or whose type is 8 with a date equal to periodoFinal. The outer parentheses make the
            ' employee filter apply to both branches.
            With sql
                .AppendLine("SELECT DISTINCT Num_FFunc, NumCapRH_FFunc, NumToc_FFunc ")
                .AppendLine("FROM FichaFunc")
                ' The join only requires the employee to have at least one Ferias row. Because
                ' each Ferias row repeats the matches, DISTINCT collapses those duplicates.
                .AppendLine("INNER JOIN FERIAS On NumCapRh_FFunc = NumCapRh_Fer")
                .AppendLine(String.Format("WHERE NumCapRH_FFunc = {0}", numCapRh))
                ' FormatarDataBD turns the dates into literals inside the SQL text, since the
                ' query carries no parameters.
                .AppendLine(String.Format("AND  ((NumToc_FFunc = 7 AND DataOcorr_FFunc = {0})", MetodosGerais.FormatarDataBD(periodoInicial)))
                .AppendLine(String.Format("OR (NumToc_FFunc = 8 And DataOcorr_FFunc = {0}))", MetodosGerais.FormatarDataBD(periodoFinal)))

                ' Only the three selected columns are available on the loaded object.
                oFichaFunc.loadDefaultView(sql.ToString)
            End With


            Return oFichaFunc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns "" when no dependent data exists. Otherwise it returns the number, the name, a blank
    ''' line and one label per blocking table, for example "42 - Name", a blank line, then "Cálculo"
    ''' and "Aquisição de férias", each on its own line. Unlike the cancellation check, it counts
    ''' every rubric and every confirmed event, active or not.
    ''' </summary>
    Public Function ValidaExclusaoCapacitacaoRH(numCaprh As String, nomeFuncionario As String) As String

        Dim sql As New StringBuilder
        Dim tipos As String = ""
        Dim validacao As String
        ' Re-parsing turns the text into a plain integer before it is placed into SQL: "0042"
        ' becomes "42". Non-numeric text throws FormatException and values beyond Long throw
        ' OverflowException, both before the Try.
        numCaprh = Long.Parse(numCaprh).ToString()
        Try


            With sql
                .AppendLine(MontaQueryValidacaoTipoOcorrencias(numCaprh))
                .AppendLine("UNION ALL ")
                ' Each branch uses TOP 1, so a table contributes its label at most once however
                ' many rows it holds.
                .AppendLine(String.Format("SELECT TOP 1 'Rubricas do funcionário' AS Tipo FROM ProvDescFunc WHERE NumCapRH_PDFunc =  {0} ", numCaprh))
                .AppendLine("UNION ALL ")

                .AppendLine(String.Format("SELECT  TOP 1 'Adicional tempo de serviço por funcionário' AS Tipo FROM AdicTempoServFunc WHERE NumCapRH_AdTFunc = {0} ", numCaprh))
                .AppendLine("UNION ALL ")

                .AppendLine(String.Format("SELECT TOP 1 'Aquisição de férias' AS Tipo FROM AqFerias WHERE NumCapRH_AqF = {0} ", numCaprh))
                .AppendLine("UNION ALL ")

                .AppendLine(String.Format("SELECT TOP 1 'Evento confirmado' AS Tipo FROM EventoConfirmado WHERE NumCapRH_evtc = {0} ", numCaprh))
                .AppendLine("UNION ALL ")

                ' Checks whether any rubric of the employee has a confirmed event of the S1010
                ' code. The match joins the key expression produced by
                ' GerProventoDesconto.RetornaScriptSQLChaveS1010Func to IdRegistro_evtc.
                .AppendLine($"    SELECT TOP 1 'Evento confirmado {Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo} para o funcionário' AS Tipo")
                .AppendLine("      FROM ProvDescFunc")
                .AppendLine("INNER JOIN EventoConfirmado")
                .AppendLine($"        ON {GerProventoDesconto.RetornaScriptSQLChaveS1010Func} = IdRegistro_evtc")
                .AppendLine($"     WHERE CodTipo_evtc = '{Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo}'")
                .AppendLine($"      AND NumCapRH_PDFunc = {numCaprh}")



                ' The whole batch runs in one round trip, and each returned row is one blocking
                ' label.
                tipos = ExecutaConsultasDeValidacaoFuncionariosPorTipoOcorrencia(sql.ToString)

                If String.IsNullOrEmpty(tipos) Then
                    Return ""
                Else
                    validacao = numCaprh & " - " & nomeFuncionario & vbNewLine & vbNewLine & tipos

                End If
            End With

            Return validacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike ValidaExclusaoCapacitacaoRH, rubrics alone do not block here, and only events with
    ''' AtInat_evtc = 0 count. When nothing blocks, this call also changes data through
    ''' AlteraProvDescFuncFuncionario, so it is not a read-only check.
    ''' </summary>
    Public Function ValidaCancelamentoAdmissao(numCaprh As String, nomeFuncionario As String, codigoEmpresa As Integer) As String


        Dim tipos As String = ""

        Dim sql As New StringBuilder
        Dim validacao As String
        numCaprh = Long.Parse(numCaprh).ToString()

        Try


            With sql
                .AppendLine(MontaQueryValidacaoTipoOcorrencias(numCaprh))
                .AppendLine("UNION ALL ")
                .AppendLine(String.Format("SELECT  TOP 1 'Adicional tempo de serviço por funcionário' AS Tipo FROM AdicTempoServFunc WHERE NumCapRH_AdTFunc = {0} ", numCaprh))
                .AppendLine("UNION ALL ")
                ' Confirmed events with any AtInat_evtc value other than 0 are ignored by this
                ' check.
                .AppendLine(String.Format("SELECT TOP 1 'Evento confirmado' AS Tipo FROM EventoConfirmado WHERE NumCapRH_evtc = {0} AND AtInat_evtc = {1} ", numCaprh, 0))
                .AppendLine("UNION ALL ")

                .AppendLine($"    SELECT TOP 1 'Evento confirmado {Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo} para o funcionário' AS Tipo")
                .AppendLine("      FROM ProvDescFunc")
                .AppendLine("INNER JOIN EventoConfirmado")
                .AppendLine($"       ON {GerProventoDesconto.RetornaScriptSQLChaveS1010Func} = IdRegistro_evtc")
                .AppendLine($"     WHERE CodTipo_evtc = '{Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo}'")
                .AppendLine($"      AND NumCapRH_PDFunc = {numCaprh}")
                ' The interpolation inserts the literal 0, so this branch filters the same way as
                ' the generic event branch above.
                .AppendLine($"       AND AtInat_evtc = {0}")
                .AppendLine("UNION ALL ")
                .AppendLine(String.Format("SELECT TOP 1 'Aquisição de Férias' AS Tipo FROM AqFerias WHERE NumCapRH_AqF = {0} ", numCaprh))


                tipos = ExecutaConsultasDeValidacaoFuncionariosPorTipoOcorrencia(sql.ToString)

                If (Not String.IsNullOrEmpty(tipos)) Then
                    validacao = numCaprh & " - " & nomeFuncionario & vbNewLine & vbNewLine & tipos
                Else
                    ' Rubric cleanup runs only after the whole validation found no dependents. The
                    ' return value is then the empty tipos string.
                    AlteraProvDescFuncFuncionario(numCaprh, codigoEmpresa)
                    Return tipos
                End If
            End With

            Return validacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Shared base of the validation batches. Each branch selects a fixed display label with TOP 1
    ''' from one table, filtered by that table's employee column. The text ends without a trailing
    ''' UNION ALL, so callers must add one before appending further branches.
    ''' </summary>
    Private Function MontaQueryValidacaoTipoOcorrencias(numCapRh As String) As String
        Dim sql As New Text.StringBuilder

        sql.AppendLine(String.Format("SELECT TOP 1 'Cálculo mensal' AS Tipo FROM CalculoMes WHERE NumCapRH_CalM = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Cálculo' AS Tipo FROM Calculo WHERE NumCapRH_Cal = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Cálculo média ' AS Tipo FROM CalculoMedia WHERE NumCapRH_CMedia = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 ' Movimentação fixa' AS Tipo FROM FixaFunc WHERE NumCapRH_FF = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Movimentação mensal' AS TIPO FROM MovFunc WHERE NumCapRH_MovF = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Evidência' AS Tipo FROM Evidencia WHERE NumCapRH_Ev = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Empréstimo' AS Tipo FROM EmprestimoFunc WHERE NumCapRH_timo = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Atestado' AS Tipo FROM Aso WHERE NumCapRH_Aso =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Cálculo de adiantamento' AS Tipo FROM AdiantamentoQuinz aq WHERE aq.NumCapRH_AdQ =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Apropriação de mão de obra' AS Tipo FROM CapRhPlanServ WHERE NumCapRH_RhServ =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'CAGED' AS Tipo FROM CAGED WHERE NumCapRH_caged = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Cálculo de reajuste' AS Tipo FROM CalculoReajuste WHERE NumCapRH_CalReaj = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'CAT' AS Tipo FROM CAT WHERE NumCapRH_cat = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Décimo terceiro' AS Tipo FROM DecimoTerceiro WHERE NumCapRH_DTer = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Estabilidade do funcionário' AS Tipo FROM EstabilidadeFunc WHERE NumCapRH_eFunc = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Integrante equipe de produção' AS Tipo FROM IntegranteEquipeProd WHERE NumCapRH_IntEqProd = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Pgto funcionário banco' AS Tipo FROM PgtoFuncBanco WHERE NumCapRH_Pgto = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Provisionamento' AS Tipo FROM Provisionamento WHERE NumCapRH_Prov = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Rescisão' AS Tipo FROM Rescisao WHERE NumCapRH_Res =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Tarefa funcionário' AS Tipo FROM TarefaFunc WHERE NumCapRH_TarFunc =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Transferência do funcionário entre empresas e obras' AS Tipo FROM CapRHTransferencia WHERE NumCapRH_CapRhTra =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Exame toxicológico' AS Tipo FROM ExameToxicologico WHERE NumCapRH_Etx =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        ' This table is matched through its contact column, so the employee counts as referenced
        ' when registered as the benefit contact.
        sql.AppendLine(String.Format("SELECT TOP 1 'Resp. pela empresa de benefício' AS Tipo FROM EmpRHBeneficio WHERE ContatoRH_ErhB =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Plano de saúde dos beneficiarios' AS Tipo FROM PlanoSaudeBeneficiarios WHERE NumCapRh_psb =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Aviso prévio' AS Tipo FROM  AvisoPrevio WHERE NumCapRH_AvPr =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Alocação de mão de obra' AS Tipo FROM CapRhAlocacao WHERE NumCapRh_CapRhAloc =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Acordo de contrato de trabalho' AS Tipo FROM CapRhAcordoContratoTrabalho WHERE NumCapRh_CapRhACT =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Banco de horas' AS Tipo FROM CapRHBancoHoras WHERE NumCapRh_CapRhBH =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Histórico de alteração de sindicato' AS Tipo FROM CapRhHistorico WHERE NumCapRH_CapRhHist =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Reintegração' AS Tipo FROM Reintegracao  WHERE NumCapRH_Reint =  {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Arquivo benefício de funcionário' AS Tipo FROM ArqBeneficioCapRH WHERE NumCapRH_ArqBRh = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Arquivo benefício de funcionário anterior' AS Tipo FROM ArqBeneficioCapRHold WHERE NumCapRH_ArqCapRH = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 ' Histórico bematize de alteração do funcionário' AS Tipo FROM ArquivoBematizeADFHist WHERE NumCapRH_Hist = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Beneficios do funcionário' AS Tipo FROM CapRHBeneficio WHERE NumCapRH_CapRhB = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Histórico de rubricas' AS Tipo FROM HistoricoProvDescFunc WHERE NumCapRH_PDFunc = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Licença do funcionário' AS Tipo FROM LicFunc WHERE NumCapRH_LF = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Plano de saúde transferência' AS Tipo FROM PlanoSaudeTransferencia WHERE NumCapRh_pstra = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Evento pendente' AS Tipo FROM EventoPendente WHERE NumCapRH_evtp = {0} ", numCapRh))
        sql.AppendLine("UNION ALL ")
        sql.AppendLine(String.Format("SELECT TOP 1 'Condição ambiental do trabalho' AS Tipo FROM CondicaoAmbientalTrabalho WHERE NumCapRH_cAmbTrab = {0} ", numCapRh))


        Return sql.ToString
    End Function

    ''' <summary>
    ''' Splits the employee's rubrics by whether a confirmed S1010 event exists for them. Rubrics
    ''' without one are deleted, and rubrics with one are kept but set to AtInat_PDFunc = 1. For
    ''' example, codes 10 and 30 without events and 20 with one produce an UPDATE on 20 followed by
    ''' a DELETE on 10 and 30.
    ''' </summary>
    Public Sub AlteraProvDescFuncFuncionario(numCaprh As String, codigoEmpresa As Integer)


        Dim prov As New ProvDescFunc

        Dim sql As New StringBuilder
        Dim rubricasDezembro As String = ""
        Dim rubricasLicaoPagoPeloINSS As String = ""
        numCaprh = Long.Parse(numCaprh).ToString()


        Try

            With sql

                .AppendLine("   SELECT pdf.CodProvDesc_PDFunc")
                ' Vinc is 1 when the LEFT JOIN found no matching event and 2 when it did. The sort
                ' only groups the rows, and the loop below classifies each row by Vinc anyway.
                .AppendLine("         ,CASE WHEN ec.NumSeq_evtc IS NULL")
                .AppendLine("               THEN 1 ELSE 2")
                .AppendLine("          END AS Vinc ")
                .AppendLine("     FROM ProvDescFunc AS pdf ")
                .AppendLine("LEFT JOIN EventoConfirmado AS ec  ")
                .AppendLine($"      ON {GerProventoDesconto.RetornaScriptSQLChaveS1010Func} = IdRegistro_evtc")
                .AppendLine($"     AND ec.CodTipo_evtc = '{Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo}' ")
                .AppendLine($"   WHERE pdf.NumCapRH_PDFunc = {numCaprh} ")
                .AppendLine(" ORDER BY  Vinc")


                prov.loadDefaultView(sql.ToString)

            End With

            ' With no rubrics there is nothing to change, and returning here avoids executing an
            ' empty batch.
            If prov.DefaultView.RecordCount = 0 Then
                Exit Sub
            End If

            While prov.DefaultView.EOF = False
                If CInt(prov.GetColumn("Vinc")) = 1 Then

                    ' The separator is added only when the list already holds a code, giving
                    ' "10,30" rather than ",10,30". A code seen twice through several matching
                    ' events is harmless inside IN.
                    rubricasDezembro = IIf(rubricasDezembro <> "", rubricasDezembro & ",", rubricasDezembro) & prov.GetColumn("CodProvDesc_PDFunc")

                Else
                    rubricasLicaoPagoPeloINSS = IIf(rubricasLicaoPagoPeloINSS <> "", rubricasLicaoPagoPeloINSS & ",", rubricasLicaoPagoPeloINSS) & prov.GetColumn("CodProvDesc_PDFunc")

                End If

                prov.DefaultView.MoveNext()
            End While


            ' The query builder is reused for the statements, so its SELECT text must be cleared
            ' first.
            sql.Clear()
            If rubricasLicaoPagoPeloINSS <> "" Then
                With sql
                    .Append("UPDATE ProvDescFunc ")
                    .Append("   SET AtInat_PDFunc = 1 ")
                    ' The trailing space separates this UPDATE from a DELETE appended right after
                    ' it in the same batch.
                    .Append($"WHERE CodProvDesc_PDFunc IN ({rubricasLicaoPagoPeloINSS}) AND NumCapRH_PDFunc = {numCaprh} ")
                End With
            End If

            If rubricasDezembro <> "" Then
                sql.Append($"DELETE FROM ProvDescFunc WHERE CodProvDesc_PDFunc IN ({rubricasDezembro}) AND NumCapRH_PDFunc = {numCaprh}")
            End If


            ' Both statements run as one batch in a single call, with the UPDATE placed first.
            prov.ExecuteSql(sql.ToString)


        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Reports the result as ResultadoExecucao. Sucesso is False with the bare label list (no
    ''' employee header) when anything blocks, and True otherwise. Vacation tables always block here
    ''' as well.
    ''' </summary>
    Public Function ValidaAlteracaoEmpObraAdmissao(numCapRh As String, apenasObra As Boolean) As ResultadoExecucao

        Dim sql As New StringBuilder
        Dim tipos As String = ""
        Dim result As New ResultadoExecucao
        numCapRh = Long.Parse(numCapRh).ToString()
        Try
            Dim sqlTipos = MontaQueryValidacaoTipoOcorrencias(numCapRh)


            With sql
                .AppendLine(sqlTipos)
                .AppendLine("UNION ALL ")
                .AppendLine(String.Format("SELECT TOP 1 'Férias' AS Tipo FROM Ferias WHERE NumCapRH_Fer = {0} ", numCapRh))
                .AppendLine("UNION ALL ")
                .AppendLine(String.Format("SELECT TOP 1 'Férias dias' AS Tipo FROM FeriasDias WHERE NumCapRH_FerDias = {0} ", numCapRh))
                .AppendLine("UNION ALL ")
                .AppendLine(String.Format("SELECT TOP 1 'Evento confirmado' AS Tipo FROM EventoConfirmado WHERE NumCapRH_evtc = {0} AND AtInat_evtc = 0 ", numCapRh))
                ' With apenasObra, events of the S2200, S2205, S2206, S2300 and S2306 codes are
                ' excluded, so only other event types block. The condition is appended to the
                ' event branch before the next UNION ALL, so it narrows only that branch.
                If apenasObra Then
                    .AppendLine($" AND CodTipo_evtc NOT IN ('{ TipoEvento.EnumeradorEventosEsocial.S2200.Codigo}','{ TipoEvento.EnumeradorEventosEsocial.S2205.Codigo}','{ TipoEvento.EnumeradorEventosEsocial.S2206.Codigo}','{ TipoEvento.EnumeradorEventosEsocial.S2300.Codigo}','{TipoEvento.EnumeradorEventosEsocial.S2306.Codigo}')")
                End If
                .AppendLine("UNION ALL ")
                .AppendLine($"    SELECT TOP 1 'Evento confirmado {Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo} para o funcionário' AS Tipo")

                .AppendLine("      FROM ProvDescFunc")
                .AppendLine("INNER JOIN EventoConfirmado")
                .AppendLine($"       ON {GerProventoDesconto.RetornaScriptSQLChaveS1010Func} = IdRegistro_evtc")
                .AppendLine($"    WHERE CodTipo_evtc = '{Repositorio.TipoEvento.EnumeradorEventosEsocial.S1010.Codigo}'")
                .AppendLine($"      AND NumCapRH_PDFunc = {numCapRh}")

            End With

            tipos = ExecutaConsultasDeValidacaoFuncionariosPorTipoOcorrencia(sql.ToString)



            ' tipos is never Nothing here, so comparing with String.Empty is enough to detect "no
            ' blockers".
            If tipos <> String.Empty Then
                result.Sucesso = False
                result.Mensagem = tipos
                Return result
            Else

                result.Sucesso = True
                Return result
            End If
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' CapacitacaoRH serves only as a runner for raw SQL, and only the Tipo column is read. Every
    ''' label is followed by a newline, so a non-empty result always ends with one. UNION ALL
    ''' without ORDER BY gives no fixed label order.
    ''' </summary>
    Private Function ExecutaConsultasDeValidacaoFuncionariosPorTipoOcorrencia(sqlScript As String) As String
        Dim tipos As String = ""
        Dim funcionarios As New CapacitacaoRH

        Try


            funcionarios.loadDefaultView(sqlScript)

            ' With no rows the loop is skipped and "" is returned, which every caller treats as
            ' nothing blocking the action.
            If funcionarios.RowCount > 0 Then


                While funcionarios.DefaultView.EOF = False


                    tipos = tipos & funcionarios.GetColumn("Tipo") & vbNewLine

                    funcionarios.DefaultView.MoveNext()
                End While

            End If

            Return tipos
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
