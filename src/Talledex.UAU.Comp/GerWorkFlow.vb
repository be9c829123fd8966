' Runs the workflow lifecycle for a record, such as a service call or a non-conformity, on top of
' the Repositorio data entities. GravarVinculoTabelaWorkFlow creates a runtime link number. It
' copies a workflow template's steps, answers and step sequence into the pending tables under that
' number, then opens one pendency (task) for each starting step. ProximoPassoWorkflowPend and
' GerarProximoPassoWorkflowPendResposta later follow the copied sequence from a resolved pendency
' to the steps after it, or append another template's steps at an offset. A step row is tied to
' its pendency by the pendency key (responsible, timestamp, number), which
' AlterarChaveDaPendenciaDoPassoWorkFlowPorVinculoEPasso writes. The class keeps no state between
' calls; every method works straight against the database.
Imports System.Text
Imports Talledex.UAU.Repositorio

''' <summary>
''' The ComClass attribute exposes this class and its public members to COM clients. The IDisposable
''' implementation releases nothing, because the class holds no resources.
''' </summary>
<Microsoft.VisualBasic.ComClass()> _
Public Class GerWorkFlow
    Implements IDisposable

    ''' <summary>
    ''' Set only by Dispose(Boolean), so a repeated Dispose call does nothing more.
    ''' </summary>
    Private disposedValue As Boolean
    ''' <summary>
    ''' The origin of a runtime workflow link, passed as the tipo byte to
    ''' InserirVinculoTabelaWorkFlow and stored with the link.
    ''' </summary>
    Public Enum TipoOrigemVinculo As Byte
        Atendimento = 0
        NaoConformidade = 1
    End Enum

    ''' <summary>
    ''' Tells callers of ObterNumWorkFlowVinculado whether the workflow number came from a
    ''' company/project-specific link or from the general one.
    ''' </summary>
    Public Enum TipoWorkFlow As Byte
        Geral = 0
        EmpresaObra = 1
    End Enum

#Region " Classes Públicas "

    ''' <summary>
    ''' Result of ObterNumWorkFlowVinculado. NumWorkFlowVinculado stays 0 when no workflow was found
    ''' for the link.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class WorkFlowVinculado

        Public Property TipoWorkFlow() As TipoWorkFlow
        Public Property NumWorkFlowVinculado() As Short

    End Class

#End Region

#Region " Métodos Privados "

    ''' <summary>
    ''' Loads one workflow template by its composite key (link number plus workflow number).
    ''' ObterPrazoWorkFlow reads RowCount on the result, which is 0 when the key does not exist.
    ''' </summary>
    Private Function ConsultarWorkFlowPorChave(ByVal numVincWorkFlow As Integer, _
                                               ByVal numWorkFlow As Short) _
                                               As Repositorio.WorkFlow

        Try
            Using workFlowInfo = New Repositorio.WorkFlow()
                workFlowInfo.LoadByPrimaryKey(numVincWorkFlow, numWorkFlow)
                Return workFlowInfo
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the general workflow for a link, meaning the WorkFlow rows that no ObraWorkFlow row
    ''' claims for a specific company and project.
    ''' </summary>
    Private Function ConsultarWorkFlowGeral(ByVal numVincWorkFlow As Integer) As Repositorio.WorkFlow

        Dim obraVinculoWf As New ObraWorkflow

        Try
            Using workFlowRep = New WorkFlow()
                With workFlowRep
                    ' The left join on both key columns keeps every workflow of the link. A
                    ' workflow with no project-specific row gets NULLs in the ObraWorkFlow
                    ' columns.
                    .Joins.Add("ObraWorkFlow", DAL.JoinParameter.enumJoinType.Left)
                    .Joins("ObraWorkFlow").NumVcwf_Wkf.JoinColumn = "NumVcwf_owf"
                    .Joins("ObraWorkFlow").NumWorkflow_wkf.JoinColumn = "NumWorkflow_owf"

                    .Where.NumVcwf_Wkf.Value = numVincWorkFlow
                    ' The IS NULL test on the joined column keeps only the unmatched rows. A
                    ' workflow that is also bound to some project is therefore never returned as
                    ' the general one.
                    obraVinculoWf.Where.NumVcwf_owf.Operator = DAL.WhereParameter.Operand.IsNull
                    .Query.AddWhereParemeter(obraVinculoWf.Where.NumVcwf_owf)
                    .Query.Load()
                    Return workFlowRep
                End With
            End Using

        Catch ex As Exception
            Throw
        Finally
            If obraVinculoWf IsNot Nothing Then obraVinculoWf = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up the workflow bound to this link for exactly this company and project. All three
    ''' columns must match.
    ''' </summary>
    Private Function ConsultarObraWorkFlow(ByVal numVincWorkFlow As Integer, _
                                           ByVal empresa As Short, _
                                           ByVal obra As String) _
                                           As Repositorio.ObraWorkflow
        Try
            Using obraWf = New ObraWorkflow()
                With obraWf
                    .Where.NumVcwf_owf.Value = numVincWorkFlow
                    .Where.Empresa_owf.Value = empresa
                    .Where.Obra_owf.Value = obra
                    .Query.Load()
                    Return obraWf
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes an exclusive lock on the whole PassoWorkflowPend table without reading any data.
    ''' </summary>
    Private Sub TravarTabelaPassoWorkFlowPend()

        Dim sbSql As New StringBuilder
        Dim passoWorkFlowPendInfo As New PassoWorkflowPend


        Try

            With sbSql
                .Append(String.Format("SELECT {0} FROM {1} ", _
                                      PassoWorkflowPend.ColumnNames.Obs_pwfp, _
                                      passoWorkFlowPendInfo.QuerySource))

                ' TABLOCKX is the SQL Server hint for an exclusive table lock. WHERE 0=1 makes the
                ' statement return no rows. Inside a transaction, the lock stays held until that
                ' transaction ends.
                .Append("WITH (TABLOCKX) WHERE 0=1")

                passoWorkFlowPendInfo.LoadSqlRecordset(.ToString)
            End With

        Catch ex As Exception
            Throw
        Finally
            If sbSql IsNot Nothing Then sbSql = Nothing
            If passoWorkFlowPendInfo IsNot Nothing Then passoWorkFlowPendInfo = Nothing
        End Try

    End Sub

#End Region

#Region " Métodos WorkFlow - Passos WorkFlow Pendencia "

    ''' <summary>
    ''' Copies every step of template (numVincWorkFlow, numWorkFlow) from PassoWorkFlow into
    ''' PassoWorkflowPend under the runtime link numVincTabWorkFlow, in one INSERT ... SELECT. Each
    ''' copied step number is shifted by ultimoPasso, so steps can be appended after steps already
    ''' present in the link.
    ''' </summary>
    Private Sub InserirPassoWorkFlowPendencia(ByVal numVincTabWorkFlow As Integer, _
                                              ByVal numVincWorkFlow As Integer, _
                                              ByVal numWorkFlow As Short, _
                                              ByVal usuarioLogado As String, _
                                              Optional ByVal ultimoPasso As Integer = 0)

        Dim sbSql As New StringBuilder
        Dim passoWorkFlowPendInfo As New PassoWorkflowPend
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try
            ' The parameter names come from the PassoWorkflow entity and are bound by name. The
            ' logged-in user is used only as the COALESCE fallback below.
            parameters.Add(PassoWorkflow.Parameters.UsrResp_pwf, usuarioLogado)
            parameters.Add(PassoWorkflow.Parameters.NumVcwf_pwf, numVincWorkFlow)
            parameters.Add(PassoWorkflow.Parameters.NumWorkflow_pwf, numWorkFlow)

            sbSql.Append(String.Format("INSERT INTO {0} (", passoWorkFlowPendInfo.QuerySource))

            'Builda Colunas
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.NumVtwf_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.NumPasso_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.UsrResp_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.Obs_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.ComEmail_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.TempoTermino_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.Decisao_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.VisivelUAUweb_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.ObsCliente_pwfp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPend.ColumnNames.Identificador_pwfp))
            sbSql.Append(String.Format("{0}) ", PassoWorkflowPend.ColumnNames.MultiplaResposta_pwfp))

            ' The runtime link number is written into the SQL as an integer literal, so every
            ' copied row gets the same NumVtwf_pwfp.
            sbSql.Append(String.Format("SELECT {0} AS NumVtwf, ", numVincTabWorkFlow))
            ' Renumbers by offset. With ultimoPasso = 3, template steps 1 and 2 become pending
            ' steps 4 and 5. With the default 0, the numbers are kept.
            sbSql.Append(String.Format("{0} AS NumPasso_pwf ,", "NumPasso_pwf+" & CStr(ultimoPasso)))
            ' A template step with no responsible user falls back to the user passed in
            ' usuarioLogado.
            sbSql.Append(String.Format("COALESCE({0}, {1}) AS {0}, ", PassoWorkflow.ColumnNames.UsrResp_pwf, _
                                       PassoWorkflow.Parameters.UsrResp_pwf.Name))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.Obs_pwf))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.ComEmail_pwf))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.TempoTermino_pwf))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.Decisao_pwf))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.VisivelUAUweb_pwf))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.ObsCliente_pwf))
            sbSql.Append(String.Format("{0}, ", PassoWorkflow.ColumnNames.Identificador_pwf))
            sbSql.Append(String.Format("{0} ", PassoWorkflow.ColumnNames.MultiplaResposta_pwf))

            sbSql.Append("FROM PassoWorkFlow ")
            sbSql.Append(String.Format("WHERE {0} = {1} AND ", _
                                        PassoWorkflow.ColumnNames.NumVcwf_pwf, _
                                        PassoWorkflow.Parameters.NumVcwf_pwf.Name))
            sbSql.Append(String.Format("{0} = {1}", _
                                        PassoWorkflow.ColumnNames.NumWorkflow_pwf, _
                                        PassoWorkflow.Parameters.NumWorkflow_pwf.Name))
            passoWorkFlowPendInfo.ExecuteSql(sbSql.ToString, parameters)

        Catch ex As Exception
            Throw
        Finally
            If sbSql IsNot Nothing Then sbSql = Nothing
            If parameters IsNot Nothing Then parameters = Nothing
            If passoWorkFlowPendInfo IsNot Nothing Then passoWorkFlowPendInfo = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Copies the answer options of every template step into PassoWorkflowPendRespostas under the
    ''' runtime link, with each description read from Respostas. Unlike its sibling methods, it
    ''' takes the template link and workflow first and the runtime link third.
    ''' </summary>
    Private Sub InserirPassoWorkFlowPendResposta(ByVal numVincWorkFlow As Integer, _
                                              ByVal numWorkFlow As Short, _
                                              ByVal numVincTabWorkFlow As Integer, _
                                              Optional ByVal ultimoPasso As Int64 = 0)

        Dim sbSql As New StringBuilder
        Dim passoWorkFlowInfo As New PassoWorkflow
        Dim passoWorkFlowRespostasInfo As New PassoWorkflowRespostas
        Dim respostasInfo As New Respostas
        Dim passoWorkFlowPendRespostasInfo As New PassoWorkflowPendRespostas
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try
            parameters.Add(PassoWorkflow.Parameters.NumVcwf_pwf, numVincWorkFlow)
            parameters.Add(PassoWorkflow.Parameters.NumWorkflow_pwf, numWorkFlow)

            sbSql.Append(String.Format("INSERT INTO {0} (", passoWorkFlowPendRespostasInfo.QuerySource))

            'Builda Colunas
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPendRespostas.ColumnNames.NumResp_pwpr))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPendRespostas.ColumnNames.NumVtwf_pwpr))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPendRespostas.ColumnNames.NumPasso_pwpr))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPendRespostas.ColumnNames.TipoResp_pwpr))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPendRespostas.ColumnNames.DescrResp_pwpr))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowPendRespostas.ColumnNames.CadCateg_pwpr))
            sbSql.Append(String.Format("{0}) ", PassoWorkflowPendRespostas.ColumnNames.CategVinculada_pwpr))

            sbSql.Append("SELECT ")

            sbSql.Append(String.Format("{0}, ", PassoWorkflowRespostas.ColumnNames.NumResp_pwr))
            sbSql.Append(String.Format("{0} AS NumVtwf, ", numVincTabWorkFlow))
            ' Uses the same offset as the step copy, so each copied answer stays attached to its
            ' renumbered step.
            sbSql.Append(String.Format("{0} AS NumPasso_pwr ,", "NumPasso_pwr+" & CStr(ultimoPasso)))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowRespostas.ColumnNames.TipoResp_pwr))
            sbSql.Append(String.Format("{0}, ", Respostas.ColumnNames.Descr_Resp))
            sbSql.Append(String.Format("{0}, ", PassoWorkflowRespostas.ColumnNames.CodCateg_pwr))
            sbSql.Append(String.Format("{0} ", PassoWorkflowRespostas.ColumnNames.CategVinculada_pwr))


            sbSql.Append("FROM PassoWorkflowRespostas ")
            ' This is an inner join, so a template answer whose NumResp_pwr has no row in
            ' Respostas is not copied.
            sbSql.Append(String.Format("INNER JOIN {0} ", respostasInfo.QuerySource))

            sbSql.Append(String.Format("ON {0} = {1} ", _
                                       Respostas.ColumnNames.Num_Resp, _
                                       PassoWorkflowRespostas.ColumnNames.NumResp_pwr))


            sbSql.Append("WHERE ")
            sbSql.Append(String.Format("{0} = {1} AND ", _
                                       PassoWorkflowRespostas.ColumnNames.NumVcwf_pwr, _
                                       PassoWorkflow.Parameters.NumVcwf_pwf.Name))
            sbSql.Append(String.Format("{0} = {1}", _
                                       PassoWorkflowRespostas.ColumnNames.NumWorkflow_pwr, _
                                       PassoWorkflow.Parameters.NumWorkflow_pwf.Name))

            passoWorkFlowPendRespostasInfo.ExecuteSql(sbSql.ToString, parameters)

        Catch ex As Exception
            Throw
        Finally
            If sbSql IsNot Nothing Then sbSql = Nothing
            If parameters IsNot Nothing Then parameters = Nothing
            If passoWorkFlowPendRespostasInfo IsNot Nothing Then passoWorkFlowPendRespostasInfo = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Copies the step-to-step sequence (the NumSeq_pwsp link and the Caminho_pwsp path) from
    ''' PassoWorkFlowSeq into PassoWorkflowSeqPend under the runtime link. Step numbers are shifted
    ''' by ultimoPasso in the same way as the step copy.
    ''' </summary>
    Private Sub InserirPassoWorkFlowSeqPendencia(ByVal numVincTabWorkFlow As Integer, _
                                                   ByVal numVincWorkFlow As Integer, _
                                                   ByVal numWorkFlow As Short, _
                                                   Optional ByVal ultimoPasso As Int64 = 0, _
                                                   Optional ByVal passoAnterior As Int64 = 0)

        Dim sbSql As New StringBuilder
        Dim passoWorkFlowSeqPendInfo As New PassoWorkflowSeqPend
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try

            With parameters
                .Add(PassoWorkFlowSeq.Parameters.NumVcwf_pwfs, numVincWorkFlow)
                .Add(PassoWorkFlowSeq.Parameters.NumWorkflow_pwfs, numWorkFlow)
            End With

            With sbSql
                .Append(String.Format("INSERT INTO {0} ( ", passoWorkFlowSeqPendInfo.QuerySource))

                'Builda Colunas
                .Append(String.Format("{0}, ", PassoWorkflowSeqPend.ColumnNames.NumVtwf_pwsp))
                .Append(String.Format("{0}, ", PassoWorkflowSeqPend.ColumnNames.NumPasso_pwsp))
                .Append(String.Format("{0}, ", PassoWorkflowSeqPend.ColumnNames.Num_pwsp))
                .Append(String.Format("{0}, ", PassoWorkflowSeqPend.ColumnNames.NumSeq_pwsp))
                .Append(String.Format("{0}) ", PassoWorkflowSeqPend.ColumnNames.Caminho_pwsp))

                'Builda Dados
                .Append(String.Format("SELECT {0} AS NumVtwf, ", numVincTabWorkFlow))
                .Append(String.Format("{0} AS NumPasso_pwfs ,", "NumPasso_pwfs+" & CStr(ultimoPasso)))
                .Append(String.Format("{0}, ", PassoWorkflowSeq.ColumnNames.Num_pwfs))
                ' With an offset, both ends of each sequence row must move together. Otherwise
                ' copied rows would point back at steps of the earlier workflow.
                If ultimoPasso > 0 Then
                    ' Example with ultimoPasso = 3 and passoAnterior = 0: NumSeq 2 becomes 5, and
                    ' a NULL NumSeq becomes 0.
                    .Append(String.Format("{0} AS NumSeq_pwfs , ", "CASE WHEN NumSeq_pwfs Is NULL THEN " & passoAnterior & _
                                          " ELSE NumSeq_pwfs+" & CStr(ultimoPasso) & " END"))
                Else
                    .Append(String.Format("{0}, ", PassoWorkflowSeq.ColumnNames.NumSeq_pwfs))
                End If
                .Append(String.Format("{0} ", PassoWorkflowSeq.ColumnNames.Caminho_pwfs))

                .Append("FROM PassoWorkFlowSeq WHERE ")
                .Append(String.Format("{0} = {1} AND ", _
                                    PassoWorkFlowSeq.ColumnNames.NumVcwf_pwfs, _
                                    PassoWorkFlowSeq.Parameters.NumVcwf_pwfs.Name))
                .Append(String.Format("{0} = {1}", _
                                    PassoWorkFlowSeq.ColumnNames.NumWorkflow_pwfs, _
                                    PassoWorkFlowSeq.Parameters.NumWorkflow_pwfs.Name))

                ' With an offset, only template sequence rows whose NumPasso_pwfs is below
                ' ultimoPasso are copied. Without an offset, all rows of the template are copied.
                If ultimoPasso > 0 Then
                    .Append(String.Format(" AND {0} > NumPasso_pwfs", ultimoPasso))
                End If

                ' Executes on the PassoWorkflowSeqPend entity's connection, with the two template
                ' key values bound as parameters.
                passoWorkFlowSeqPendInfo.ExecuteSql(.ToString, parameters)

            End With
        Catch ex As Exception
            Throw
        Finally
            If sbSql IsNot Nothing Then sbSql = Nothing
            If parameters IsNot Nothing Then parameters = Nothing
            If passoWorkFlowSeqPendInfo IsNot Nothing Then passoWorkFlowSeqPendInfo = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Links a pending step to the pendency created for it. The step row is found by runtime link
    ''' and step number, and the pendency key (responsible, timestamp, number) is written into it.
    ''' ProximoPassoWorkflowPend and ExistePendenciasAtivasNoWorkflow later join on these three
    ''' columns.
    ''' </summary>
    Private Sub AlterarChaveDaPendenciaDoPassoWorkFlowPorVinculoEPasso(ByVal quemRespondeu As String, _
                                                                       ByVal quandoLeu As Date, _
                                                                       ByVal numPend As Short, _
                                                                       ByVal numVincTabWorkFlow As Integer, _
                                                                       ByVal numPasso As Short)

        Dim sbSql As New StringBuilder
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try

            With parameters
                .Add(PassoWorkflowPend.Parameters.QuemRPen_pwfp, quemRespondeu)
                .Add(PassoWorkflowPend.Parameters.QdoLPen_pwfp, quandoLeu)
                .Add(PassoWorkflowPend.Parameters.NumPen_pwfp, numPend)
                .Add(PassoWorkflowPend.Parameters.NumVtwf_pwfp, numVincTabWorkFlow)
                .Add(PassoWorkflowPend.Parameters.NumPasso_pwfp, numPasso)
            End With

            Using passoWorkFlowPendInfo As New PassoWorkflowPend
                With sbSql
                    .Append(String.Format("UPDATE {0} SET ", passoWorkFlowPendInfo.QuerySource))

                    .Append(String.Format("{0} = {1}, ", PassoWorkflowPend.ColumnNames.QuemRPen_pwfp, _
                                          PassoWorkflowPend.Parameters.QuemRPen_pwfp.Name))
                    .Append(String.Format("{0} = {1}, ", PassoWorkflowPend.ColumnNames.QdoLPen_pwfp, _
                                          PassoWorkflowPend.Parameters.QdoLPen_pwfp.Name))
                    .Append(String.Format("{0} = {1}", PassoWorkflowPend.ColumnNames.NumPen_pwfp, _
                                          PassoWorkflowPend.Parameters.NumPen_pwfp.Name))

                    .Append(" WHERE ")

                    .Append(String.Format("{0} = {1} AND ", PassoWorkflowPend.ColumnNames.NumVtwf_pwfp, _
                                          PassoWorkflowPend.Parameters.NumVtwf_pwfp.Name))
                    .Append(String.Format("{0} = {1}", PassoWorkflowPend.ColumnNames.NumPasso_pwfp, _
                                          PassoWorkflowPend.Parameters.NumPasso_pwfp.Name))

                    passoWorkFlowPendInfo.ExecuteSql(.ToString, parameters)

                End With
            End Using
        Catch ex As Exception
            Throw
        Finally
            If sbSql IsNot Nothing Then sbSql = Nothing
            If parameters IsNot Nothing Then parameters = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Builds, but does not run, an UPDATE that clears the pendency key from every step row
    ''' pointing at the given pendency. The caller must execute the text. Values are embedded as
    ''' literals, not parameters.
    ''' </summary>
    Public Function GerarSqlParaRemoverVinculoPendenciaComPassoWorkFlowPend(ByVal quemResolve As String, _
                                                                    ByVal quandoLancou As Date, _
                                                                    ByVal numPend As Short) _
                                                                    As String

        Dim sbSql As New StringBuilder

        Try

            With sbSql
                .Append("UPDATE PassoWorkflowPend SET ")

                .Append(String.Format("{0} = NULL, ", PassoWorkflowPend.ColumnNames.QuemRPen_pwfp))
                .Append(String.Format("{0} = NULL, ", PassoWorkflowPend.ColumnNames.QdoLPen_pwfp))
                .Append(String.Format("{0} = NULL ", PassoWorkflowPend.ColumnNames.NumPen_pwfp))

                .Append(" WHERE ")

                ' Single quotes in the user name are doubled, so a name such as D'Ávila becomes
                ' D''Ávila inside the literal.
                .Append(String.Format("{0} = '{1}' AND ", PassoWorkflowPend.ColumnNames.QuemRPen_pwfp, _
                                      Replace(quemResolve, "'", "''")))

                ' The date is written month first with seconds, for example 03/07/2024 14:05:09,
                ' and must equal the stored timestamp to the second.
                .Append(String.Format("{0} = '{1}' AND ", PassoWorkflowPend.ColumnNames.QdoLPen_pwfp, _
                                      quandoLancou.ToString("MM/dd/yyyy HH:mm:ss")))

                .Append(String.Format("{0} = {1}", PassoWorkflowPend.ColumnNames.NumPen_pwfp, _
                                      numPend.ToString))

                Return .ToString
            End With

        Catch ex As Exception
            Throw
        Finally
            If sbSql IsNot Nothing Then sbSql = Nothing
        End Try

    End Function

#End Region

#Region " Métodos Públicos "

    ''' <summary>
    ''' Resolves which workflow template applies to a link number. When validaPorObra is set and a
    ''' company/project-specific workflow exists, that one wins. Otherwise the general workflow is
    ''' used, and if there is none, NumWorkFlowVinculado stays 0.
    ''' </summary>
    Public Function ObterNumWorkFlowVinculado(ByVal numVincWorkFlow As Integer, _
                                              ByVal validaPorObra As Boolean, _
                                              Optional ByVal empresa As Short = 0, _
                                              Optional ByVal obra As String = Nothing) As WorkFlowVinculado

        Dim obraWf As New ObraWorkflow
        Dim wf As New WorkFlow
        Dim wfVinculo As New WorkFlowVinculado

        Try
            wfVinculo.NumWorkFlowVinculado = 0

            ' A zero link returns at once with number 0 and the default type, which is Geral
            ' because its value is 0.
            If numVincWorkFlow = 0 Then
                Return wfVinculo
            End If


            ' The project-specific lookup is tried first. If it finds nothing, control falls
            ' through to the general lookup below, so the type is then overwritten with Geral.
            If validaPorObra Then
                wfVinculo.TipoWorkFlow = TipoWorkFlow.EmpresaObra

                obraWf = ConsultarObraWorkFlow(numVincWorkFlow, empresa, obra)

                ' Only the first loaded row's workflow number is used, even if several match.
                If obraWf.RowCount > 0 Then
                    wfVinculo.NumWorkFlowVinculado = obraWf.NumWorkflow_owf

                    Return wfVinculo

                End If
            End If

            ' The general workflow is the one with no ObraWorkFlow row at all (see
            ' ConsultarWorkFlowGeral).
            wfVinculo.TipoWorkFlow = TipoWorkFlow.Geral
            wf = ConsultarWorkFlowGeral(numVincWorkFlow)

            If wf.RowCount > 0 Then
                wfVinculo.NumWorkFlowVinculado = wf.NumWorkflow_wkf

            End If
            Return wfVinculo

        Catch ex As Exception
            Throw
        Finally

            If obraWf IsNot Nothing Then obraWf = Nothing
            If wf IsNot Nothing Then wf = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Returns the template's deadline (Prazo_wkf), or 0 when no workflow exists for the key.
    ''' </summary>
    Public Function ObterPrazoWorkFlow(ByVal numVincWorkFlow As Integer, _
                                       ByVal numWorkFlow As Short) As Integer

        Dim workFlowRep As New Repositorio.WorkFlow

        Try
            ObterPrazoWorkFlow = 0

            workFlowRep = ConsultarWorkFlowPorChave(numVincWorkFlow, numWorkFlow)

            If workFlowRep.RowCount > 0 Then
                ObterPrazoWorkFlow = workFlowRep.Prazo_wkf
            End If

        Catch ex As Exception
            Throw
        Finally
            If workFlowRep IsNot Nothing Then workFlowRep = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads all steps of the template and reports whether at least one exists.
    ''' </summary>
    Public Function ExistePassoWorkflow(ByVal numVincWorkFlow As Integer, _
                                        ByVal numWorkFlow As Short) As Boolean

        Try

            Dim passosWorkFlow As New PassoWorkflow()
            With passosWorkFlow
                .Where.NumVcwf_pwf.Value = numVincWorkFlow
                .Where.NumWorkflow_pwf.Value = numWorkFlow
                .Query.Load()
                Return .RowCount > 0

            End With


        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts the template's steps by loading them all and returning RowCount, which is 0 when
    ''' there are none.
    ''' </summary>
    Public Function QuantidadePassosWorkflow(ByVal numVincWorkFlow As Integer, _
                                       ByVal numWorkFlow As Short) As Integer

        Try

            Dim passosWorkFlow As New PassoWorkflow()
            With passosWorkFlow
                .Where.NumVcwf_pwf.Value = numVincWorkFlow
                .Where.NumWorkflow_pwf.Value = numWorkFlow
                .Query.Load()
                Return .RowCount

            End With


        Catch ex As Exception
            Throw
        End Try

    End Function

#Region " Métodos WorkFlow - Passos Workflow Pendência "

    ''' <summary>
    ''' Returns the pending steps of a runtime link that start the flow, ordered by step number.
    ''' Only the responsible, note, e-mail flag, duration and step columns are selected.
    ''' GerarPendencias opens one pendency for each returned row.
    ''' </summary>
    Private Function ConsultarPassoWorkFlowPendenciaPorVinculo(ByVal numVincTabWorkFlow As Integer) As PassoWorkflowPend
        Dim passoWorkFlowPendInfo As New PassoWorkflowPend
        Dim passoWorkFlowSeqPendInfo As New PassoWorkflowSeqPend
        Try
            ConsultarPassoWorkFlowPendenciaPorVinculo = Nothing

            With passoWorkFlowPendInfo
                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.UsrResp_pwfp)
                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.Obs_pwfp)
                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.ComEmail_pwfp)
                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.TempoTermino_pwfp)
                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.NumPasso_pwfp)

                .Joins.Add("PassoWorkFlowSeqPend", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("PassoWorkFlowSeqPend").NumVtwf_pwfp.JoinColumn = PassoWorkflowSeqPend.ColumnNames.NumVtwf_pwsp
                .Joins("PassoWorkFlowSeqPend").NumPasso_pwfp.JoinColumn = PassoWorkflowSeqPend.ColumnNames.NumPasso_pwsp
                ' The condition is taken from a PassoWorkflowSeqPend instance and added to this
                ' query. A NULL NumSeq_pwsp marks a step that no earlier step leads to, because
                ' ProximoPassoWorkflowPend finds later steps by matching NumSeq_pwsp to the
                ' current step.
                passoWorkFlowSeqPendInfo.Where.NumSeq_pwsp.Operator = DAL.WhereParameter.Operand.IsNull
                .Query.AddWhereParemeter(passoWorkFlowSeqPendInfo.Where.NumSeq_pwsp)

                .Where.NumVtwf_pwfp.Value = numVincTabWorkFlow

                ' The ascending order makes the pendencies get created in step order.
                .Query.AddOrderBy(PassoWorkflowPend.ColumnNames.NumPasso_pwfp, DAL.WhereParameter.Dir.ASC)
                .Query.Load()
                Return passoWorkFlowPendInfo
            End With

        Catch ex As Exception
            Throw
        Finally
            If passoWorkFlowPendInfo IsNot Nothing Then passoWorkFlowPendInfo = Nothing
            If passoWorkFlowSeqPendInfo IsNot Nothing Then passoWorkFlowSeqPendInfo = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Moves a runtime workflow past the pendency in pendInfo. A first query, built only as SQL
    ''' text, finds the steps whose sequence row follows the pendency's step and whose path fits its
    ''' status. A second query loads those steps with any pendency already tied to them. For each
    ''' step, a new pendency is created when none is tied yet. When one is tied but its status is
    ''' not 0, that pendency is reopened.
    ''' </summary>
    Public Sub ProximoPassoWorkflowPend(ByVal pendInfo As PendenciaInfo)

        Dim numPendAlterada As Integer
        Dim passosPend As New PassoWorkflowPend
        Dim pendenciaConsulta As New Repositorio.Pendencia
        Dim sqlUltimosPassosWorkflow As String
        Dim pendenciaNovaInfo As New PendenciaInfo
        Dim quemUltimaPend As String = ""
        Dim pendencias As New GerPendencia

        Dim envioEmailExterno As String

        Try

            'Capturando os passos workflow (Podendo ter mais de 1), com numero igual a pendencia atual ou vazio,
            'Com pessoas responsáveis para gerar a pendência.
            With pendenciaConsulta

                'Colunas para verificar ocorrência
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.QuemL_pen, Repositorio.Pendencia.ColumnNames.QuemL_pen.Replace("_pen", ""))
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.NumDoc_pen, Repositorio.Pendencia.ColumnNames.NumDoc_pen.Replace("_pen", ""))
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.Empresa_pen, Repositorio.Pendencia.ColumnNames.Empresa_pen.Replace("_pen", ""))
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.CodCateg_pen, Repositorio.Pendencia.ColumnNames.CodCateg_pen.Replace("_pen", ""))
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.Status_pen, Repositorio.Pendencia.ColumnNames.Status_pen.Replace("_pen", ""))

                'Colunas para gerar pendências especificas pelo responsavel
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.QuemR_Pen, "QuemR")
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.QdoL_pen, Repositorio.Pendencia.ColumnNames.QdoL_pen.Replace("_pen", ""))
                .Query.AddResultColumn(Repositorio.Pendencia.ColumnNames.Num_pen, Repositorio.Pendencia.ColumnNames.Num_pen.Replace("_pen", ""))

                .Query.AddResultColumn(PassoWorkflowSeqPend.ColumnNames.NumVtwf_pwsp, PassoWorkflowSeqPend.ColumnNames.NumVtwf_pwsp.Replace("_pwsp", ""))
                .Query.AddResultColumn(PassoWorkflowSeqPend.ColumnNames.NumPasso_pwsp, "NumSeq")

                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.NumPasso_pwfp, "NumPasso")
                .Query.AddResultColumn(PassoWorkflowPend.ColumnNames.Decisao_pwfp, "Decisao")


                'Inner com o workflow pend vinculando qual pend esta  o passo
                .Joins.Add("PassoWorkflowPend", DAL.JoinParameter.enumJoinType.Inner)
                ' The pendency is joined to the step row that carries its key, which gives the
                ' step number and runtime link of the current pendency.
                .Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
                .Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
                .Joins("PassoWorkflowPend").Num_pen.JoinColumn = PassoWorkflowPend.ColumnNames.NumPen_pwfp

                'Inner com o workflowSeqPend para ver o ultimo passo do workflow
                .Joins.Add("PassoWorkflowSeqPend", DAL.JoinParameter.enumJoinType.Inner)
                ' The sequence rows are matched on the same runtime link, with NumSeq_pwsp equal
                ' to the current step. This selects the steps that come after it.
                With .Joins("PassoWorkflowSeqPend").AddJoinCondition(.Joins("PassoWorkflowPend"), PassoWorkflowPend.Parameters.NumVtwf_pwfp, DAL.WhereParameter.Operand.Equal)
                    .JoinColumn = PassoWorkflowSeqPend.ColumnNames.NumVtwf_pwsp
                End With

                With .Joins("PassoWorkflowSeqPend").AddJoinCondition(.Joins("PassoWorkflowPend"), PassoWorkflowPend.Parameters.NumPasso_pwfp, DAL.WhereParameter.Operand.Equal)
                    .JoinColumn = PassoWorkflowSeqPend.ColumnNames.NumSeq_pwsp
                End With

                .Where.QuemR_Pen.UseParameter = False
                ' UseParameter False places the value directly into the SQL text. That is needed
                ' because this query becomes a subquery of another entity, so quotes are doubled
                ' and the literal is wrapped by hand.
                .Where.QuemR_Pen.Value = "'" & Replace(pendInfo.QuemR_Pen, "'", "''") & "'"

                .Where.QdoL_pen.UseParameter = False
                ' The timestamp must match the stored key to the second, written month first, for
                ' example '03/07/2024 14:05:09'.
                .Where.QdoL_pen.Value = "'" & Format(pendInfo.QdoL_pen, "MM/dd/yyyy HH:mm:ss") & "'"

                .Where.Num_pen.UseParameter = False
                .Where.Num_pen.Value = pendInfo.Num_pen

                'Pedencia Ultima
                .Query.AddConjunction(DAL.WhereParameter.Conj.And)
                ' Wraps the path test in parentheses so that its OR does not bypass the
                ' pendency-key conditions ANDed before it.
                .Query.OpenParenthesis()

                Using seqPend As New PassoWorkflowSeqPend
                    Dim whereCaminho As New DAL.WhereParameter(Repositorio.PassoWorkflowSeqPend.ColumnNames.Caminho_pwsp, Repositorio.PassoWorkflowSeqPend.Parameters.Caminho_pwsp, DAL.WhereParameter.Operand.Equal)
                    whereCaminho.UseParameter = False
                    ' The value is a column name, and UseParameter is False, so this compares
                    ' Caminho_pwsp with the pendency's own Status_pen column. The path followed
                    ' depends on the status the pendency was left in. Rows with a NULL path always
                    ' pass.
                    whereCaminho.Value = Repositorio.Pendencia.ColumnNames.Status_pen
                    .Query.AddWhereParemeter(whereCaminho)
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.Or, Repositorio.PassoWorkflowSeqPend.ColumnNames.Caminho_pwsp, SqlDbType.TinyInt, _
                                             DAL.WhereParameter.Operand.IsNull, DBNull.Value)
                End Using

                .Query.CloseParenthesis()

                ' Only the SQL text is generated here; this query is never loaded. It is used as
                ' the derived table Passo in the next query.
                sqlUltimosPassosWorkflow = .Query.GenerateSQL()

                'Com a pend atual, é posservel pegar quais workflow existe nessa pend, 
                'A ideia era para obter no where o num da pend atual e fazer um subQuery para obter qual passo ela se econtra!
            End With

            With passosPend

                ' DISTINCT removes duplicates that the extra joins can produce. All columns of the
                ' subquery, Pendencia and PassoWorkflowPend are returned, so the loop can read the
                ' pendency's fields by their aliased names (QuemL, NumDoc, Empresa, CodCateg).
                .Query.Distinct = True
                .Query.AddResultExpression("Passo.*")
                .Query.AddResultExpression("Pendencia.*")
                .Query.AddResultExpression("PassoWorkflowPend.*")

                .Joins.Add(sqlUltimosPassosWorkflow, "Passo", DAL.JoinParameter.enumJoinType.Inner, True)
                ' The alias NumSeq actually holds NumPasso_pwsp, the number of the following step,
                ' so this join picks out the pending step rows of the next steps.
                .Joins("Passo").NumVtwf_pwfp.JoinColumn = "NumVtwf"
                .Joins("Passo").NumPasso_pwfp.JoinColumn = "NumSeq"

                'Identificar linha be o proximo workflow enviar, podendo ser o seguiente ou se o atual trocou de caminho.

                .Joins.Add("PassoWorkflowSeqPend", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("PassoWorkflowSeqPend").NumVtwf_pwfp.JoinColumn = PassoWorkflowSeqPend.ColumnNames.NumVtwf_pwsp
                .Joins("PassoWorkflowSeqPend").NumPasso_pwfp.JoinColumn = PassoWorkflowSeqPend.ColumnNames.NumPasso_pwsp

                'Busca dados da pend para ver o q vai gerar
                .Joins.Add("Pendencia", DAL.JoinParameter.enumJoinType.Left)
                ' This is a left join. A next step that has no pendency yet still appears, with
                ' its Pendencia columns and pendency key empty.
                .Joins("Pendencia").QuemRPen_pwfp.JoinColumn = Repositorio.Pendencia.ColumnNames.QuemR_Pen
                .Joins("Pendencia").QdoLPen_pwfp.JoinColumn = Repositorio.Pendencia.ColumnNames.QdoL_pen
                .Joins("Pendencia").NumPen_pwfp.JoinColumn = Repositorio.Pendencia.ColumnNames.Num_pen

                .Query.AddOrderBy(PassoWorkflowPend.ColumnNames.NumPasso_pwfp, DAL.WhereParameter.Dir.ASC)
                .Query.Load()

            End With

            Using confUau As New GerConfiguracoesUAU
                ' The value is true only when the general setting wEnviaEmailExterno is exactly
                ' "Sim". The "-1" is the default passed when the setting is absent.
                envioEmailExterno = confUau.ConsultarConfigGerais("ConfGeral", "wEnviaEmailExterno", "-1").Equals("Sim")
            End Using

            While Not passosPend.DefaultView.EOF

                ' Appending "" turns a DBNull key into an empty string. An empty responsible key
                ' means no pendency has been created for this step yet.
                If passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QuemRPen_pwfp).Value & "" = "" Then

                    pendenciaNovaInfo = New PendenciaInfo

                    pendenciaNovaInfo.QuemR_Pen = passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.UsrResp_pwfp).Value
                    ' Rebuilding the date drops the milliseconds, so the timestamp can be matched
                    ' by the second-precision literals used elsewhere in this class.
                    pendenciaNovaInfo.QdoL_pen = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)

                    ' A document such as "PESSOAS 123" is treated as a person: the second
                    ' space-separated token (123) is looked up and its name is added to the
                    ' identifier. Any other document text is used as is.
                    If passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.NumDoc_pen.Replace("_pen", "")).Value Like "PESSOAS *" Then
                        Dim idPessoa As String = Split(passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.NumDoc_pen.Replace("_pen", "")).Value, " ")(1)
                        Dim NomePessoas As String
                        Using pessoasGer As New GerPessoas
                            NomePessoas = pessoasGer.ConsultarPessoasPorChave(idPessoa).Nome_pes
                        End Using
                        pendenciaNovaInfo.Desc_pen = "IDENTIFICADOR: " & idPessoa & " " & NomePessoas & vbCrLf & _
                        passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.Obs_pwfp).Value
                    Else
                        pendenciaNovaInfo.Desc_pen = "IDENTIFICADOR: " & passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.NumDoc_pen.Replace("_pen", "")).Value & vbCrLf & _
                        passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.Obs_pwfp).Value
                    End If

                    pendenciaNovaInfo.QuemL_pen = passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.QuemL_pen.Replace("_pen", "")).Value

                    Using periodoDiaUtil As New GerTipoVencimento
                        ' The due date is the working-day period counted from now for the step's
                        ' TempoTermino_pwfp, with all holidays considered.
                        pendenciaNovaInfo.DtPrev_pen = periodoDiaUtil.PeriodoDiaUtil(Now, passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.TempoTermino_pwfp).Value, GerTipoVencimento.TipoValidacaoDiaUtil.TodosFeriados, 0, Nothing)

                    End Using

                    pendenciaNovaInfo.Status_pen = 0
                    pendenciaNovaInfo.ComEmail_pen = passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.ComEmail_pwfp).Value
                    pendenciaNovaInfo.NumDoc_pen = passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.NumDoc_pen.Replace("_pen", "")).Value
                    pendenciaNovaInfo.Empresa_pen = passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.Empresa_pen.Replace("_pen", "")).Value
                    pendenciaNovaInfo.DtAviso_pen = Now.Date
                    pendenciaNovaInfo.HrAviso_pen = Now.ToShortTimeString
                    ' An empty or NULL category on the source pendency is stored as a NULL column,
                    ' not as an empty string.
                    If String.IsNullOrEmpty(CStr(passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.CodCateg_pen.Replace("_pen", "")).Value & "")) Then
                        pendenciaNovaInfo.SetColumnNull(pendenciaNovaInfo.ColumnNames.CodCateg_pen)
                    Else
                        pendenciaNovaInfo.CodCateg_pen = passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.CodCateg_pen.Replace("_pen", "")).Value
                    End If
                    pendenciaNovaInfo.DataAtivacao_pen = Date.Now

                    ' If e-mail is requested and the previous pendency in this loop went to the
                    ' same user with the same second-level timestamp, the thread pauses one second
                    ' before saving.
                    If pendenciaNovaInfo.ComEmail_pen = 1 AndAlso quemUltimaPend = (pendenciaNovaInfo.QuemR_Pen & pendenciaNovaInfo.QdoL_pen) Then
                        Threading.Thread.Sleep(1000)
                    End If

                    ' GravarPendencia returns the new pendency number, which completes the key
                    ' written back to the step row below.
                    pendenciaNovaInfo.Num_pen = pendencias.GravarPendencia(pendenciaNovaInfo, _
                                                                               pendenciaNovaInfo.NumDoc_pen, _
                                                                               pendenciaNovaInfo.ComEmail_pen = 1, _
                                                                               True, _
                                                                               pendInfo.QuemR_Pen, _
                                                                               envioEmailExterno,
                                                                               False,
                                                                               Nothing)

                    'insert na pendencia
                    quemUltimaPend = passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.UsrResp_pwfp).Value & Now
                    ' Writes the new pendency's key into this step row. A later
                    ' ProximoPassoWorkflowPend run will then see the step as already having a
                    ' pendency.
                    AlterarChaveDaPendenciaDoPassoWorkFlowPorVinculoEPasso(pendenciaNovaInfo.QuemR_Pen, _
                                                                    pendenciaNovaInfo.QdoL_pen, _
                                                                    pendenciaNovaInfo.Num_pen, _
                                                                    passosPend.DefaultView.Fields.Item(Repositorio.PassoWorkflowPend.ColumnNames.NumVtwf_pwfp).Value, _
                                                                    passosPend.DefaultView.Fields.Item(Repositorio.PassoWorkflowPend.ColumnNames.NumPasso_pwfp).Value)

                ElseIf passosPend.DefaultView.Fields.Item(Repositorio.Pendencia.ColumnNames.Status_pen).Value <> 0 Then

                    ' This branch handles a step that already has a pendency whose status is not
                    ' 0. That pendency is reopened and receives the latest note from the current
                    ' pendency. Rows whose tied pendency has status 0 are left untouched.
                    Dim pendNova As New PendenciaInfo
                    Dim pendObsInfo As New PendenciaObsInfo
                    pendObsInfo = MontaObsPendAnterior( _
                        pendInfo.QuemR_Pen, _
                        pendInfo.QdoL_pen, _
                        pendInfo.Num_pen, _
                        passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QuemRPen_pwfp).Value, _
                        passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QdoLPen_pwfp).Value, _
                        passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.NumPen_pwfp).Value)

                    'vai seguir um fluxo normal

                    'altera status para 0 
                    pendencias.AlterarResponsPend(passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.NumPen_pwfp).Value, _
                                                passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QuemRPen_pwfp).Value, _
                                                passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QdoLPen_pwfp).Value, _
                                                passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QuemRPen_pwfp).Value, _
                                                numPendAlterada, "", True, True, pendObsInfo)

                    ' Reloads the pendency keyed by numPendAlterada and by the step's stored
                    ' timestamp and responsible, then saves it back with status 0.
                    pendNova = pendencias.ConsultarPendenciaPorChave(numPendAlterada, _
                                                                     passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QdoLPen_pwfp).Value, _
                                                                     passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.QuemRPen_pwfp).Value).GetInfoData()

                    pendNova.Status_pen = 0
                    pendencias.AlterarPendencia(pendNova)
                End If


                ' Advances the cursor. Every loaded row is visited once, whichever branch ran.
                passosPend.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a note for the reopened pendency. The note copies the text of the current pendency's
    ''' last note, credits that note's responsible user as author, and takes the next note number of
    ''' the reopened pendency.
    ''' </summary>
    Private Function MontaObsPendAnterior(ByVal quemRPendAtual As String, _
                                            ByVal quandoLPendAtual As Date, _
                                            ByVal numPendAtual As Integer, _
                                            ByVal quemRPendReativ As String, _
                                            ByVal quandoLPendReativ As Date, _
                                            ByVal numPendReativ As Integer) _
                                            As Repositorio.PendenciaObsInfo
        Dim infoObs As New PendenciaObsInfo
        Dim infoPendObs As New PendenciaObs
        Dim gerPend As New GerPendencia

        Try
            infoPendObs = gerPend.BuscarUltimaObsPend(numPendAtual, quemRPendAtual, quandoLPendAtual)

            infoObs.QuemRPen_pdo = quemRPendReativ
            infoObs.QdoLPen_pdo = quandoLPendReativ
            infoObs.NumPen_pdo = numPendReativ
            ' The note number is asked for on the reopened pendency's key, not the current one,
            ' because the note is saved under that key.
            infoObs.Num_pdo = gerPend.BuscarNumPedObservacao(numPendReativ, quemRPendReativ, quandoLPendReativ)
            infoObs.Obs_pdo = infoPendObs.Obs_pdo
            infoObs.UsrCad_pdo = infoPendObs.QuemRPen_pdo
            infoObs.DataCad_pdo = Date.Now
            infoObs.VisivelUAUweb_pdo = False
            ' The note is always saved as type 3 and hidden from the web view.
            infoObs.Tipo_pdo = 3

            Return infoObs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends a closing step to a runtime link. The step is assigned to the pendency in
    ''' pendRetornoInfo, and its sequence row makes it follow the step of pendFinal, so the workflow
    ''' records who must contact the client.
    ''' </summary>
    Public Sub InserirPassoWorklowPendRetorno(ByVal numVinculoTabWorklow As Integer, _
                                           ByVal pendRetornoInfo As PendenciaInfo, _
                                           ByVal pendFinal As PendenciaInfo)
        Try
            ' Uses the highest step number of the link plus one as the number of the new step.
            Dim numPasso = RetornaProximoPassoWorkflowPend(numVinculoTabWorklow)
            Dim sql As New StringBuilder


            'insert do passo 

            Dim passoWorkflowInfo As New PassoWorkflowPendInfo

            passoWorkflowInfo.NumVtwf_pwfp = numVinculoTabWorklow
            passoWorkflowInfo.NumPasso_pwfp = numPasso
            passoWorkflowInfo.UsrResp_pwfp = pendRetornoInfo.QuemR_Pen
            passoWorkflowInfo.Obs_pwfp = "Todas as pendências para o atendimento foram resolvidas. " & vbNewLine & _
                "Entrar em contato com o cliente, para passar o retorno do atendimento !"
            passoWorkflowInfo.ComEmail_pwfp = pendRetornoInfo.ComEmail_pen
            passoWorkflowInfo.TempoTermino_pwfp = 1
            passoWorkflowInfo.Decisao_pwfp = 0
            passoWorkflowInfo.QuemRPen_pwfp = pendRetornoInfo.QuemR_Pen
            passoWorkflowInfo.QdoLPen_pwfp = pendRetornoInfo.QdoL_pen
            passoWorkflowInfo.NumPen_pwfp = pendRetornoInfo.Num_pen
            passoWorkflowInfo.VisivelUAUweb_pwfp = 1
            passoWorkflowInfo.Identificador_pwfp = "A retornar"

            ' The step row is saved already carrying the key of pendRetornoInfo, so no new
            ' pendency is generated for it.
            Using passoPendRep = New PassoWorkflowPend
                passoPendRep.Insert(passoWorkflowInfo)
            End Using

            'Busca num passo pelo num da pend Atual
            Using pendenciaConsulta As New Repositorio.Pendencia

                ' Finds the step number tied to pendFinal within this same link.
                pendenciaConsulta.Query.AddResultColumn(Repositorio.PassoWorkflowPend.ColumnNames.NumPasso_pwfp)
                pendenciaConsulta.Joins.Add("PassoWorkflowPend", DAL.JoinParameter.enumJoinType.Inner)
                pendenciaConsulta.Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = Repositorio.PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
                pendenciaConsulta.Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = Repositorio.PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
                pendenciaConsulta.Joins("PassoWorkflowPend").Num_pen.JoinColumn = Repositorio.PassoWorkflowPend.ColumnNames.NumPen_pwfp

                Using passoPendFiltro As New PassoWorkflowPend
                    passoPendFiltro.Where.NumVtwf_pwfp.Value = numVinculoTabWorklow
                    pendenciaConsulta.Query.AddWhereParemeter(passoPendFiltro.Where.NumVtwf_pwfp)
                End Using
                pendenciaConsulta.Where.QuemR_Pen.Value = pendFinal.QuemR_Pen
                pendenciaConsulta.Where.QdoL_pen.Value = pendFinal.QdoL_pen
                pendenciaConsulta.Where.Num_pen.Value = pendFinal.Num_pen


                pendenciaConsulta.Query.Load()
                'insert da seq pendencia
                Dim passoWorkflowSeqInfo As New PassoWorkflowSeqPendInfo
                passoWorkflowSeqInfo.NumVtwf_pwsp = numVinculoTabWorklow
                passoWorkflowSeqInfo.NumPasso_pwsp = numPasso
                passoWorkflowSeqInfo.Num_pwsp = 1
                ' The new step's sequence row points back to pendFinal's step. The path column is
                ' left unset.
                passoWorkflowSeqInfo.NumSeq_pwsp = Short.Parse(pendenciaConsulta.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.NumPasso_pwfp).Value.ToString)

                Using seqPendRep = New PassoWorkflowSeqPend
                    seqPendRep.Insert(passoWorkflowSeqInfo)
                End Using

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Returns MAX(NumPasso_pwfp) + 1 over the link's pending steps, computed in SQL. For steps 1
    ''' to 4, the result is 5.
    ''' </summary>
    Public Function RetornaProximoPassoWorkflowPend(ByVal numVinculoTabWorklow As Integer) As Integer
        Try

            Dim passoPendRep As New PassoWorkflowPend
            passoPendRep.Query.AddResultColumn("MAX(NumPasso_pwfp) + 1", "ProxNum")
            passoPendRep.Where.NumVtwf_pwfp.Value = numVinculoTabWorklow
            passoPendRep.Query.Load()

            Return passoPendRep.DefaultView.Fields.Item("ProxNum").Value
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs when a pendency is answered with a comment category. If that category is bound to a
    ''' workflow, the workflow is resolved for the service call's company and project. Its steps are
    ''' appended to the runtime link after the current highest step, pendencies are generated for
    ''' the steps following pendInfo, and the service call is set back to status 0 with no end date.
    ''' </summary>
    Public Sub GerarProximoPassoWorkflowPendResposta(ByVal pendInfo As PendenciaInfo, ByVal codCateg As String, ByVal numVincTabWorkFlow As Integer)

        Dim pendencias As New Repositorio.Pendencia
        Dim pendenciasClass As New GerPendencia
        Dim wkf As New WorkFlowVinculado
        Dim atendimentoInfo As New Repositorio.Atendimento
        Dim numCateg As Long
        Dim numVcwkf As Long
        Dim NumMaxPass As Long

        Dim sqlAtendimento As New StringBuilder

        Dim Param As New System.Collections.Specialized.ListDictionary
        Dim atendimentoAtualizacao As New Repositorio.Atendimento
        Dim atendimentoClass As New GerAtendimento
        Dim categorias As New GerCategorias
        Try

            'Obtem o atendimento
            atendimentoInfo = atendimentoClass.ConsultarAtendimentoPorVincTabWorkflow(numVincTabWorkFlow)

            'Aqui obtem se a categoria resposta foi vinculada a algum workflow
            numCateg = categorias.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, codCateg)

            ' A category with no workflow binding (0) leaves everything unchanged.
            If numCateg > 0 Then
                'Verifica se o vinculo resposta tem workflow
                numVcwkf = ObterNumWorkFlowVinculado(numCateg, atendimentoInfo.Empresa_atd > 0, atendimentoInfo.Empresa_atd, atendimentoInfo.Obra_atd).NumWorkFlowVinculado

                ' The project-specific lookup above is requested only when the service call has a
                ' company (Empresa_atd > 0).
                If numVcwkf > 0 Then
                    ' The current highest step becomes the offset for all three copies. For
                    ' example, with steps 1 to 4 already present, the appended template's step 1
                    ' becomes 5.
                    NumMaxPass = MaxNumPassoWorkflowPend(numVincTabWorkFlow)

                    'Grava o passoWorkflowPendInfo
                    InserirPassoWorkFlowPendencia(numVincTabWorkFlow, numCateg, numVcwkf, pendInfo.QuemR_Pen, NumMaxPass)
                    InserirPassoWorkFlowPendResposta(numCateg, numVcwkf, numVincTabWorkFlow, NumMaxPass)
                    InserirPassoWorkFlowSeqPendencia(numVincTabWorkFlow, numCateg, numVcwkf, NumMaxPass, 0)

                    'Gera o Novo passo workflow detalhado

                    ProximoPassoWorkflowPend(pendInfo)

                    ' Only a service call with status 1 gets an internal comment saying that it
                    ' was reopened by the user.
                    If atendimentoInfo.Status_atd = 1 Then
                        'Deixa registro no Atendimento
                        Using anexo As New GerAnexo
                            anexo.InserirComentario(GerAnexo.TipoComentario.Interna, "ATENDIMENTO " & atendimentoInfo.Num_atd, "O atendimento foi reaberto pelo usúario " & pendInfo.QuemR_Pen & ".", Now, pendInfo.QuemR_Pen, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                            anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, "ATENDIMENTO " & atendimentoInfo.Num_atd, 0, True)
                        End Using
                    End If

                    'grava o parametro Status
                    Param.Add(Repositorio.Atendimento.Parameters.Status_atd, 0)
                    Param.Add(Repositorio.Atendimento.Parameters.DataFim_atd, DBNull.Value)

                    'grava o parametro Num
                    Param.Add(Repositorio.Atendimento.Parameters.Num_atd, atendimentoInfo.Num_atd)

                    'Atualiza o Atendimento
                    With sqlAtendimento

                        ' The reset runs whenever a workflow was appended, whatever the previous
                        ' status was.
                        .Append("UPDATE " & atendimentoAtualizacao.QuerySource & " SET ")

                        .Append(Repositorio.Atendimento.ColumnNames.Status_atd & " = " & _
                        Repositorio.Atendimento.Parameters.Status_atd.Name & ", ")

                        .Append(Repositorio.Atendimento.ColumnNames.DataFim_atd & " = " & _
                        Repositorio.Atendimento.Parameters.DataFim_atd.Name)

                        .Append(" WHERE ")

                        .Append(Repositorio.Atendimento.ColumnNames.Num_atd & " = " & _
                        Repositorio.Atendimento.Parameters.Num_atd.Name)

                        atendimentoAtualizacao.ExecuteSql(.ToString, Param)

                    End With

                End If
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the highest pending step number of the link, or 0 when it has no steps. Exit
    ''' Function leaves the Short return value at its default.
    ''' </summary>
    Private Function MaxNumPassoWorkflowPend(ByVal NumVincWorkflow As Object) As Short
        Try
            Using passoPendRep = New PassoWorkflowPend
                With passoPendRep
                    .Aggregate.NumPasso_pwfp.Function = DAL.AggregateParameter.Func.Max
                    .Aggregate.NumPasso_pwfp.Alias = "NewNum"
                    .Where.NumVtwf_pwfp.Value = NumVincWorkflow
                    .Query.Load()
                    If Not .IsColumnNull("NewNum") Then
                        Return .DefaultView.Fields.Item("NewNum").Value
                    End If
                End With
            End Using
            Exit Function

        Catch ex As Exception
            Throw
        End Try

    End Function

    ' INICIO ocorrencia - WorkFlow

    Public Function BuscarOcorrencia(ByVal numVincWorkFlow As Integer, _
                                     ByVal numWorkFlow As Short) As Integer

        ' Returns the number of the first active occurrence (AtInat_oco = 0) tied to the given
        ' workflow, or 0 when none exists.
        Dim ocorrenciaRep As New Ocorrencia
        Dim workFlowRep As New WorkFlow

        Try
            With ocorrenciaRep

                .Query.AddResultColumn(Ocorrencia.ColumnNames.Num_oco)
                .Joins.Add("WorkFlow", DAL.JoinParameter.enumJoinType.Inner)
                .Joins("WorkFlow").Num_oco.JoinColumn = WorkFlow.ColumnNames.NumOco_wkf
                workFlowRep.Where.NumVcwf_Wkf.Operator = DAL.WhereParameter.Operand.Equal
                workFlowRep.Where.NumVcwf_Wkf.Value = numVincWorkFlow
                .Query.AddWhereParemeter(workFlowRep.Where.NumVcwf_Wkf)

                workFlowRep.Where.NumWorkflow_wkf.Operator = DAL.WhereParameter.Operand.Equal
                workFlowRep.Where.NumWorkflow_wkf.Value = numWorkFlow
                .Query.AddWhereParemeter(workFlowRep.Where.NumWorkflow_wkf)

                ' Only active occurrences (AtInat_oco = 0) are returned.
                .Where.AtInat_oco.Value = 0
                .Query.Load()

                ' An empty result returns 0 instead of reading a missing row.
                If .DefaultView.EOF Then
                    Return 0
                End If

                Return .DefaultView.Fields.Item(Ocorrencia.ColumnNames.Num_oco).Value


            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Records an occurrence against a person document "PESSOAS &lt;code&gt;". The new record is
    ''' tied to the runtime workflow link and to the occurrence code, and attachment links are then
    ''' refreshed.
    ''' </summary>
    Public Sub GravarOcorrencia(ByVal numVincWorkFlow As Integer, _
                              ByVal codPessoa As Integer, _
                              ByVal empresa As Short, _
                              ByVal usuarioLogado As String,
                              ByVal codOcorrencia As Integer)

        Dim ocorrencVinculo As New OcorrenciaVinculo
        Dim ocorrencVinculoInfo As New OcorrenciaVinculoInfo
        Dim anexos As New GerAnexo

        Try

            ' The next number is counted per document. If "PESSOAS 7" already has numbers 1 and 2,
            ' the new one is 3; with none, it is 1.
            Dim NumOco As Integer
            Dim DocVinc As String = "PESSOAS " & codPessoa

            With ocorrencVinculo
                .Aggregate.Num_ocv.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.Num_ocv.Alias = "NewNum"
                .Where.NumDoc_ocv.Value = DocVinc
                .Query.Load()
                If .IsColumnNull("NewNum") Then
                    NumOco = 1
                Else
                    NumOco = .DefaultView.Fields.Item("NewNum").Value + 1
                End If
            End With

            ocorrencVinculoInfo.Num_ocv = NumOco
            ocorrencVinculoInfo.NumDoc_ocv = DocVinc
            ocorrencVinculoInfo.Obs_ocv = ""
            ocorrencVinculoInfo.UsrCad_ocv = usuarioLogado
            ocorrencVinculoInfo.DataCad_ocv = Now
            ocorrencVinculoInfo.Status_ocv = 0
            ocorrencVinculoInfo.NumVtwf_ocv = numVincWorkFlow
            ocorrencVinculoInfo.NumOco_ocv = codOcorrencia
            ' A company of 0 or less leaves Empresa_ocv unset.
            If empresa > 0 Then
                ocorrencVinculoInfo.Empresa_ocv = empresa
            End If

            InserirOcorrencia(ocorrencVinculoInfo)

            ' Refreshes attachment links for the person document, using the company as passed,
            ' even when it is 0.
            anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Ocorrencia, DocVinc, empresa, True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts the prepared occurrence link record as is.
    ''' </summary>
    Private Sub InserirOcorrencia(ByVal ocorrenciaInfo As OcorrenciaVinculoInfo)

        Try

            Using ocorrencVinculoInfo As New OcorrenciaVinculo
                ocorrencVinculoInfo.Insert(ocorrenciaInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets status 1 on every occurrence link tied to the runtime workflow link, with both values
    ''' bound as parameters.
    ''' </summary>
    Public Sub EncerrarOcorrencia(ByVal numVincWorkFlow As Integer)


        Dim sbSql As New StringBuilder
        Dim parameters As New System.Collections.Specialized.ListDictionary

        Try

            Using ocorrenciaVinculoRep = New OcorrenciaVinculo

                With parameters
                    .Add(OcorrenciaVinculo.Parameters.Status_ocv, 1)
                    .Add(OcorrenciaVinculo.Parameters.NumVtwf_ocv, numVincWorkFlow)
                End With

                With sbSql
                    .Append(String.Format("UPDATE {0} SET ", ocorrenciaVinculoRep.QuerySource))

                    .Append(String.Format("{0} = {1} ", OcorrenciaVinculo.ColumnNames.Status_ocv, _
                                          OcorrenciaVinculo.Parameters.Status_ocv.Name))

                    .Append(" WHERE ")

                    .Append(String.Format("{0} = {1}", OcorrenciaVinculo.ColumnNames.NumVtwf_ocv, OcorrenciaVinculo.Parameters.NumVtwf_ocv.Name))

                    ocorrenciaVinculoRep.ExecuteSql(.ToString, parameters)

                End With

            End Using

        Catch ex As Exception
            Throw
        Finally

            If sbSql IsNot Nothing Then sbSql = Nothing
            If parameters IsNot Nothing Then parameters = Nothing

        End Try

    End Sub

#End Region

#Region " Métodos de Gravação Workflow/Detalhado no Atendimento "

    ''' <summary>
    ''' Creates the runtime link row from its number and origin type. It must exist before the
    ''' pending tables are filled under that number.
    ''' </summary>
    Private Sub InserirVinculoTabelaWorkFlow(ByVal numero As Integer, ByVal tipo As Byte)

        Dim vinculoTabWorkFlowInfo As New VinculoTabelaWorkFlow
        Dim vinculoTabWorkFlowInfo_cla As New VinculoTabelaWorkFlowInfo(numero, tipo)

        Try
            vinculoTabWorkFlowInfo.Insert(vinculoTabWorkFlowInfo_cla)
        Catch ex As Exception
            Throw
        Finally
            If vinculoTabWorkFlowInfo IsNot Nothing Then vinculoTabWorkFlowInfo = Nothing
            If vinculoTabWorkFlowInfo_cla IsNot Nothing Then vinculoTabWorkFlowInfo_cla = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Opens one pendency for each starting step of the runtime link, and writes each pendency's
    ''' key back into its step row.
    ''' </summary>
    Private Sub GerarPendencias(ByVal numVincTabWorkFlow As Integer, _
                                ByVal numDoc As String, _
                                ByVal empresa As Short, _
                                ByVal usuarioLogado As String, _
                                Optional ByVal categoriaDeComentario As String = Nothing, _
                                Optional ByVal codPessoa As Integer = 0)

        Dim pendenci As New GerPendencia
        Dim pessoasGer As New GerPessoas
        Dim periodoDiaUtil As New GerTipoVencimento
        Dim passosPend As New PassoWorkflowPend
        Dim pessoasInfo As New Repositorio.Pessoas
        Dim pendenciaNovaInfo As New PendenciaInfo
        Dim sIdentificador As String = String.Empty
        Dim quemUltimaPend As String = String.Empty
        Dim envioEmailExterno As Boolean
        Dim confUau As New GerConfiguracoesUAU


        Try

            'Busca passos workflow e usuarios a serem enviadas pendencias.
            passosPend = ConsultarPassoWorkFlowPendenciaPorVinculo(numVincTabWorkFlow)
            ' The value is true only when wEnviaEmailExterno is exactly "Sim"; "-1" is the default
            ' when the setting is absent.
            envioEmailExterno = confUau.ConsultarConfigGerais("ConfGeral", "wEnviaEmailExterno", "-1").Equals("Sim")

            'Gera pendencias
            While Not passosPend.DefaultView.EOF

                pendenciaNovaInfo = New PendenciaInfo

                With pendenciaNovaInfo

                    .QuemR_Pen = passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.UsrResp_pwfp).Value
                    .QdoL_pen = New Date(Now.Year, Now.Month, Now.Day, Now.Hour, Now.Minute, Now.Second)
                    .Num_pen = 0
                    ' Without a person code, the identifier is the document number. With one, the
                    ' person's name is looked up and added to the identifier.
                    If codPessoa = 0 Then
                        sIdentificador = "IDENTIFICADOR: " & numDoc
                    Else
                        pessoasInfo = pessoasGer.ConsultarPessoasPorChave(codPessoa)
                        sIdentificador = "IDENTIFICADOR: " & "PESSOAS " & codPessoa.ToString & " " & pessoasInfo.Nome_pes
                    End If
                    .Desc_pen = sIdentificador & vbCrLf & _
                    passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.Obs_pwfp).Value
                    .QuemL_pen = usuarioLogado
                    .DtPrev_pen = periodoDiaUtil.PeriodoDiaUtil(Now, passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.TempoTermino_pwfp).Value, GerTipoVencimento.TipoValidacaoDiaUtil.TodosFeriados, 0, Nothing)
                    .Status_pen = 0
                    .ComEmail_pen = passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.ComEmail_pwfp).Value
                    .NumDoc_pen = numDoc
                    .Empresa_pen = empresa
                    .DtAviso_pen = Now.Date
                    .HrAviso_pen = Now.ToShortTimeString
                    ' An empty category argument leaves the category unset.
                    If String.IsNullOrEmpty(categoriaDeComentario) Then
                        .CodCateg_pen = Nothing
                    Else
                        .CodCateg_pen = categoriaDeComentario
                    End If
                    .DataAtivacao_pen = Now

                    ' If e-mail is requested and the previous pendency went to the same user with
                    ' the same second-level timestamp, the thread pauses one second before saving.
                    If .ComEmail_pen = 1 AndAlso quemUltimaPend = (.QuemR_Pen & .QdoL_pen) Then
                        Threading.Thread.Sleep(1000)
                    End If

                    pendenciaNovaInfo.Num_pen = pendenci.GravarPendencia(pendenciaNovaInfo, numDoc, .ComEmail_pen = 1, _
                                                                         True, usuarioLogado, envioEmailExterno,
                                                                         False, Nothing)

                    'insert na pendencia
                    quemUltimaPend = passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.UsrResp_pwfp).Value & Now
                    ' Writes the saved pendency's key into the step row, so the step counts as
                    ' having a pendency.
                    AlterarChaveDaPendenciaDoPassoWorkFlowPorVinculoEPasso(.QuemR_Pen, _
                                                                           .QdoL_pen, _
                                                                           pendenciaNovaInfo.Num_pen, _
                                                                           numVincTabWorkFlow, _
                                                                           passosPend.DefaultView.Fields.Item(PassoWorkflowPend.ColumnNames.NumPasso_pwfp).Value)

                End With
                passosPend.DefaultView.MoveNext()
            End While
        Catch ex As Exception
            Throw
        Finally
            If pendenci IsNot Nothing Then pendenci = Nothing
            If pessoasGer IsNot Nothing Then pessoasGer = Nothing
            If periodoDiaUtil IsNot Nothing Then periodoDiaUtil = Nothing
            If passosPend IsNot Nothing Then passosPend = Nothing
            If pessoasInfo IsNot Nothing Then pessoasInfo = Nothing
            If pendenciaNovaInfo IsNot Nothing Then pendenciaNovaInfo = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Starts a workflow for a document and returns the new runtime link number. The calls must run
    ''' in this order: the link row first, then steps, answers and sequence copied without an
    ''' offset, and pendencies last. GerarPendencias reads the step and sequence rows copied just
    ''' before it.
    ''' </summary>
    Public Function GravarVinculoTabelaWorkFlow(ByVal numVincWorkFlow As Integer, _
                                                ByVal numWorkFlow As Short, _
                                                ByVal tpOrigemVinculo As TipoOrigemVinculo, _
                                               ByVal numDoc As String, _
                                               ByVal empresa As Short, _
                                               ByVal usuarioLogado As String, _
                                               Optional ByVal categoriaDeComentario As String = Nothing, _
                                               Optional ByVal codPessoa As Integer = 0) _
                                               As Integer


        Dim pendenci As New GerPendencia
        Dim numControl As New GerNumControl
        Dim numVinculoTabWorkFlow As Integer = 0

        Try

            ' The link number comes from the numbering counter named VINCULOTABELAWORKFLOW.
            numVinculoTabWorkFlow = numControl.GeraNumControl("VINCULOTABELAWORKFLOW", 0)
            'Insere na vinculoTabelaWorkFlow
            InserirVinculoTabelaWorkFlow(numVinculoTabWorkFlow, tpOrigemVinculo)

            'insert na PassoWorkFlowPendencia
            InserirPassoWorkFlowPendencia(numVinculoTabWorkFlow, numVincWorkFlow, numWorkFlow, usuarioLogado)

            'insert na PassoWorkflowPendRespostas
            InserirPassoWorkFlowPendResposta(numVincWorkFlow, numWorkFlow, numVinculoTabWorkFlow)

            'insert na PassoWorkFlowSeqPendencia
            InserirPassoWorkFlowSeqPendencia(numVinculoTabWorkFlow, numVincWorkFlow, numWorkFlow)

            'insert na pendencia
            GerarPendencias(numVinculoTabWorkFlow, numDoc, empresa, usuarioLogado, categoriaDeComentario, codPessoa)
            Return numVinculoTabWorkFlow

        Catch ex As Exception
            Throw
        Finally
            If numControl IsNot Nothing Then numControl = Nothing
            If pendenci IsNot Nothing Then pendenci = Nothing
        End Try


    End Function

#End Region

#End Region

#Region " Métodos Públicos Extra "

    ''' <summary>
    ''' Returns True when any task linked to a step of this link has a status other than 1 or 3.
    ''' </summary>
    Public Function ExistePendenciasAtivasNoWorkflow(ByVal numVinculoTabWorkflow As Integer) As Boolean

        ' Pendencies are reached through the step rows that carry their key, so only pendencies
        ' tied to a step of this link are counted.
        Dim pendencias As New Repositorio.Pendencia

        Try
            'Obtem as pendencias do vinculoTabWorkFlow
            pendencias.Query.AddResultColumn(PassoWorkflowPend.ColumnNames.NumVtwf_pwfp)
            pendencias.Joins.Add("PassoWorkflowPend", DAL.JoinParameter.enumJoinType.Inner)
            pendencias.Joins("PassoWorkflowPend").QuemR_Pen.JoinColumn = Repositorio.PassoWorkflowPend.ColumnNames.QuemRPen_pwfp
            pendencias.Joins("PassoWorkflowPend").QdoL_pen.JoinColumn = Repositorio.PassoWorkflowPend.ColumnNames.QdoLPen_pwfp
            pendencias.Joins("PassoWorkflowPend").Num_pen.JoinColumn = Repositorio.PassoWorkflowPend.ColumnNames.NumPen_pwfp

            ' Active tasks: neither resolved (1) nor cancelled (3), passed as literal text to NOT IN.
            pendencias.Where.Status_pen.Operator = DAL.WhereParameter.Operand.NotIn
            pendencias.Where.Status_pen.Value = "1, 3"

            ' The link filter is built on a PassoWorkflowPend instance and added to the Pendencia
            ' query, because the link column belongs to the joined table.
            Using passoPendFiltro As New PassoWorkflowPend
                passoPendFiltro.Where.NumVtwf_pwfp.Value = numVinculoTabWorkflow
                pendencias.Query.AddWhereParemeter(passoPendFiltro.Where.NumVtwf_pwfp)
            End Using

            pendencias.Query.Load()

            Return pendencias.RowCount > 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sets CategVinculada_pwr to 0 on every answer of one template step.
    ''' </summary>
    Public Sub DesmarcarOpcaoCategoriaVinculadaRespostas(ByVal numVinculo As Integer, _
                                                         ByVal numWorkFlow As Integer, _
                                                         ByVal numPasso As Integer)
        Try
            Using respostasRep As New PassoWorkflowRespostas
                ' The three integers are formatted straight into the SQL text, without parameters.
                Dim sql As String = String.Format("UPDATE PassoWorkflowRespostas
                        SET CategVinculada_pwr=0
                        WHERE NumVcwf_pwr= {0} AND NumWorkflow_pwr= {1} AND NumPasso_pwr= {2}", numVinculo, numWorkFlow, numPasso)

                respostasRep.ExecuteSql(sql)

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "IDisposible Support"

    ''' <summary>
    ''' The disposing branch is empty, because the class owns no managed or unmanaged resources.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
            End If
        End If
        disposedValue = True
    End Sub

    ' Esse código foi adicionado pelo Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
        Dispose(True)
        ' Tells the garbage collector to skip finalization for this instance.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
