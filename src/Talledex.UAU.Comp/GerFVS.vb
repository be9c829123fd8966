' Manages FVS records held in RegistroControleServico, together with their unit and unit-structure
' rows and the questionnaires linked to them: it creates, updates, deletes and queries them, and
' builds SQL text for other code to run. Saving goes through a validation chain. GravarFVS checks
' the user's permission. AprovarServico and AprovarUnidadeEstrutura first run PodeGravarFVS, which
' combines FVSValida, the unit/structure checks of GerFVSUnidadeEstrutura and
' FVSValidaParaAprovacao, and only then write. Results come back as ValidadeFVS objects whose
' FVSValida flag, message and marked option tell the caller whether and how to proceed. The stage
' is the integer in Aprovado_ContServ, with the open stage stored as NULL, and origins and
' questionnaire identifiers are text keys built from the FVS key fields, so the formats built in
' one method must match the ones searched for in another.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.FVS
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.Comp.Seguranca

''' <summary>
''' The ComClass attribute has Visual Basic expose the public members through generated COM
''' interfaces, so COM clients can create the class and call them. Apart from the dispose flag the
''' class keeps no state, so each call opens its own data objects.
''' </summary>
<ComClass()>
Public Class GerFVS
    Implements IDisposable

#Region "Enumeradores"

    ''' <summary>
    ''' Stage values written to Aprovado_ContServ. Aberto (3) is not stored as 3: AlterarFVS and
    ''' AlterarEstagioFVS turn it into NULL, and the query builder matches the open stage with IS
    ''' NULL. RetornaEstagioAtualFVS adds -1 for a missing row.
    ''' </summary>
    Public Enum EstagioFVS
        NaoAprovado = 0
        Aprovado = 1
        ComRessalva = 2
        Aberto = 3
    End Enum

    ''' <summary>
    ''' Level at which a questionnaire, origin or approval applies: the service FVS itself, one unit
    ''' (product plus personalization number), or one structure sequence inside a unit. The level
    ''' decides which identifier key format is built and which table is updated.
    ''' </summary>
    Public Enum NivelFVS
        Servico
        Unidade
        Estrutura
    End Enum

    ''' <summary>
    ''' Origin kinds read by GerarSqlParaConsultarDetalhesFVS. Every kind except SGQ adds a filter
    ''' on the origin key. AcompanhamentoContrato and Planejamento also add a join to their own
    ''' table, and ServicosMobile adds no join.
    ''' </summary>
    Public Enum TipoOrigemFVS
        SGQ
        AcompanhamentoContrato
        Planejamento
        ServicosMobile
    End Enum

    ''' <summary>
    ''' Servico returns one row per FVS with the service origin. Personalizacao inner-joins the
    ''' unit/structure rows, so an FVS without units drops out and each unit or structure gives its
    ''' own row.
    ''' </summary>
    Public Enum TipoConsultaFVS
        Servico
        Personalizacao
    End Enum

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Writes a new stage, user and change time straight into one FVS row picked by its four key
    ''' fields. The SQL is built as text, with string values passed through TratarTextoSql. Unlike
    ''' AlterarEstagioFVS, status is written exactly as given, so no conversion of the open stage to
    ''' NULL happens here.
    ''' </summary>
    Public Sub AtualizarStatusFVSServico(status As Integer, usuario As String, Num_ContServ As Integer, cod_servico As String, empresa As Integer, obra As String, Optional anotacao As String = "")
        Try

            Dim updateServ As New StringBuilder
            Dim dbEntity As New SqlClientEntity

            With updateServ

                .Append("UPDATE RegistroControleServico SET")
                .Append(" Aprovado_ContServ =  " & status)
                .Append(", UsrAlt_ContServ = '" & TratarTextoSql(usuario) & "'")
                ' Style 103 makes SQL Server read the text as day/month/year, so this relies on
                ' Date.Now turning into text in that order under the running culture.
                .Append(", DtAlt_ContServ = convert(datetime,'" & Date.Now & "',103)")

                ' An empty note leaves the stored Anotacao_ContServ untouched instead of blanking
                ' it.
                If anotacao <> "" Then
                    .Append(", Anotacao_ContServ = '" & TratarTextoSql(anotacao) & "'")
                End If

                .Append(" WHERE Num_ContServ = " & Num_ContServ)
                .Append(" AND CodServico_ContServ = '" & TratarTextoSql(cod_servico) & "'")
                .Append(" AND Emp_ContServ = " & empresa)
                .Append(" AND Obra_ContServ = '" & TratarTextoSql(obra) & "'")

                ' ExecuteSql gets no parameter list because every value is already inlined; a key
                ' that matches no row simply updates nothing.
                dbEntity.ExecuteSql(updateServ.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the FVS rows created for one acompanhamento of one contrato that are not yet
    ''' approved, with company, project and composition descriptions. The link is the origin key:
    ''' Origem_ContServ must equal 'ACOMPEXECCONTRATO ' followed by
    ''' Cod_aec-Contrato_aec-Serv_aec-project-Empresa_aec, the same text that
    ''' ExcluirFVSAcompExeContrato and VincularResponsavelFVS build in Visual Basic.
    ''' </summary>
    Public Function ConsultarCompactoFVSPorEmpresaObraComposicaoContratoAcompanhamento(empresa As Integer, obra As String, composicao As String, contrato As Integer, acompanhamento As Integer) As DataTable
        Try
            Dim regCL As New RegistroControleServico
            Dim strSb As New StringBuilder

            With strSb
                .Append("SELECT RegistroControleServico.Emp_ContServ, ")
                .Append("	   Empresas.Desc_emp, ")
                .Append("	    RegistroControleServico.Obra_ContServ, ")
                .Append("       Obras.Descr_Obr, ")
                .Append("       Composicoes.Descr_comp, ")
                .Append("	   AcompExecContrato.Contrato_aec, ")
                .Append("       AcompExecContrato.Cod_aec, ")
                .Append("       RegistroControleServico.Num_ContServ, ")
                .Append("       RegistroControleServico.CodServico_ContServ, ")
                .Append("       RegistroControleServico.LocalRegistro_ContServ, ")
                .Append("       RegistroControleServico.DtAbertura_ContServ, ")
                .Append("       RegistroControleServico.DtFechar_ContServ, ")
                .Append("       RegistroControleServico.Aprovado_ContServ, ")
                .Append("       RegistroControleServico.Responsavel_ContServ, ")
                .Append("       RegistroControleServico.Anotacao_ContServ, ")
                .Append("       RegistroControleServico.CodResp_ContServ, ")
                .Append("       RegistroControleServico.Anexos_ContServ ")

                .Append("FROM   RegistroControleServico ")
                .Append("       INNER JOIN Empresas ")
                .Append("            ON  RegistroControleServico.Emp_ContServ = Empresas.codigo_emp ")
                .Append("       INNER JOIN Obras ")
                .Append("            ON  Cod_Obr = Obra_ContServ ")
                .Append("            AND Empresa_Obr = Emp_ContServ ")
                .Append("       INNER JOIN Composicoes ")
                .Append("            ON  Cod_comp = CodServico_ContServ ")
                ' The follow-up table is joined on company and service only; the contract,
                ' follow-up number and origin conditions in the WHERE narrow it to the one
                ' follow-up asked for.
                .Append("       INNER JOIN AcompExecContrato ")
                .Append("            ON  AcompExecContrato.Empresa_aec = RegistroControleServico.Emp_ContServ ")
                .Append("            AND AcompExecContrato.Serv_aec = RegistroControleServico.CodServico_ContServ ")
                .Append("WHERE Emp_ContServ = " & empresa)
                .Append("   AND Obra_ContServ =  '" & TratarTextoSql(obra) & "' ")
                .Append("   AND AcompExecContrato.Serv_aec = '" & TratarTextoSql(composicao) & "' ")
                .Append("   AND AcompExecContrato.Contrato_aec = " & contrato)
                ' Worked example: Cod_aec 5, Contrato_aec 12, Serv_aec 'ALV01', project 'OB1' and
                ' Empresa_aec 3 give 'ACOMPEXECCONTRATO 5-12-ALV01-OB1-3'. The CASTs are needed
                ' because adding an integer to text would make SQL Server try to convert the text
                ' to a number.
                .Append("   AND Origem_contServ = 'ACOMPEXECCONTRATO ' + CAST(AcompExecContrato.Cod_aec AS VARCHAR) + '-' + CAST(Contrato_aec AS VARCHAR) + '-' + Serv_aec + '-' + RegistroControleServico.Obra_ContServ + '-' + CAST(Empresa_aec AS VARCHAR)")
                .Append("   AND AcompExecContrato.Cod_aec = " & acompanhamento)
                ' Comparing with <> 1 alone would drop open FVSs, whose stage is NULL, because
                ' NULL <> 1 is not true; the IS NULL branch keeps them.
                .Append("   AND (Aprovado_ContServ <> 1 OR Aprovado_ContServ IS NULL)")
            End With

            Return RetornaDataTable(regCL.LoadSqlRecordset(strSb.ToString, Nothing, CommandTypeEnum.adCmdText))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new FVS and returns its number. The number is one more than the largest
    ''' Num_ContServ already stored for the same company and project, or 1 when there is none. For
    ''' example, if FVSs 1 to 41 exist in company 3, project 'OB1', the new one gets 42 whatever its
    ''' service. The number is also written back into regContServInfo, so the caller's object
    ''' carries it after the call.
    ''' </summary>
    Public Function InserirFVS(regContServInfo As RegistroControleServicoInfo) As Integer
        Try

            Using regContSer As New RegistroControleServico
                With regContSer

                    ' The aggregate query returns one row holding MAX(Num_ContServ) under the
                    ' alias NumContServ. It is filtered by company and project only, so numbering
                    ' is shared by all services of a project.
                    .Aggregate.Num_ContServ.Function = AggregateParameter.Func.Max
                    .Aggregate.Num_ContServ.Alias = "NumContServ"
                    .Where.Emp_ContServ.Value = regContServInfo.Emp_ContServ
                    .Where.Obra_ContServ.Value = regContServInfo.Obra_ContServ
                    .Query.Load(WhereParameter.Conj.AndSql)

                    regContServInfo.Num_ContServ = 1

                    ' With no FVS yet the MAX is NULL, which is why the null check comes before
                    ' adding 1; the start value of 1 set just above covers that case.
                    If (.RowCount > 0) AndAlso (Not .IsColumnNull("NumContServ")) Then
                        regContServInfo.Num_ContServ = .DefaultView.Fields("NumContServ").Value + 1
                    End If

                    ' The number has to be set before Insert because it is part of the key written
                    ' with the row.
                    .Insert(regContServInfo)

                    Return regContServInfo.Num_ContServ

                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rewrites the editable fields of one FVS through a parameterized UPDATE. Values go into
    ''' listParam keyed by the DAL parameter objects, and the SQL text only refers to parameter
    ''' names. GravarFVS calls it when alteraSomenteEstagioFVS is False.
    ''' </summary>
    Private Sub AlterarFVS(regContServInfo As RegistroControleServicoInfo)
        Dim sqlString As New StringBuilder, listParam As New ListDictionary
        Try
            With listParam
                .Add(RegistroControleServico.Parameters.Anotacao_ContServ, regContServInfo.Anotacao_ContServ)
                .Add(RegistroControleServico.Parameters.Responsavel_ContServ, regContServInfo.Responsavel_ContServ)
                .Add(RegistroControleServico.Parameters.LocalRegistro_ContServ, regContServInfo.LocalRegistro_ContServ)
                .Add(RegistroControleServico.Parameters.UsrAlt_ContServ, regContServInfo.UsrAlt_ContServ)
                ' DtAlt and UsrAlt are taken from the info object as given; unlike
                ' AlterarEstagioFVS, this method does not stamp them itself.
                .Add(RegistroControleServico.Parameters.DtAlt_ContServ, regContServInfo.DtAlt_ContServ)
                .Add(RegistroControleServico.Parameters.Num_ContServ, regContServInfo.Num_ContServ)
                .Add(RegistroControleServico.Parameters.CodServico_ContServ, regContServInfo.CodServico_ContServ)
                .Add(RegistroControleServico.Parameters.Emp_ContServ, regContServInfo.Emp_ContServ)
                .Add(RegistroControleServico.Parameters.Obra_ContServ, regContServInfo.Obra_ContServ)

                ' A responsible code of 0 means none, so the column is set to NULL rather than to
                ' 0.
                If regContServInfo.CodResp_ContServ = 0 Then
                    .Add(RegistroControleServico.Parameters.CodResp_ContServ, DBNull.Value)
                Else
                    .Add(RegistroControleServico.Parameters.CodResp_ContServ, regContServInfo.CodResp_ContServ)
                End If

                ' The open stage is stored as NULL, matching the IS NULL tests used by the queries
                ' in this class.
                If regContServInfo.Aprovado_ContServ = EstagioFVS.Aberto Then
                    .Add(RegistroControleServico.Parameters.Aprovado_ContServ, DBNull.Value)
                Else
                    .Add(RegistroControleServico.Parameters.Aprovado_ContServ, regContServInfo.Aprovado_ContServ)
                End If

                ' Three values count as an empty date here: Date.MinValue, the time-only value
                ' 12:00:00 AM and the date literal 12/30/1899. Any of them is stored as NULL, so
                ' an unset date never reaches the table as a real date.
                If regContServInfo.DtFechar_ContServ = Date.MinValue OrElse regContServInfo.DtFechar_ContServ = CDate("#12:00:00 AM#") OrElse regContServInfo.DtFechar_ContServ = #12/30/1899# Then
                    .Add(RegistroControleServico.Parameters.DtFechar_ContServ, DBNull.Value)
                Else
                    .Add(RegistroControleServico.Parameters.DtFechar_ContServ, regContServInfo.DtFechar_ContServ)
                End If

                ' The same empty-date rule applies to the opening date.
                If regContServInfo.DtAbertura_ContServ = Date.MinValue OrElse regContServInfo.DtAbertura_ContServ = CDate("#12:00:00 AM#") OrElse regContServInfo.DtAbertura_ContServ = #12/30/1899# Then
                    .Add(RegistroControleServico.Parameters.DtAbertura_ContServ, DBNull.Value)
                Else
                    .Add(RegistroControleServico.Parameters.DtAbertura_ContServ, regContServInfo.DtAbertura_ContServ)
                End If
            End With

            With sqlString
                .Append("UPDATE RegistroControleServico SET ")
                .AppendFormat("{0} = {1}, ", "Anotacao_ContServ", "@P1")
                .AppendFormat("{0} = {1}, ", "CodResp_ContServ", RegistroControleServico.Parameters.CodResp_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "Responsavel_ContServ", RegistroControleServico.Parameters.Responsavel_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "Aprovado_ContServ", RegistroControleServico.Parameters.Aprovado_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "DtFechar_ContServ", RegistroControleServico.Parameters.DtFechar_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "DtAbertura_ContServ", RegistroControleServico.Parameters.DtAbertura_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "LocalRegistro_ContServ", RegistroControleServico.Parameters.LocalRegistro_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "UsrAlt_ContServ", RegistroControleServico.Parameters.UsrAlt_ContServ.Name)
                .AppendFormat("{0} = {1}  ", "DtAlt_ContServ", RegistroControleServico.Parameters.DtAlt_ContServ.Name)
                .Append(" WHERE ")
                ' All four key fields must match, so an info object whose number, service, company
                ' or project differs from the stored row updates nothing.
                .AppendFormat("{0} = {1} AND ", "Num_ContServ", RegistroControleServico.Parameters.Num_ContServ.Name)
                .AppendFormat("{0} = {1} AND ", "CodServico_ContServ", RegistroControleServico.Parameters.CodServico_ContServ.Name)
                .AppendFormat("{0} = {1} AND ", "Emp_ContServ", RegistroControleServico.Parameters.Emp_ContServ.Name)
                .AppendFormat("{0} = {1}  ", "Obra_ContServ", RegistroControleServico.Parameters.Obra_ContServ.Name)
            End With

            ' The RegistroControleServico object is only used to run the statement and is disposed
            ' right after.
            Using regCont As New RegistroControleServico
                regCont.ExecuteSql(sqlString.ToString, listParam, CommandTypeEnum.adCmdText, Nothing)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the stage of one FVS and stamps who changed it and when, leaving notes,
    ''' responsible and dates as they are. GravarFVS uses it for its default stage-only update. The
    ''' change date is Today, so its time part is midnight, unlike AtualizarStatusFVSServico, which
    ''' stores the current time.
    ''' </summary>
    Private Sub AlterarEstagioFVS(estagioFvsServico As EstagioFVS, usuarioLogado As String, regContServInfo As RegistroControleServicoInfo)
        Dim sqlString As New StringBuilder, listParam As New ListDictionary
        Try
            With listParam
                If estagioFvsServico = EstagioFVS.Aberto Then
                    .Add(RegistroControleServico.Parameters.Aprovado_ContServ, DBNull.Value)
                Else
                    .Add(RegistroControleServico.Parameters.Aprovado_ContServ, estagioFvsServico)
                End If
                .Add(RegistroControleServico.Parameters.UsrAlt_ContServ, usuarioLogado)
                .Add(RegistroControleServico.Parameters.DtAlt_ContServ, Today)
                .Add(RegistroControleServico.Parameters.Num_ContServ, regContServInfo.Num_ContServ)
                .Add(RegistroControleServico.Parameters.CodServico_ContServ, regContServInfo.CodServico_ContServ)
                .Add(RegistroControleServico.Parameters.Emp_ContServ, regContServInfo.Emp_ContServ)
                .Add(RegistroControleServico.Parameters.Obra_ContServ, regContServInfo.Obra_ContServ)
            End With

            With sqlString
                .Append("UPDATE RegistroControleServico SET ")
                .AppendFormat("{0} = {1}, ", "Aprovado_ContServ", RegistroControleServico.Parameters.Aprovado_ContServ.Name)
                .AppendFormat("{0} = {1}, ", "UsrAlt_ContServ", RegistroControleServico.Parameters.UsrAlt_ContServ.Name)
                .AppendFormat("{0} = {1}  ", "DtAlt_ContServ", RegistroControleServico.Parameters.DtAlt_ContServ.Name)
                .Append(" WHERE ")
                .AppendFormat("{0} = {1} AND ", "Num_ContServ", RegistroControleServico.Parameters.Num_ContServ.Name)
                .AppendFormat("{0} = {1} AND ", "CodServico_ContServ", RegistroControleServico.Parameters.CodServico_ContServ.Name)
                .AppendFormat("{0} = {1} AND ", "Emp_ContServ", RegistroControleServico.Parameters.Emp_ContServ.Name)
                .AppendFormat("{0} = {1}  ", "Obra_ContServ", RegistroControleServico.Parameters.Obra_ContServ.Name)
            End With

            Using regCont As New RegistroControleServico
                regCont.ExecuteSql(sqlString.ToString, listParam, CommandTypeEnum.adCmdText, Nothing)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Origem_ContServ on one FVS at service level. Passing an empty string is how
    ''' AlterarOrigemPorNivelFVSPosAplicacaoDeQuestionario clears it.
    ''' </summary>
    Private Sub AlterarOrigemFVS(numContServ As Integer, codServico As String, obra As String, empresa As Int16, origem As String)
        Dim listParam As New ListDictionary, sqlString As New StringBuilder
        Try
            With listParam
                .Add(RegistroControleServico.Parameters.Origem_ContServ, origem)
                .Add(RegistroControleServico.Parameters.Num_ContServ, numContServ)
                .Add(RegistroControleServico.Parameters.CodServico_ContServ, codServico)
                .Add(RegistroControleServico.Parameters.Obra_ContServ, obra)
                .Add(RegistroControleServico.Parameters.Emp_ContServ, empresa)
            End With

            With sqlString
                .Append("UPDATE RegistroControleServico SET ")
                .AppendFormat("{0} = {1} ", "Origem_ContServ", RegistroControleServico.Parameters.Origem_ContServ.Name)
                .Append("WHERE ")
                .AppendFormat("{0} = {1} AND ", "Num_ContServ", RegistroControleServico.Parameters.Num_ContServ.Name)
                .AppendFormat("{0} = {1} AND ", "CodServico_ContServ", RegistroControleServico.Parameters.CodServico_ContServ.Name)
                .AppendFormat("{0} = {1} AND ", "Obra_ContServ", RegistroControleServico.Parameters.Obra_ContServ.Name)
                .AppendFormat("{0} = {1} ", "Emp_ContServ", RegistroControleServico.Parameters.Emp_ContServ.Name)
            End With

            Using regCont As New RegistroControleServico
                regCont.ExecuteSql(sqlString.ToString, listParam, CommandTypeEnum.adCmdText, Nothing)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sends an origin change to the table for the given level: the service row here, or the unit
    ''' and unit-structure rows through GerFVSUnidadeEstrutura. produto and numPer are used only by
    ''' the unit and structure branches, and sequencia only by the structure branch.
    ''' </summary>
    Public Sub AlterarOrigemPorNivelFVS(nivelAplFVS As NivelFVS, numContServ As Integer, codServico As String, obra As String, empresa As Int16, origem As String,
                                        Optional produto As Integer = 0, Optional numPer As Integer = 0, Optional sequencia As String = Nothing)
        Try
            Select Case nivelAplFVS

                Case NivelFVS.Servico

                    AlterarOrigemFVS(numContServ, codServico, obra, empresa, origem)

                Case NivelFVS.Unidade

                    ' A new GerFVSUnidadeEstrutura is created and disposed for this single update.
                    Using regFVSUnidEst As New GerFVSUnidadeEstrutura
                        regFVSUnidEst.AlterarOrigemFVSUnidade(numContServ, codServico, obra, empresa, origem, produto, numPer)
                    End Using

                Case NivelFVS.Estrutura

                    Using regFVSUnidEst As New GerFVSUnidadeEstrutura
                        regFVSUnidEst.AlterarOrigemFVSUnidadeEstrutura(numContServ, codServico, obra, empresa, origem, produto, numPer, sequencia)
                    End Using

            End Select

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets origins after a questionnaire has been applied, putting the origin on the level that
    ''' has answered questionnaire data. For a service-level FVS, the origin is written only when a
    ''' service questionnaire exists; otherwise nothing changes. For unit or structure level, the
    ''' service origin is always cleared first. The level origin is then set to origem when that
    ''' level has a questionnaire, or cleared to an empty string when it has none.
    ''' </summary>
    Public Sub AlterarOrigemPorNivelFVSPosAplicacaoDeQuestionario(nivelAplicFVS As NivelFVS, empresa As Int16, obra As String, codServico As String, numContServ As Integer, origem As String,
                                                                 Optional produto As Integer = 0, Optional numPer As Integer = 0, Optional sequencia As String = Nothing)
        Dim origemNivel As String = String.Empty
        Try
            Select Case nivelAplicFVS

                Case NivelFVS.Servico

                    If FvsPossuiQuestionarioVinculado(NivelFVS.Servico, empresa, obra, codServico, numContServ) Then
                        AlterarOrigemPorNivelFVS(NivelFVS.Servico, numContServ, codServico, obra, empresa, origem)
                    End If

                Case NivelFVS.Unidade, NivelFVS.Estrutura

                    If FvsPossuiQuestionarioVinculado(nivelAplicFVS, empresa, obra, codServico, numContServ, produto, numPer, sequencia) Then
                        origemNivel = origem
                    End If

                    ' Clearing the service origin before writing the level origin takes the key
                    ' off the service row. GerarSqlParaConsultarFVS prefers the structure origin,
                    ' then the unit origin, then the service origin, so a non-empty level origin
                    ' is what it reports.
                    AlterarOrigemPorNivelFVS(NivelFVS.Servico, numContServ, codServico, obra, empresa, String.Empty)
                    AlterarOrigemPorNivelFVS(nivelAplicFVS, numContServ, codServico, obra, empresa, origemNivel, produto, numPer, sequencia)

            End Select

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Entry point for saving an FVS. Permission is checked first, and a refusal is returned
    ''' untouched. An insert stores the new number in ValorRetorno. An update returns the existing
    ''' number and, by default, changes only the stage through AlterarEstagioFVS; when
    ''' alteraSomenteEstagioFVS is False it changes all editable fields through AlterarFVS. The
    ''' approval rules live in PodeGravarFVS, which AprovarServico runs before calling this method.
    ''' </summary>
    Public Function GravarFVS(acaoReg As Enumeradores.AcaoRegistro, regContServInfo As RegistroControleServicoInfo, usuarioLogado As String,
                              Optional validaPermInclusao As Boolean = True, Optional alteraSomenteEstagioFVS As Boolean = True) As ValidadeFVS
        ' The default result is valid with no message. An action other than insert or update that
        ' gets past the permission check is therefore reported as valid with nothing written.
        Dim resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Try
            resultado = TemPermissaoParaGravarFVS(acaoReg, regContServInfo, validaPermInclusao, usuarioLogado)

            If resultado.FVSValida = False Then
                Return resultado
            End If

            Select Case acaoReg

                Case Enumeradores.AcaoRegistro.Inserir

                    resultado.ValorRetorno = InserirFVS(regContServInfo)

                Case Enumeradores.AcaoRegistro.Alterar

                    resultado.ValorRetorno = regContServInfo.Num_ContServ

                    If alteraSomenteEstagioFVS Then
                        ' Aprovado_ContServ is passed as the EstagioFVS to set, so an info object
                        ' holding 3 ends up as NULL in the table.
                        AlterarEstagioFVS(regContServInfo.Aprovado_ContServ, usuarioLogado, regContServInfo)
                    Else
                        AlterarFVS(regContServInfo)
                    End If

            End Select

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one FVS by its primary key, with the arguments in the order service, company, number,
    ''' project. Several checks in this class read RowCount on the returned object to tell whether
    ''' the FVS exists.
    ''' </summary>
    Public Function ConsultarFVSPorChave(strCodServico As String, shCodEmpresa As Int16, intNumContServ As Integer, strCodObra As String) As RegistroControleServico
        Try
            Using regCL As New RegistroControleServico

                regCL.LoadByPrimaryKey(strCodServico, shCodEmpresa, intNumContServ, strCodObra)
                Return regCL
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads FVS rows matching the four key fields together with the composition description.
    ''' Composicoes is joined on Cod_comp so Descr_comp comes back as an extra column, and a row
    ''' without a matching composition is dropped by the inner join.
    ''' </summary>
    Public Function ConsultarFVSPorChaveComDescricao(intNumContServ As Integer, strCodServico As String, strCodObra As String, shCodEmpresa As Int16) As RegistroControleServico

        Dim regCL As New RegistroControleServico
        Try
            With regCL
                .Joins.Add("Composicoes", DAL.JoinParameter.enumJoinType.INNERJOIN)
                .Joins("Composicoes").CodServico_ContServ.JoinColumn = "Cod_comp"
                .Joins("Composicoes").AddResultColumn("Descr_comp")
                .Where.Num_ContServ.Value = intNumContServ
                .Where.CodServico_ContServ.Value = strCodServico
                .Where.Obra_ContServ.Value = strCodObra
                .Where.Emp_ContServ.Value = shCodEmpresa
                .Query.Load(WhereParameter.Conj.AndSql)
                Return regCL
            End With

        Catch ex As Exception
            Throw ex
        Finally
            If regCL IsNot Nothing Then
                regCL = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Loads all unit rows of one FVS, matched on number, service, project and company.
    ''' ExisteUnidadeEstruturaParaFVS only reads its RowCount.
    ''' </summary>
    Public Function ConsultarUnidadePorFVS(intNumContServ As Integer, strCodServ As String, strCodObra As String, shCodEmpresa As Int16) As FVSUnidade
        Try
            Using _FVSUnidade As New FVSUnidade
                With _FVSUnidade
                    .Where.NumContServ_FvsUn.Value = intNumContServ
                    .Where.CodServico_FvsUn.Value = strCodServ
                    .Where.Obra_FvsUn.Value = strCodObra
                    .Where.Empresa_FvsUn.Value = shCodEmpresa
                    .Query.Load(WhereParameter.Conj.AndSql)
                    Return _FVSUnidade
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Does the same lookup for the unit-structure rows of one FVS.
    ''' </summary>
    Public Function ConsultarUnidadeEstruturaPorFVS(intNumContServ As Integer, strCodServ As String, strCodObra As String, shCodEmpresa As Int16) As FVSUnidadeEstrutura
        Try
            Using _FVSUnidadeEstrutura As New FVSUnidadeEstrutura
                With _FVSUnidadeEstrutura
                    .Where.NumContServ_FvsUnEst.Value = intNumContServ
                    .Where.CodServico_FvsUnEst.Value = strCodServ
                    .Where.Obra_FvsUnEst.Value = strCodObra
                    .Where.Empresa_FvsUnEst.Value = shCodEmpresa
                    .Query.Load(WhereParameter.Conj.AndSql)
                    Return _FVSUnidadeEstrutura
                End With
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the FVS has at least one unit row or one structure row. Both lookups run
    ''' on every call, even when the first one already finds rows.
    ''' </summary>
    Public Function ExisteUnidadeEstruturaParaFVS(intNumContServ As Integer, strCodServ As String, strCodObra As String, shCodEmpresa As Int16) As Boolean
        Dim _FVSUnidade As New FVSUnidade, _FVSUnidadeEstrutura As New FVSUnidadeEstrutura
        Try
            Dim retorno As Boolean = False

            _FVSUnidade = ConsultarUnidadePorFVS(intNumContServ, strCodServ, strCodObra, shCodEmpresa)
            _FVSUnidadeEstrutura = ConsultarUnidadeEstruturaPorFVS(intNumContServ, strCodServ, strCodObra, shCodEmpresa)

            If _FVSUnidade.RowCount > 0 Or _FVSUnidadeEstrutura.RowCount > 0 Then
                retorno = True
            End If

            Return retorno
        Catch ex As Exception
            Throw ex
        Finally
            If _FVSUnidade IsNot Nothing Then
                _FVSUnidade = Nothing
            End If
            If _FVSUnidadeEstrutura IsNot Nothing Then
                _FVSUnidadeEstrutura = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no FVS uses the given service, and False otherwise. The search can be
    ''' narrowed by company and project together, by origin, and by raw SQL in complementoWhere. The
    ''' LEFT JOIN to the TabFVS subquery exposes unit and structure columns, such as ESTAGIO or
    ''' Origem_FvsUnEst, that complementoWhere can filter on.
    ''' </summary>
    Public Function PodeExcluirServicoFVS(codServico As String, Optional empresa As Int16 = 0, Optional obra As String = Nothing, Optional origem As String = Nothing, Optional complementoWhere As String = Nothing) As Boolean
        Dim sqlString As New StringBuilder, listParam As New ListDictionary, rst As New UAUrecordset

        Try
            listParam.Add(RegistroControleServico.Parameters.CodServico_ContServ, codServico)

            With sqlString
                .AppendFormat("SELECT {0} ", "Num_ContServ")
                .Append("FROM RegistroControleServico ")
                .Append("INNER JOIN Empresas  ON RegistroControleServico.Emp_ContServ = Empresas.codigo_emp  ")
                .Append("INNER JOIN Obras ON Cod_Obr = Obra_ContServ AND Empresa_Obr = Emp_ContServ ")
                .Append("INNER JOIN COMPOSICOES ON Cod_comp = CodServico_ContServ ")
                .Append(" LEFT JOIN (  SELECT FVSUnidade.*, Cod_obe, DESCRICAO_PSC, UNIDADE_PSC, IDENTIFICADOR_UNID,  ")
                .Append("Sequencia_FvsUnEst, Tipo_FvsUnEst, CodItem_FvsUnEst, Anexos_FvsUnEst, UsrAlt_FvsUnEst, DataAlt_FvsUnEst,  ")
                .Append("CASE Tipo_FvsUnEst WHEN 0 THEN 'NÍVEL' ELSE 'ITEM' END TIPO_EST,  ")
                .Append("DESC_CGER AS DESCRICAO, Origem_FvsUnEst, Aprovada_FvsUnEst, UsrAprov_FvsUnEst, DataAprov_FvsUnEst,  ")
                .Append("CASE WHEN Sequencia_FvsUnEst IS NULL THEN Aprovada_FvsUn ELSE Aprovada_FvsUnEst END ESTAGIO ")
                .Append("           From FVSUnidade ")
                .Append("           INNER JOIN UnidadePer ON EMPRESA_UNID = Empresa_FvsUn AND OBRA_UNID = Obra_FvsUn AND PROD_UNID = Prod_FvsUn AND ")
                .Append("NumPer_unid = NumPer_FvsUn ")
                .Append("           LEFT JOIN ObraBlocoEtapa ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid  AND ")
                .Append("ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid  AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid ")
                .Append("           INNER JOIN PRDSRV ON NumProd_psc = Prod_FvsUn ")
                .Append("           LEFT JOIN FVSUnidadeEstrutura  ON Empresa_FvsUn = Empresa_FvsUnEst  AND Obra_FvsUn = Obra_FvsUnEst  AND ")
                .Append("CodServico_FvsUn = CodServico_FvsUnEst  AND NumContServ_FvsUn = NumContServ_FvsUnEst  AND Prod_FvsUn = Prod_FvsUnEst  AND NumPer_FvsUn = NumPer_FvsUnEst ")
                .Append("           LEFT JOIN ITENSDEESTRUTURA ON CodItem_FvsUnEst = CODIGO_CGER  ) AS TabFVS ON Num_ContServ = NumContServ_FvsUn ")
                .Append("    AND CodServico_ContServ = CodServico_FvsUn ")
                .Append("    AND Emp_ContServ = Empresa_FvsUn ")
                .Append("    AND Obra_ContServ = Obra_FvsUn ")
                .AppendFormat(" WHERE CodServico_ContServ = {0}  ", RegistroControleServico.Parameters.CodServico_ContServ.Name)
                ' complementoWhere is pasted right after the first condition, so it must start
                ' with AND or OR. Nothing appends nothing.
                .Append(complementoWhere)

                ' Company and project filter only together: a company without a project, or a
                ' project with company 0, leaves both out.
                If (empresa <> 0) AndAlso (Not String.IsNullOrEmpty(obra)) Then
                    listParam.Add(RegistroControleServico.Parameters.Emp_ContServ, empresa)
                    listParam.Add(RegistroControleServico.Parameters.Obra_ContServ, obra)
                    .AppendFormat("   AND (Emp_ContServ = {0} AND Obra_ContServ = {1}) ", RegistroControleServico.Parameters.Emp_ContServ.Name, RegistroControleServico.Parameters.Obra_ContServ.Name)
                End If

                If Not String.IsNullOrEmpty(origem) Then
                    listParam.Add(RegistroControleServico.Parameters.Origem_ContServ, origem)
                    .AppendFormat("   AND Origem_ContServ = {0}", RegistroControleServico.Parameters.Origem_ContServ.Name)
                End If

            End With

            Using regCont As New RegistroControleServico
                rst = regCont.LoadSqlRecordset(sqlString.ToString, listParam, CommandTypeEnum.adCmdText)
            End Using
            ' Any row at all means the service is in use; the returned numbers themselves are not
            ' read.
            If rst.RecordCount = 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        Finally
            If sqlString IsNot Nothing Then
                sqlString = Nothing
            End If
            If listParam IsNot Nothing Then
                listParam = Nothing
            End If
            If rst IsNot Nothing Then
                rst = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds, but does not run, the SELECT used to list FVSs, and returns it as SQL text.
    ''' tpConsFvs picks the column set and joins, and montaWhere decides whether filters are
    ''' applied. Each optional argument adds its condition only when it is given. Text values are
    ''' escaped with TratarTextoSql, and stage lists are rebuilt as integers by ListaInteirosSql
    ''' before being inlined. ConsultarFVSPorEmpresaObraServico runs the text this method returns.
    ''' </summary>
    Public Function GerarSqlParaConsultarFVS(tpConsFvs As TipoConsultaFVS, montaWhere As Boolean, Optional empresaObra As String = Nothing,
                                             Optional codServico As String = Nothing, Optional numContServico As Integer = 0,
                                             Optional dataAberturaInicial As Date = Nothing, Optional dataAberturaFinal As Date = Nothing,
                                             Optional estagioServico As String = Nothing, Optional estagioPersonalizacao As String = Nothing,
                                             Optional chaveOrigem As String = Nothing, Optional montaFvsEmAberto As Boolean = False,
                                             Optional estagioServicoAberto As Boolean = False,
                                             Optional contrato As Integer = 0, Optional itemContrato As Int16 = 0,
                                             Optional sequenciaEstrutura As String = Nothing, Optional codItemEstrutura As String = Nothing) As String
        Dim sqlStringWhereFvsEmAberto As New StringBuilder, sqlString As New StringBuilder
        Try
            Dim condEst As String
            With sqlString
                Select Case tpConsFvs
                    Case TipoConsultaFVS.Servico, TipoConsultaFVS.Personalizacao
                        ' Both query types start with company, project and composition
                        ' descriptions plus every FVS column; Crite_Comp comes from the
                        ' composition table.
                        .Append("  SELECT Empresas.Desc_emp, Descr_Obr, RegistroControleServico.*, Descr_comp, Crite_Comp  ")

                        'Se for pesquisa para todos os tipos de origens ler os campos destas tabelas
                        If tpConsFvs = TipoConsultaFVS.Personalizacao Then

                            ' Origem picks the most specific origin present: the structure origin,
                            ' then the unit origin, then the service origin. For a row whose
                            ' structure origin is 'X', Origem is 'X' even if the FVS itself has
                            ' another origin.
                            .Append(", TabFvs.*, Cod_obe ")
                            .Append(", CASE ")
                            .Append("   WHEN Origem_FvsUnEst IS NOT NULL THEN Origem_FvsUnEst")
                            .Append("   ELSE ")
                            .Append("      CASE WHEN Origem_FvsUn IS NOT NULL THEN Origem_FvsUn")
                            .Append("      ELSE Origem_ContServ")
                            .Append("      END ")
                            .Append(" END AS Origem ")
                            ' Aprov_Un follows the unit approval (1 or 0) only on rows of
                            ' structure type 0, which TIPO_EST labels NÍVEL and which also covers
                            ' units without structures because the subquery turns a missing type
                            ' into 0. Every other row gets NULL.
                            .Append(", CASE WHEN Aprovada_FvsUn = 1 AND TabFVS.Tipo_FvsUnEst = 0 THEN 1 ELSE ")
                            .Append("  CASE WHEN Aprovada_FvsUn = 0 AND TabFVS.Tipo_FvsUnEst = 0 then 0 else null End END AS Aprov_Un ")

                        Else

                            .Append(", Origem_ContServ AS Origem ")

                        End If

                        .Append(" FROM RegistroControleServico ")
                        .Append(" INNER JOIN Empresas ON RegistroControleServico.Emp_ContServ = Empresas.codigo_emp ")
                        .Append(" INNER JOIN Obras ON Cod_Obr = Obra_ContServ AND Empresa_Obr = Emp_ContServ ")
                        .Append(" INNER JOIN COMPOSICOES ON Cod_comp = CodServico_ContServ ")
                        ' The LEFT JOIN keeps compositions that have no COMPOSICOESSGQ row.
                        .Append(" LEFT JOIN COMPOSICOESSGQ ON COMPOSICOESSGQ.codComp_comp = COMPOSICOES.Cod_comp ")

                        If tpConsFvs = TipoConsultaFVS.Personalizacao Then
                            ' The INNER JOIN to this derived table makes Personalizacao return
                            ' only FVSs that have unit rows, with one row per unit or per
                            ' structure of a unit.
                            .Append(" INNER JOIN ( ")
                            .Append("           SELECT Empresa_FvsUn, Obra_FvsUn, CodServico_FvsUn, NumContServ_FvsUn, Prod_FvsUn, NumPer_FvsUn, ")
                            ' When a unit has no structure, the unit's own attachments are shown,
                            ' and missing approvals read as 0.
                            .Append("                 CASE WHEN CodItem_FvsUnEst IS NULL THEN Anexos_FvsUn ELSE Anexos_FvsUnEst END AS Anexos_FvsUnEst , UsrAlt_FvsUn, ")
                            .Append("                 DataAlt_FvsUn, Origem_FvsUn, COALESCE(Aprovada_FvsUn, 0) AS Aprovada_FvsUn, UsrAprov_FvsUn, DataAprov_FvsUn , Cod_obe, ")
                            .Append("                 DESCRICAO_PSC, UNIDADE_PSC, IDENTIFICADOR_UNID, Sequencia_FvsUnEst, COALESCE(Tipo_FvsUnEst, 0) * 1 AS Tipo_FvsUnEst, ")
                            .Append("                 CodItem_FvsUnEst, UsrAlt_FvsUnEst, DataAlt_FvsUnEst, CASE Tipo_FvsUnEst WHEN 0 THEN 'NÍVEL' ELSE 'ITEM' END TIPO_EST, ")
                            .Append("                 DESC_CGER AS DESCRICAO, Origem_FvsUnEst, CASE WHEN Tipo_FvsUnEst = 0 THEN NULL ELSE Aprovada_FvsUnEst END AS Aprovada_FvsUnEst, UsrAprov_FvsUnEst, DataAprov_FvsUnEst, ")
                            ' ESTAGIO is the structure's approval when the row has a structure
                            ' sequence, and the unit's approval otherwise; estagioPersonalizacao
                            ' filters on this column. Example: a unit approved with 1 whose
                            ' structure has 0 gives ESTAGIO 0 on that structure row.
                            .Append("                 CASE WHEN Sequencia_FvsUnEst IS NULL THEN COALESCE(Aprovada_FvsUn , 0)  ELSE COALESCE(Aprovada_FvsUnEst, 0)  END ESTAGIO ")
                            .Append("           FROM FVSUnidade ")
                            .Append("           INNER JOIN UnidadePer ON EMPRESA_UNID = Empresa_FvsUn AND OBRA_UNID = Obra_FvsUn AND PROD_UNID = Prod_FvsUn AND NumPer_unid = NumPer_FvsUn ")
                            .Append("           LEFT JOIN ObraBlocoEtapa ON  ObraBlocoEtapa.Empresa_obe = UnidadePer.Empresa_unid  AND ObraBlocoEtapa.Obra_obe = UnidadePer.Obra_unid  AND ObraBlocoEtapa.Num_obe = UnidadePer.NumObe_unid  ")
                            .Append("           INNER JOIN PRDSRV ON NumProd_psc = Prod_FvsUn ")
                            .Append("           LEFT JOIN FVSUnidadeEstrutura ON Empresa_FvsUn = Empresa_FvsUnEst ")
                            .Append("              AND Obra_FvsUn = Obra_FvsUnEst ")
                            .Append("              AND CodServico_FvsUn = CodServico_FvsUnEst ")
                            .Append("              AND NumContServ_FvsUn = NumContServ_FvsUnEst ")
                            .Append("              AND Prod_FvsUn = Prod_FvsUnEst ")
                            .Append("              AND NumPer_FvsUn = NumPer_FvsUnEst ")
                            .Append("           LEFT JOIN ITENSDEESTRUTURA ON CodItem_FvsUnEst = CODIGO_CGER ")
                            .Append("           ) AS TabFVS ")
                            .Append("     ON Num_ContServ = NumContServ_FvsUn ")
                            .Append("     AND CodServico_ContServ = CodServico_FvsUn ")
                            .Append("     AND Emp_ContServ = Empresa_FvsUn ")
                            .Append("     AND Obra_ContServ = Obra_FvsUn ")

                            ' In open-only mode, this extra join keeps only unit/structure rows
                            ' that meet three conditions. They must be unapproved at both unit and
                            ' structure level, have no origin at either level, and belong to one
                            ' of the company|project pairs in empresaObra.
                            If montaFvsEmAberto Then
                                .Append(" INNER JOIN  (")
                                .Append("             SELECT  TABFVS1.Empresa_FvsUn, TABFVS1.Obra_FvsUn, TABFVS1.CodServico_FvsUn, TABFVS1.NumContServ_FvsUn, TABFVS1.Prod_FvsUn, TABFVS1.NumPer_FvsUn, FVSEST1.Sequencia_FvsUnEst")
                                .Append("             FROM FVSUnidade AS TABFVS1")
                                .Append("             LEFT JOIN FVSUnidadeEstrutura AS FVSEST1")
                                .Append("               ON  TABFVS1.Empresa_FvsUn = FVSEST1.Empresa_FvsUnEst")
                                .Append("               AND TABFVS1.Obra_FvsUn = FVSEST1.Obra_FvsUnEst")
                                .Append("               AND TABFVS1.CodServico_FvsUn = FVSEST1.CodServico_FvsUnEst")
                                .Append("               AND TABFVS1.NumContServ_FvsUn = FVSEST1.NumContServ_FvsUnEst")
                                .Append("               AND TABFVS1.Prod_FvsUn = FVSEST1.Prod_FvsUnEst")
                                .Append("               AND TABFVS1.NumPer_FvsUn = FVSEST1.NumPer_FvsUnEst")
                                ' empresaObra is a comma-separated list of company|project pairs
                                ' handed to fn_listempobr, for example '3|OB1,3|OB2'. Rows are
                                ' matched against the function's empresa and obra columns.
                                .AppendFormat("         WHERE EXISTS (SELECT * FROM fn_listempobr('{0}',',') WHERE Empresa_FvsUn = empresa AND Obra_FvsUn = obra)", TratarTextoSql(empresaObra))
                                .Append("               AND (")
                                .Append("                   COALESCE(TABFVS1.Aprovada_FvsUn, 0) = 0")
                                .Append("                   AND COALESCE(FVSEST1.Aprovada_FvsUnEst, 0) = 0")
                                .Append("               )")
                                .Append("               AND (COALESCE(TABFVS1.Origem_FvsUn, '') = '' AND COALESCE(FVSEST1.Origem_FvsUnEst, '') = '')")
                                .Append("             ) AS TAB ")
                                .Append("             ON TAB.NumContServ_FvsUn = TabFVS.NumContServ_FvsUn")
                                .Append("             AND TAB.Empresa_FvsUn = TabFVS.Empresa_FvsUn")
                                .Append("             AND TAB.Obra_FvsUn = TabFVS.Obra_FvsUn")
                                .Append("             AND TAB.CodServico_FvsUn = TabFVS.CodServico_FvsUn")
                                .Append("             AND TAB.NumContServ_FvsUn = TabFVS.NumContServ_FvsUn")
                                .Append("             AND TAB.Prod_FvsUn = TabFVS.Prod_FvsUn")
                                .Append("             AND TAB.NumPer_FvsUn = TabFVS.NumPer_FvsUn")
                                ' COALESCE on both sides lets unit rows without structures (NULL
                                ' sequence) match each other, which a plain = would not do.
                                .Append("             AND COALESCE(TAB.Sequencia_FvsUnEst, '') = COALESCE(TabFVS.Sequencia_FvsUnEst, '')")
                            End If

                        End If

                End Select

                ' When montaWhere is False no filter is built and WHERE 0=1 is added, so the query
                ' returns its columns with no rows.
                If montaWhere Then

                    ' The company|project list is applied as an inner join rather than a WHERE
                    ' condition, which lets the WHERE built below start empty.
                    .AppendFormat(" INNER JOIN (SELECT * FROM fn_listempobr('{0}',',')) AS EmpObras ON Emp_ContServ = EmpObras.empresa AND Obra_ContServ = EmpObras.obra", TratarTextoSql(empresaObra))

                    ' The contract filter joins EstruturaContrato through TabFVS columns, so it
                    ' only works with Personalizacao, where TabFVS exists.
                    If itemContrato <> 0 Then
                        ' A dotted sequence also matches its parent. '01.02' gives the list '01',
                        ' '01.02', and '01' gives just '01'. Only the text before the first dot
                        ' counts as the parent, so '01.02.03' yields '01', '01.02.03'.
                        If InStr(sequenciaEstrutura, ".") > 0 Then
                            condEst = "'" & TratarTextoSql(Mid(sequenciaEstrutura, 1, InStr(sequenciaEstrutura, ".") - 1)) & "', '" & TratarTextoSql(sequenciaEstrutura) & "'"
                        Else
                            condEst = "'" & TratarTextoSql(sequenciaEstrutura) & "'"
                        End If

                        .AppendFormat(" INNER  JOIN EstruturaContrato ON Empresa_Est = TabFVS.Empresa_FvSun")
                        .AppendFormat(" AND Contrato_est = {0} ", contrato)
                        .AppendFormat(" AND Item_est = {0}  ", itemContrato)
                        .AppendFormat(" AND Sequencia_est IN (" & condEst & ")")
                        .AppendFormat(" And Sequencia_est = TabFVS.Sequencia_FVSUNEST")
                        .AppendFormat(" And CodItem_est = TabFVS.CodItem_FvsUnEst")

                    End If


                    ' Each condition below ends with ' AND ' so that the next one can follow it;
                    ' the trailing keyword is trimmed once the list is complete.
                    .Append("  WHERE ")

                    If Not String.IsNullOrEmpty(codServico) Then
                        .AppendFormat(" CodServico_ContServ = '{0}' AND ", TratarTextoSql(codServico))
                    End If

                    ' numContServico is an Integer, so Nothing means 0, and the FVS number filter
                    ' is added only for a non-zero number.
                    If numContServico <> Nothing Then
                        .AppendFormat(" Num_ContServ = {0} AND ", numContServico)
                    End If

                    ' The date range is used only when both ends are real dates. The same three
                    ' empty-date values as in AlterarFVS count as unset, and a single bound on its
                    ' own is ignored.
                    If dataAberturaInicial <> Date.MinValue AndAlso dataAberturaInicial <> CDate("#12:00:00 AM#") AndAlso dataAberturaInicial <> #12/30/1899# AndAlso
                       dataAberturaFinal <> Date.MinValue AndAlso dataAberturaFinal <> CDate("#12:00:00 AM#") AndAlso dataAberturaFinal <> #12/30/1899# Then
                        ' The bounds are written as month/day/year text, and BETWEEN includes both
                        ' ends.
                        .AppendFormat(" DtAbertura_ContServ BETWEEN '{0}' AND '{1}' AND ", dataAberturaInicial.ToString("MM/dd/yyyy"), dataAberturaFinal.ToString("MM/dd/yyyy"))
                    End If

                    ' The listed stages and the open stage are OR-ed inside one pair of brackets
                    ' so that together they form a single AND term. Example: estagioServico '0,2'
                    ' with estagioServicoAberto True gives ( Aprovado_ContServ IN (0,2) OR
                    ' Aprovado_ContServ IS NULL ) AND.
                    If (Not String.IsNullOrEmpty(estagioServico)) OrElse (estagioServicoAberto) Then
                        .Append(" ( ")
                        If Not String.IsNullOrEmpty(estagioServico) Then
                            .AppendFormat(" Aprovado_ContServ IN ({0}) ", ListaInteirosSql(estagioServico))
                        End If
                        If (estagioServicoAberto) Then
                            If Not String.IsNullOrEmpty(estagioServico) Then
                                .Append(" OR ")
                            End If
                            .Append(" Aprovado_ContServ IS NULL ")
                        End If
                        .Append(" ) AND ")
                    End If

                    Select Case tpConsFvs

                        Case TipoConsultaFVS.Personalizacao

                            ' The origin key is matched at structure, unit or service level, so a
                            ' key set at any of the three levels finds the FVS.
                            If Not String.IsNullOrEmpty(chaveOrigem) Then
                                .AppendFormat("  ( (Origem_FvsUn = '{0}') OR (Origem_FvsUnEst = '{0}') OR (RegistroControleServico.Origem_ContServ = '{0}') ) AND ", TratarTextoSql(chaveOrigem))
                            End If

                            If Not String.IsNullOrEmpty(estagioPersonalizacao) Then
                                .AppendFormat(" ( Estagio IN ({0}) ) AND ", ListaInteirosSql(estagioPersonalizacao))
                            End If

                            ' In open-only mode, each unit row is also tied to one FVS number. The
                            ' subquery picks, with TOP 1, an FVS of the same service and product
                            ' whose unit and structure rows are unapproved and have no origin, and
                            ' only unit rows of that FVS pass. codServico is inlined again here,
                            ' so with no service code the comparison is against an empty string.
                            If montaFvsEmAberto Then

                                sqlStringWhereFvsEmAberto.Clear()


                                With sqlStringWhereFvsEmAberto

                                    .Append("  TabFVS.NumContServ_FvsUn = ( ")
                                    .Append("   SELECT  TOP 1 Cont1.Num_ContServ ")
                                    .Append("                            FROM RegistroControleServico AS Cont1 ")
                                    .Append("                            INNER JOIN  ( ")
                                    .Append("                                      SELECT  TABFVS1.Aprovada_FvsUn, FVSEST1.Aprovada_FvsUnEst, TABFVS1.Empresa_FvsUn, TABFVS1.Obra_FvsUn, TABFVS1.CodServico_FvsUn, TABFVS1.NumContServ_FvsUn, TABFVS1.Prod_FvsUn, TABFVS1.NumPer_FvsUn, FVSEST1.Sequencia_FvsUnEst ")
                                    .Append("                                      FROM FVSUnidade AS TABFVS1 ")
                                    .Append("                                      LEFT JOIN FVSUnidadeEstrutura AS FVSEST1 ")
                                    .Append("                                        ON  TABFVS1.Empresa_FvsUn = FVSEST1.Empresa_FvsUnEst ")
                                    .Append("                                        AND TABFVS1.Obra_FvsUn = FVSEST1.Obra_FvsUnEst ")
                                    .Append("                                        AND TABFVS1.CodServico_FvsUn = FVSEST1.CodServico_FvsUnEst ")
                                    .Append("                                        AND TABFVS1.NumContServ_FvsUn = FVSEST1.NumContServ_FvsUnEst ")
                                    .Append("                                        AND TABFVS1.Prod_FvsUn = FVSEST1.Prod_FvsUnEst ")
                                    .Append("                                        AND TABFVS1.NumPer_FvsUn = FVSEST1.NumPer_FvsUnEst ")
                                    .AppendFormat("                                      WHERE (EXISTS (SELECT * FROM fn_listempobr('{0}',',') WHERE Empresa_FvsUn = empresa AND Obra_FvsUn = obra) ) ", TratarTextoSql(empresaObra))
                                    .Append("                                        AND ( ")
                                    .Append("                                           COALESCE(TABFVS1.Aprovada_FvsUn, 0) = 0 ")
                                    .Append("                                           AND COALESCE(FVSEST1.Aprovada_FvsUnEst, 0) = 0 ")
                                    .Append("                                           ) ")
                                    .Append("                                        AND (COALESCE(TABFVS1.Origem_FvsUn, '') = '' AND COALESCE(FVSEST1.Origem_FvsUnEst, '') = '') ")
                                    .Append("                                      ) AS TAB ")
                                    .Append("                                      ON TAB.NumContServ_FvsUn = Cont1.Num_ContServ ")
                                    .Append("                                      AND TAB.Empresa_FvsUn = Cont1.Emp_ContServ ")
                                    .Append("                                      AND TAB.Obra_FvsUn = Cont1.Obra_ContServ ")
                                    .Append("                                      AND TAB.CodServico_FvsUn = Cont1.CodServico_ContServ ")
                                    .AppendFormat("                            WHERE EXISTS (SELECT * FROM fn_listempobr('{0}',',') WHERE Empresa_FvsUn = empresa AND Obra_FvsUn = obra)  AND Cont1.CodServico_ContServ = '{1}'", TratarTextoSql(empresaObra), TratarTextoSql(codServico))
                                    .Append("                              AND ( ")
                                    .Append("                                  COALESCE(TAB.Aprovada_FvsUn, 0) = 0 ")
                                    .Append("                                  AND COALESCE(TAB.Aprovada_FvsUnEst, 0) = 0 ")
                                    ' The subquery is correlated with the outer
                                    ' RegistroControleServico and TabFVS rows, so the chosen FVS
                                    ' number depends on each outer row's service and product.
                                    .Append("                                 ) AND Cont1.CodServico_ContServ  = RegistroControleServico.CodServico_ContServ ")
                                    .Append("                                AND TabFVS.Prod_FvsUn = TAB.Prod_FvsUn ")
                                    .Append("                                AND TabFVS.NumContServ_FvsUn = TAB.NumContServ_FvsUn ")
                                    .Append("                            ) ")

                                End With

                                .Append(sqlStringWhereFvsEmAberto.ToString)

                            End If

                    End Select

                    ' Trims the dangling keyword. If no condition was added, the text ends in
                    ' 'WHERE ' and that word is removed; otherwise the last 'AND ' is removed.
                    ' Example: with only codServico 'ALV01' given, the text ends in
                    ' CodServico_ContServ = 'ALV01' after the trim. The open-only fragment ends
                    ' with ') ', so nothing is trimmed after it.
                    Dim auxString As String

                    auxString = sqlString.ToString

                    If auxString.EndsWith("WHERE ") Then
                        auxString = auxString.Remove(auxString.LastIndexOf("WHERE "), 6)
                    ElseIf auxString.EndsWith("AND ") Then
                        auxString = auxString.Remove(auxString.LastIndexOf("AND "), 4)
                    End If

                    ' The builder is refilled with the trimmed text so the ORDER BY below is
                    ' appended to the corrected query.
                    sqlString.Clear()
                    sqlString.Append(auxString)

                    ' Only the Servico query is ordered; Personalizacao rows come back in whatever
                    ' order the server returns.
                    If tpConsFvs = TipoConsultaFVS.Servico Then
                        .Append(" ORDER BY Emp_ContServ, Obra_ContServ, Num_ContServ ")
                    End If

                Else

                    .Append(" WHERE 0=1 ")

                End If

            End With

            Return sqlString.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the open FVSs of one company, project and service in Personalizacao form. It uses
    ''' open-only mode and is restricted to FVSs whose stored stage is NULL, and numeroFvs narrows
    ''' it to one FVS when non-zero. The company and project are passed as the single pair
    ''' 'empresa|obra', for example '3|OB1'.
    ''' </summary>
    Public Function ConsultarFVSPorEmpresaObraServico(empresa As Integer, obra As String, servico As String, Optional numeroFvs As Integer = 0) As DataTable
        Try

            Dim _Fvs As New GerFVS, regCL As New RegistroControleServico, sqlStringWhere As String

            ' The arguments are positional. The Nothing values leave the date range, stage lists
            ' and origin key unset, and the two True values switch on montaFvsEmAberto and
            ' estagioServicoAberto.
            sqlStringWhere = _Fvs.GerarSqlParaConsultarFVS(TipoConsultaFVS.Personalizacao, True, empresa & "|" & obra, servico, numeroFvs, Nothing, Nothing, Nothing, Nothing, Nothing, True, True)

            Return RetornaDataTable(regCL.LoadSqlRecordset(sqlStringWhere.ToString, Nothing, CommandTypeEnum.adCmdText))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists each responsible person who has FVSs, with how many, most used first. The inner join
    ''' to Pessoas drops FVSs whose CodResp_ContServ has no matching person, including those with no
    ''' responsible at all.
    ''' </summary>
    Public Function BuscarResponsaveisFVS() As DataTable
        Try

            Dim regCL As New RegistroControleServico, strSB As New StringBuilder

            With strSB

                .Append("SELECT rcs.CodResp_ContServ, rcs.Responsavel_ContServ, COUNT(*) AS Quantidade ")

                .Append("FROM RegistroControleServico AS rcs ")

                .Append("   INNER JOIN dbo.Pessoas AS p ")

                .Append("       ON p.cod_pes = rcs.CodResp_ContServ ")

                ' Grouping by code and name together means the same code stored with two different
                ' names shows up as two rows.
                .Append("GROUP BY rcs.CodResp_ContServ, rcs.Responsavel_ContServ ")

                .Append("HAVING COUNT(*) >= 1 ")

                .Append("ORDER BY Quantidade DESC ")

            End With

            Return RetornaDataTable(regCL.LoadSqlRecordset(strSB.ToString, Nothing, CommandTypeEnum.adCmdText))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text listing the services in PlanTotal for a company and project that also have
    ''' a COMPOSICOESSGQ entry, ordered by service code. Rows whose service is '-1' are excluded,
    ''' and the LEFT JOIN to PlanProd adds no column to the output.
    ''' </summary>
    Public Function GerarSqlParaConsultarComposicoesSGQ(empresa As Integer, obra As String) As String
        Dim sqlString As New StringBuilder
        Try
            With sqlString
                .Append("   SELECT Serv_plt, Descr_plt, Unid_plt ")
                .Append("   FROM   PlanTotal ")
                .Append("   LEFT JOIN PlanProd ON  PlanTotal.Empresa_plt = PlanProd.Empresa_ppl ")
                .Append("   AND PlanTotal.Obra_plt = PlanProd.Obra_ppl AND PlanTotal.Prod_plt = PlanProd.Prod_ppl AND PlanTotal.Contrato_plt = PlanProd.Contrato_ppl ")
                .Append("   INNER JOIN Composicoes ON  Cod_comp = Serv_plt ")
                .Append("   INNER JOIN ComposicoesSGQ	ON codComp_comp = Composicoes.Cod_comp ")
                .Append("   WHERE Serv_plt <> '-1' ")

                If Not String.IsNullOrEmpty(empresa) Then
                    .Append(" AND ")
                    .AppendFormat(" Empresa_plt = {0} ", empresa)

                End If

                ' An empty project leaves the project filter out.
                If Not String.IsNullOrEmpty(obra) Then
                    .AppendFormat(" AND Obra_plt = '{0}' ", TratarTextoSql(obra))

                End If

                .Append(" ORDER BY Serv_plt ")

            End With
            Return sqlString.ToString
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns SQL text for the detail view of FVSs of one service, shaped by the origin kind. The
    ''' column list, extra joins and WHERE are built in three separate builders and assembled at the
    ''' end, so each origin kind can add to all three. With no empresaObra the WHERE is 0 = 1, and
    ''' the query returns no rows.
    ''' </summary>
    Public Function GerarSqlParaConsultarDetalhesFVS(tpOrigemFVS As TipoOrigemFVS, empresaObra As String, codServico As String, numContServico As Integer, chaveOrigem As String, numContrato As Integer, codAcomp As Integer) As String
        Dim sqlString As New StringBuilder
        Dim fieldsString As New StringBuilder
        Dim joinString As New StringBuilder
        Dim whereString As New StringBuilder
        Try

            'SELECIONA FVS
            fieldsString.Append(" Empresas.Desc_emp, Descr_Obr, RegistroControleServico.*, Descr_comp")

            'WHERE DA FVS
            With whereString
                If Not String.IsNullOrEmpty(empresaObra) Then
                    .AppendFormat(" WHERE EXISTS (SELECT * FROM fn_listempobr('{0}',',') WHERE Emp_ContServ = empresa AND Obra_ContServ = obra)", TratarTextoSql(empresaObra))
                    .AppendFormat("   AND CodServico_ContServ = '{0}'", TratarTextoSql(codServico))
                    ' A zero or negative number means all FVS numbers of the service.
                    If numContServico > 0 Then
                        .AppendFormat(" AND Num_ContServ = {0}", numContServico)
                    End If

                    ' SGQ FVSs are not filtered by origin. Every other kind must carry chaveOrigem
                    ' at structure, unit or service level.
                    If tpOrigemFVS <> TipoOrigemFVS.SGQ Then
                        .Append("   AND (")
                        .AppendFormat("         (Origem_FvsUn = '{0}')", TratarTextoSql(chaveOrigem))
                        .Append("          OR")
                        .AppendFormat("         (Origem_FvsUnEst = '{0}')", TratarTextoSql(chaveOrigem))
                        .Append("          OR ")
                        .AppendFormat("         (RegistroControleServico.Origem_ContServ = '{0}')", TratarTextoSql(chaveOrigem))
                        .Append("       )")
                    End If
                Else
                    .Append(" WHERE 0 = 1")
                End If
            End With

            'JOINS

            Select Case tpOrigemFVS

                ' The follow-up filter is appended to the WHERE already built. If that WHERE is 0
                ' = 1, the result still has no rows, and the AND keeps the syntax valid.
                Case TipoOrigemFVS.AcompanhamentoContrato

                    fieldsString.Append(", AcompExecContrato.* ")

                    joinString.Append(" INNER JOIN AcompExecContrato ")
                    joinString.Append("    ON  AcompExecContrato.Empresa_aec = RegistroControleServico.Emp_ContServ ")
                    joinString.Append("    AND AcompExecContrato.Serv_aec = Composicoes.Cod_comp ")

                    whereString.AppendFormat(" AND AcompExecContrato.Contrato_aec = {0} AND Cod_AEC = {1} ", numContrato, codAcomp)

                ' Planning adds PlanServ rows for the same company, project and service with no
                ' extra filter, so an FVS may appear once per matching PlanServ row.
                Case TipoOrigemFVS.Planejamento

                    fieldsString.Append(", PlanServ.*")

                    joinString.Append(" INNER JOIN PlanServ ")
                    joinString.Append("    ON  PlanServ.Empresa_pls = RegistroControleServico.Emp_ContServ ")
                    joinString.Append("    AND PlanServ.Obra_pls = RegistroControleServico.Obra_ContServ ")
                    joinString.Append("    AND PlanServ.Serv_pls = Composicoes.Cod_comp ")

            End Select

            With sqlString
                .AppendFormat(" SELECT {0} FROM RegistroControleServico ", fieldsString.ToString)

                .Append(" INNER JOIN Empresas ")
                .Append("    ON  RegistroControleServico.Emp_ContServ = Empresas.codigo_emp ")

                .Append(" INNER JOIN Obras ")
                .Append("    ON  Cod_Obr = Obra_ContServ ")
                .Append("    AND Empresa_Obr = Emp_ContServ ")

                .Append(" INNER JOIN Composicoes ")
                .Append("    ON  Cod_comp = CodServico_ContServ ")

                ' The unit/structure rows are LEFT-joined so that an FVS without units still
                ' appears, while TABFVS columns let the origin filter look at unit and structure
                ' origins. An FVS with several units or structures returns one row for each.
                .Append(" LEFT JOIN (SELECT * FROM FVSUnidade ")
                .Append("              LEFT JOIN FVSUnidadeEstrutura ON FVSUnidade.Empresa_FvsUn = FVSUnidadeEstrutura.Empresa_FvsUnEst")
                .Append("             AND FVSUnidade.Obra_FvsUn = FVSUnidadeEstrutura.Obra_FvsUnEst")
                .Append("             AND FVSUnidade.CodServico_FvsUn = FVSUnidadeEstrutura.CodServico_FvsUnEst")
                .Append("             AND FVSUnidade.NumContServ_FvsUn = FVSUnidadeEstrutura.NumContServ_FvsUnEst")
                .Append("             AND FVSUnidade.Prod_FvsUn = FVSUnidadeEstrutura.Prod_FvsUnEst")
                .Append("             AND FVSUnidade.NumPer_FvsUn = FVSUnidadeEstrutura.NumPer_FvsUnEst")
                .Append("  ) AS TABFVS")
                .Append("  ON  TABFVS.NumContServ_FvsUn = RegistroControleServico.Num_ContServ ")
                .Append("       AND TABFVS.CodServico_FvsUn = RegistroControleServico.CodServico_ContServ ")
                .Append("       AND TABFVS.Empresa_FvsUn = RegistroControleServico.Emp_ContServ ")
                .Append("       AND TABFVS.Obra_FvsUn = RegistroControleServico.Obra_ContServ ")

                .AppendFormat(" {0}  {1} ", joinString.ToString, whereString.ToString)

                .Append(" ORDER BY RegistroControleServico.Emp_ContServ, RegistroControleServico.Obra_ContServ, RegistroControleServico.Num_ContServ")
            End With

            Return sqlString.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tells whether an open RegistroNaoConformidade row (Concluida_RNConf = 0) was raised from
    ''' answers to the FVS's questionnaire at the given level. Answers are found through the
    ''' identifier key of the level, built as in FvsPossuiQuestionarioVinculado, and each answer is
    ''' turned into an origin text. A row matches when its Origem_RNConf equals one of those texts
    ''' and its company is one of the user's companies.
    ''' </summary>
    Private Function ExisteNaoConformidade(nivelAplFVS As NivelFVS, numContServ As Integer, codServico As String, obra As String, produto As Integer, numPer As Integer, sequencia As String,
                                  empresa As Int16, usuario As String) As Boolean
        Dim chaveIdentAplic As String = String.Empty
        Dim strEmpresas As String = String.Empty
        Dim sqlString As New StringBuilder
        Dim rst As New UAUrecordset
        Try
            '<- CONCATENANDO EMPRESAS DO USUARIO PARA HOMOLOGAÇÃO
            Using _Obra As New GerObras
                ' The returned text goes straight into an IN list, so it has to be a
                ' comma-separated list of company codes.
                strEmpresas = _Obra.ObterEmpresasConcatenadasDoUsuario(usuario)
            End Using
            '/<- CONCATENANDO EMPRESAS DO USUARIO PARA HOMOLOGAÇÃO
            With sqlString


                Select Case nivelAplFVS

                    Case NivelFVS.Servico

                        ' The key formats here match those in FvsPossuiQuestionarioVinculado. For
                        ' example, FVS 7 of service 'ALV01', project 'OB1', company 3 gives
                        ' 'REGCONTSERVICO 7-ALV01-OB1-3'.
                        chaveIdentAplic = String.Format("REGCONTSERVICO {0}-{1}-{2}-{3}", numContServ, codServico, obra, empresa)

                    Case NivelFVS.Unidade

                        chaveIdentAplic = String.Format("FVSUnidade {0}-{1}-{2}-{3}-{4}-{5}", numContServ, codServico, obra, produto, numPer, empresa)

                    Case NivelFVS.Estrutura

                        chaveIdentAplic = String.Format("FVSUnidadeEstrutura {0}-{1}-{2}-{3}-{4}-{5}-{6}", numContServ, codServico, obra, produto, numPer, sequencia, empresa)

                End Select

                .Append("SELECT ")
                .AppendFormat("{0}, ", "Concluida_RNConf")
                .AppendFormat("{0}, ", "Num_RNConf")
                .AppendFormat("{0}, ", "Emp_RNConf")
                .AppendFormat("{0}, ", "DtOcorrencia_RNConf")
                .AppendFormat("{0}, ", "Local_RNConf")
                .AppendFormat("{0}, ", "Descri_RNConf")
                .AppendFormat("{0}, ", "CodCateg_RNConf")
                .AppendFormat("{0}, ", "CodResp_RNConf")
                .AppendFormat("{0}, ", "Responsavel_RNConf")
                .AppendFormat("{0}, ", "Processo_RNConf")
                .AppendFormat("{0}, ", "EncaminharReg_RNConf")
                .AppendFormat("{0}, ", "UsrConcluiu_RNConf")
                .AppendFormat("{0}, ", "DtConcluiu_RNConf")
                .AppendFormat("{0}, ", "Onde_RNConf")
                .AppendFormat("{0}, ", "Descri_TipProc")
                .AppendFormat("{0} ", "Depto_TipProc")

                .Append(" FROM TipoProcessosDaEmpresa ")
                .Append(" INNER JOIN RegistroNaoConformidade ")
                .Append(" ON TipoProcessosDaEmpresa.Num_TipProc = RegistroNaoConformidade.Processo_RNConf ")
                .Append(" AND TipoProcessosDaEmpresa.Emp_TipProc = RegistroNaoConformidade.Emp_RNConf ")
                .AppendFormat(" WHERE TipoProcessosDaEmpresa.Emp_TipProc IN ({0})  ", strEmpresas)
                .Append(" AND Origem_RNConf IN (")
                ' Each answer row becomes question-form-identifier-value-answer joined with
                ' hyphens, and Origem_RNConf is compared with that text. The CASTs turn the
                ' numeric parts into text so the + operator concatenates instead of adding.
                .Append(" SELECT (CAST(NumPergForm_Resp AS VARCHAR) + '-' + ")
                .Append("         CAST(NumForm_Resp AS VARCHAR) + '-' + ")
                .Append("         IdentQuest_Resp + '-' + ")
                .Append("         CAST(NumValResp_Resp AS VARCHAR) + '-' + ")
                .Append("         Resp_ValResp ) AS Origem")

                .Append("   FROM   ValoresResp")
                .Append("         INNER JOIN PergFormulario ON  Num_PergForm = NumPerg_ValResp AND NumForm_PergForm = NumForm_ValResp")
                ' Only forms registered for this service, identified as 'CompGeral ' plus the
                ' service code, are searched.
                .AppendFormat("         INNER JOIN FormTipoPesqReg ON  NumForm_ftpR = ValoresResp.NumForm_ValResp AND Identificador_ftpR = 'CompGeral {0}'", TratarTextoSql(codServico))
                .Append("         INNER JOIN (")
                .Append("               SELECT RespostasQuest.* ")
                .Append("               FROM   RespostasQuest")
                .AppendFormat("               WHERE  (IdentQuest_Resp like '{0}')", TratarTextoSql(chaveIdentAplic))
                .Append("            ) AS RespostasQuest")
                .Append("            ON  ValoresResp.Num_ValResp = RespostasQuest.NumValResp_Resp")
                .Append("            AND ValoresResp.NumForm_ValResp = RespostasQuest.NumForm_Resp")
                .Append("            AND ValoresResp.NumPerg_ValResp = RespostasQuest.NumPergForm_Resp")
                ' Grouping removes duplicate answer rows before they feed the IN list.
                .Append("   GROUP BY Identificador_ftpR, NumForm_ValResp, Num_PergForm, Descr_PergForm, Resp_ValResp, UsrCad_Resp, DataCad_Resp,")
                .Append("         NumPergForm_Resp, NumForm_Resp, IdentQuest_Resp, NumValResp_Resp, Num_Resp, Ordem_ValResp")
                .Append(" ) ")
                .Append(" AND RegistroNaoConformidade.Concluida_RNConf = 0 ")
            End With

            Using regCL As New TipoProcessosDaEmpresa
                rst = regCL.LoadSqlRecordset(sqlString.ToString, Nothing, CommandTypeEnum.adCmdText)
            End Using
            ' Any open match counts; the rows themselves are not read.
            If rst.RecordCount = 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stage-change rules, run last by PodeGravarFVS, comparing the requested stage with the stored
    ''' one. Moving to approved (1) is refused while an open RegistroNaoConformidade exists for the
    ''' FVS at the given level. Leaving approved is refused once GerContratos reports a measurement
    ''' for the FVS origin. Any other change, or no change, passes.
    ''' </summary>
    Private Function FVSValidaParaAprovacao(nivelAplFVS As NivelFVS, regContServInfo As RegistroControleServicoInfo, produto As Integer, numPer As Integer, sequencia As String,
                                            usuarioLogado As String) As ValidadeFVS
        Dim resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Try

            ' RetornaEstagioAtualFVS reads the database on each call, so this condition and the
            ' ElseIf below can read the same row up to three times. Examples: stored 0, requested
            ' 1 takes the first branch; stored 1, requested 2 takes the second; stored 1,
            ' requested 1 takes neither. An FVS that is not found reads as -1, so a request for
            ' stage 1 on it runs the nonconformity check.
            If ((regContServInfo.Aprovado_ContServ <> RetornaEstagioAtualFVS(regContServInfo)) And (regContServInfo.Aprovado_ContServ = 1)) Then
                'Verifica se existe não-conformidade que ainda estão aberto(Não concuída) válida apenas para a aprovação

                If ExisteNaoConformidade(nivelAplFVS, regContServInfo.Num_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Obra_ContServ, produto, numPer, sequencia, regContServInfo.Emp_ContServ, usuarioLogado) Then
                    resultado.FVSValida = False
                    resultado.MensValidacao = "Não é possível aprovar FVS pois existe uma não conformidade que não foi concluída!"
                End If
            ElseIf (regContServInfo.Aprovado_ContServ <> RetornaEstagioAtualFVS(regContServInfo) And (RetornaEstagioAtualFVS(regContServInfo) = 1)) Then
                'Verificar se já existe uma medicao
                Using regCont As New GerContratos
                    ' Measurements are looked up by Origem_ContServ as held in the info object
                    ' passed in, not as read from the table.
                    If regCont.ExisteMedicaoParaAcompanhamento(regContServInfo.Origem_ContServ) Then
                        If regContServInfo.Aprovado_ContServ <> 1 Then
                            resultado.FVSValida = False
                            resultado.MensValidacao = "Não é possível desaprovar a FVS, pois já existe uma medição cadastrada para a mesma!"
                        End If
                    End If
                End Using
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored stage of the FVS named by the info object, or -1 when no row exists. It
    ''' is used only for comparisons.
    ''' </summary>
    Private Function RetornaEstagioAtualFVS(regContServInfo As RegistroControleServicoInfo) As Integer
        Try
            Dim regCont As New RegistroControleServico
            regCont = ConsultarFVSPorChave(regContServInfo.CodServico_ContServ, regContServInfo.Emp_ContServ, regContServInfo.Num_ContServ, regContServInfo.Obra_ContServ)
            If regCont.RowCount < 1 Then
                Return -1
            Else
                Return regCont.Aprovado_ContServ
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Refuses a change to the personalization when the stored FVS is approved (stage 1), returning
    ''' EstruturaAprovada as the marked option. An unknown FVS or any other stage passes.
    ''' </summary>
    Public Function FVSAprovada(empresa As Int16, obra As String, numContServ As Integer, codServico As String) As ValidadeFVS
        Dim regCl As New RegistroControleServico, resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Try

            regCl = ConsultarFVSPorChave(codServico, empresa, numContServ, obra)

            If regCl.RowCount > 0 Then

                If regCl.Aprovado_ContServ = 1 Then

                    Return New ValidadeFVS(False, "Não é possível alterar a personalização, porque a FVS está aprovada.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstruturaAprovada)

                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates a save against the unit/structure flags before any write. Without units the result
    ''' is always valid. With units, approving a structure (a sequence given) is refused for a level
    ''' and requires an answered structure questionnaire, and approving a unit with no sequence
    ''' requires an answered unit questionnaire. Setting the FVS itself to approved also requires
    ''' GerFVSUnidadeEstrutura to report that the units and structures allow it.
    ''' </summary>
    Public Function FVSValida(regContServInfo As RegistroControleServicoInfo, temUnidEstrutura As Boolean, tipoEstr As GerFVSUnidadeEstrutura.TipoEstrutura, estruturaAprovada As Boolean, unidadeAprovada As Boolean, produto As Integer, numPer As Integer, sequencia As String) As ValidadeFVS
        Dim resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Try
            If temUnidEstrutura Then

                If estruturaAprovada Then

                    If String.IsNullOrEmpty(sequencia) Then
                        'Removido a validação, para não obrigar estar em personalização para aprovar a FVS

                    Else

                        If tipoEstr = GerFVSUnidadeEstrutura.TipoEstrutura.Nivel Then

                            Return New ValidadeFVS(False, "Não é possível aprovar a um nível.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstruturaNaoAprovada)

                        End If

                        'Verificando se a estrutura possui questionário
                        If FvsPossuiQuestionarioVinculado(NivelFVS.Estrutura, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto, numPer, sequencia) Then
                        Else

                            ' The empty Then branch above means only the absence of a structure
                            ' questionnaire matters here.
                            Return New ValidadeFVS(False, "Para aprovar a unidade/estrutura é obrigatório lançar o questionário.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstruturaNaoAprovada)

                        End If
                    End If

                ElseIf unidadeAprovada Then

                    If String.IsNullOrEmpty(sequencia) Then

                        'Quando a aprovação for na unidade vai ser necessário preencher o questionário para poder gravar a FVS
                        If FvsPossuiQuestionarioVinculado(NivelFVS.Unidade, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto, numPer) = False Then

                            Return New ValidadeFVS(False, "Para aprovar a unidade é obrigatório lançar o questionário.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.UnidadeNaoAprovada)

                        End If

                    End If

                End If

                ' The whole-FVS check runs whenever the requested FVS stage is 1, whatever the
                ' unit and structure flags are. It asks at unit level with product and
                ' personalization 0 rather than for one specific unit.
                If regContServInfo.Aprovado_ContServ = 1 Then

                    Using regFVS As New GerFVSUnidadeEstrutura

                        'Validando se o setor da FVS permite a aprovação dela
                        If (regFVS.StatusFvsUnidadeEstruturaPermiteAprovacao(NivelFVS.Unidade, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, 0, 0) = False) Then

                            Return New ValidadeFVS(False, "Somente será possível aprovar a FVS quando todas suas Unidades/Personalização ou Estruturas estiverem aprovadas.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstagioAberto)

                        End If

                    End Using

                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the full validation chain for a save and returns the first refusal. The order is
    ''' FVSValida, then FvsUnidadeEstruturaValidaParaAprovacao, then the structure rules below, then
    ''' FVSValidaParaAprovacao at the level those rules decide. Each step returns at once on
    ''' refusal, so the database checks for nonconformities and measurements run only when every
    ''' earlier step passed.
    ''' </summary>
    Private Function PodeGravarFVS(regContServInfo As RegistroControleServicoInfo, tipoEstr As GerFVSUnidadeEstrutura.TipoEstrutura, estruturaAprovada As Boolean,
                                   unidadeAprovada As Boolean, produto As Integer, numPer As Integer, sequencia As String,
                                   temUnidadeEstrutura As Boolean, tabHabilitadaServico As Boolean, usuarioLogado As String) As ValidadeFVS
        Dim resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Try
            Dim nivelFVSAplicFVS As NivelFVS

            resultado = FVSValida(regContServInfo, temUnidadeEstrutura, tipoEstr, estruturaAprovada, unidadeAprovada, produto, numPer, sequencia)
            If resultado.FVSValida = False Then
                Return resultado
            End If

            Using regFVS As New GerFVSUnidadeEstrutura

                ' Unit/structure rules come from GerFVSUnidadeEstrutura, and its refusal is
                ' returned as is.
                resultado = regFVS.FvsUnidadeEstruturaValidaParaAprovacao(regContServInfo.Aprovado_ContServ, temUnidadeEstrutura, unidadeAprovada, estruturaAprovada, regContServInfo.Emp_ContServ,
                                                                          regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto, numPer, sequencia)
                If resultado.FVSValida = False Then
                    Return resultado
                End If

            End Using

            ' The level is chosen from the arguments: units with a sequence means structure, units
            ' without one means unit, and no units means service. It decides which questionnaire
            ' key FVSValidaParaAprovacao uses when looking for open nonconformities.
            If temUnidadeEstrutura Then

                If (String.IsNullOrEmpty(sequencia) = False) Then
                    nivelFVSAplicFVS = NivelFVS.Estrutura
                    If estruturaAprovada Then
                        If (tipoEstr = GerFVSUnidadeEstrutura.TipoEstrutura.Nivel) Then
                            Return New ValidadeFVS(False, "Não é permitido aprovar uma estrutura quando a mesma for um nível.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstruturaNaoAprovada)
                        End If
                    Else
                        ' Unapproving a structure that is not a level while its unit stays
                        ' approved is refused, so this path never leaves an approved unit holding
                        ' an unapproved item structure.
                        If ((estruturaAprovada = False) And (unidadeAprovada)) Then
                            If (tipoEstr <> GerFVSUnidadeEstrutura.TipoEstrutura.Nivel) Then
                                Return New ValidadeFVS(False, "Não é permitido desaprovar uma estrutura quando a unidade estiver aprovada.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.EstruturaAprovadaEmSituacaoDesaprovar)
                            End If
                        End If
                    End If

                Else

                    nivelFVSAplicFVS = NivelFVS.Unidade

                End If

                If resultado.FVSValida = False Then Return resultado


            Else

                nivelFVSAplicFVS = NivelFVS.Servico

            End If

            ' The final result is whatever the stage-change rules return, so a valid result here
            ' means every step passed.
            resultado = FVSValidaParaAprovacao(nivelFVSAplicFVS, regContServInfo, produto, numPer, sequencia, usuarioLogado)

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tells whether the requested stage differs from the stored one, which decides the permission
    ''' TemPermissaoParaGravarFVS asks for. Open is compared with a NULL stage, and other stages
    ''' with the stored integer. Examples: stored NULL, requested 1 gives True; stored 1, requested
    ''' 1 gives False; stored 2, requested Aberto gives True. A missing FVS gives False.
    ''' </summary>
    Private Function EstaAprovandoFVS(codServico As String, empresa As Int16, numContServ As Integer, obra As String, estagioAtualFVS As EstagioFVS) As Boolean
        Dim regCont As New RegistroControleServico, resultado As Boolean = False

        Try

            regCont = ConsultarFVSPorChave(codServico, empresa, numContServ, obra)

            Select Case estagioAtualFVS
                Case EstagioFVS.Aberto
                    resultado = True
                    If regCont.RowCount > 0 Then
                        If (regCont.DefaultView.Fields("Aprovado_ContServ").Value).Equals(DBNull.Value) Then
                            resultado = False
                        End If
                    Else
                        resultado = False
                    End If
                Case Else
                    resultado = True
                    If regCont.RowCount > 0 Then
                        ' AndAlso makes the typed property be read only when the column holds a
                        ' value, since an open stage is stored as NULL.
                        If ((regCont.DefaultView.Fields("Aprovado_ContServ").Value).Equals(DBNull.Value) = False) AndAlso regCont.Aprovado_ContServ = estagioAtualFVS Then
                            resultado = False
                        End If
                    Else
                        resultado = False
                    End If
            End Select

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Picks the permission the user needs under the SQContServicos key and turns a refusal into an
    ''' invalid ValidadeFVS carrying the permission message. An insert needs inclusion permission,
    ''' or approval permission when validaPermInclusao is False. An update needs approval permission
    ''' when the stage is being changed, and alteration permission otherwise.
    ''' </summary>
    Private Function TemPermissaoParaGravarFVS(acaoReg As Enumeradores.AcaoRegistro, regContServInfo As RegistroControleServicoInfo, validaPermInclusao As Boolean, usuarioLogado As String) As ValidadeFVS
        Dim result As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma), permissao As New ValidadePermissao
        Try

            Using perm As New GerPermissoes
                Select Case acaoReg

                    Case Enumeradores.AcaoRegistro.Inserir
                        If validaPermInclusao Then
                            permissao = perm.UsuarioPossuiPermissao(usuarioLogado, "SQContServicos", EnumPermissaoUAU.Inclusao)
                        Else 'Para inserir FVSs na pre-aprovação precisa ter permissão de gravação
                            permissao = perm.UsuarioPossuiPermissao(usuarioLogado, "SQContServicos", EnumPermissaoUAU.Autorizacao_Aprovacao)
                        End If

                    Case Enumeradores.AcaoRegistro.Alterar

                        ' EstaAprovandoFVS is True for any stage change, not only a move to
                        ' approved, so reopening or rejecting an FVS also needs approval
                        ' permission.
                        If EstaAprovandoFVS(regContServInfo.CodServico_ContServ, regContServInfo.Emp_ContServ, regContServInfo.Num_ContServ, regContServInfo.Obra_ContServ, regContServInfo.Aprovado_ContServ) Then

                            permissao = perm.UsuarioPossuiPermissao(usuarioLogado, "SQContServicos", EnumPermissaoUAU.Autorizacao_Aprovacao)

                        Else

                            permissao = perm.UsuarioPossuiPermissao(usuarioLogado, "SQContServicos", EnumPermissaoUAU.Alteracao)

                        End If

                End Select
            End Using

            ' Only a refusal replaces the default result, and the permission message is passed
            ' through unchanged.
            If (permissao.TemPermissao = False) Then

                result = New ValidadeFVS(False, permissao.MensValidacao, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)

            End If

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves or unapproves a unit or structure of an FVS once PodeGravarFVS passes; when it
    ''' refuses, nothing is written and the refusal is returned. Writing happens only for an FVS
    ''' with units when tabHabilitadaServico is False, and in every other case the valid result
    ''' comes back with nothing changed. OpcaoMarcada records which branch ran:
    ''' DesabilitaAreaAprovacaoUnidadeEstrutura after a structure change, PreencheQuemQuandoAprovou
    ''' after a unit change.
    ''' </summary>
    Public Function AprovarUnidadeEstrutura(regContServInfo As RegistroControleServicoInfo, temUnidadeEstrutura As Boolean, estruturaAprovada As Boolean, unidadeAprovada As Boolean, tabHabilitadaServico As Boolean, usuarioLogado As String, Optional tipoEstr As GerFVSUnidadeEstrutura.TipoEstrutura = -1, Optional produto As Integer = Nothing, Optional numPer As Integer = Nothing, Optional sequencia As String = Nothing) As ValidadeFVS
        Dim resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)
        Try
            resultado = PodeGravarFVS(regContServInfo, tipoEstr, estruturaAprovada, unidadeAprovada, produto, numPer, sequencia, temUnidadeEstrutura, tabHabilitadaServico, usuarioLogado)

            If resultado.FVSValida Then

                If (temUnidadeEstrutura = True) AndAlso (tabHabilitadaServico = False) Then

                    'Gerenciando a aprovação de uma unidade/estrutura que possui personalizacao
                    If String.IsNullOrEmpty(sequencia) = False Then
                        Using regFVSUnidEst As New GerFVSUnidadeEstrutura
                            With regFVSUnidEst


                                ' The structure is written first so that the status check below
                                ' sees its new approval. The unit is then set to unidadeAprovada
                                ' only if that status allows approval for this product and
                                ' personalization; otherwise the unit is left as it was.
                                .AprovarFVSUnidadeEstrutura(NivelFVS.Estrutura, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto, numPer,
                                                            sequencia, estruturaAprovada, usuarioLogado)

                                If .StatusFvsUnidadeEstruturaPermiteAprovacao(NivelFVS.Estrutura, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto,
                                                                              numPer) Then

                                    .AprovarFVSUnidadeEstrutura(NivelFVS.Unidade, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto, numPer,
                                                                sequencia, unidadeAprovada, usuarioLogado)

                                End If

                                resultado.OpcaoMarcada = ValidadeFVS.OpcaoMarcadaFVS.DesabilitaAreaAprovacaoUnidadeEstrutura

                            End With

                        End Using

                    Else


                        Using regFVSUnidEst As New GerFVSUnidadeEstrutura
                            ' Without a sequence, only the unit row is written, using
                            ' unidadeAprovada.
                            regFVSUnidEst.AprovarFVSUnidadeEstrutura(NivelFVS.Unidade, regContServInfo.Emp_ContServ, regContServInfo.Obra_ContServ, regContServInfo.CodServico_ContServ, regContServInfo.Num_ContServ, produto, numPer,
                                                            sequencia, unidadeAprovada, usuarioLogado)

                        End Using

                        resultado.OpcaoMarcada = ValidadeFVS.OpcaoMarcadaFVS.PreencheQuemQuandoAprovou

                    End If

                End If

            Else
                Return resultado
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates with PodeGravarFVS and, when it passes, saves only the new stage through GravarFVS
    ''' as an update. GravarFVS checks permissions again. Passing validaPermInclusao False only
    ''' matters for inserts, and True selects the stage-only update.
    ''' </summary>
    Public Function AprovarServico(regContServInfo As RegistroControleServicoInfo, temUnidadeEstrutura As Boolean, estruturaAprovada As Boolean, unidadeAprovada As Boolean, tipoEstr As GerFVSUnidadeEstrutura.TipoEstrutura, tabHabilitadaServico As Boolean, usuarioLogado As String,
                         Optional produto As Integer = Nothing, Optional numPer As Integer = Nothing, Optional sequencia As String = Nothing) As ValidadeFVS

        Dim resultado As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)

        Try

            resultado = PodeGravarFVS(regContServInfo, tipoEstr, estruturaAprovada, unidadeAprovada, produto, numPer, sequencia, temUnidadeEstrutura, tabHabilitadaServico, usuarioLogado)

            If resultado.FVSValida = False Then
                Return resultado
            Else

                resultado = GravarFVS(Enumeradores.AcaoRegistro.Alterar, regContServInfo, usuarioLogado, False, True)

                Return resultado

            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads one unit row by its key, given in the order service, company, FVS number,
    ''' personalization, project, product.
    ''' </summary>
    Public Function ConsultarFVSUnidadePorChave(servico As String, empresa As Int16, numContServ As Integer, NumPers As Integer, obra As String, produto As Integer) As FVSUnidade
        Try
            Using regCL As New FVSUnidade

                regCL.LoadByPrimaryKey(servico, empresa, numContServ, NumPers, obra, produto)
                Return regCL
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Updates the unit row when its key already exists and inserts it otherwise. Sucesso turns
    ''' True only after the write returns, and a failure propagates as an exception.
    ''' </summary>
    Public Function GravarFVSUnidade(Info As FVSUnidadeInfo) As ResultadoExecucao
        Dim regCL As New FVSUnidade, resultado As New ResultadoExecucao

        resultado.Sucesso = False

        Try
            ' A missing row gives RowCount 0 and leads to an insert.
            regCL = ConsultarFVSUnidadePorChave(Info.CodServico_FvsUn, Info.Empresa_FvsUn, Info.NumContServ_FvsUn, Info.NumPer_FvsUn, Info.Obra_FvsUn, Info.Prod_FvsUn)

            If regCL.RowCount > 0 Then

                regCL.Alter(Info)

            Else

                regCL.Insert(Info)

            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the FVS row described by info without touching its unit, structure or questionnaire
    ''' rows, which is why ExcluirFVSAcompExeContrato removes those separately.
    ''' </summary>
    Public Sub ExcluirRegistroControleServico(info As RegistroControleServicoInfo)
        Try
            Using regControleServ As New RegistroControleServico
                regControleServ.Delete(info)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every unit row of one FVS. The service code is not part of the filter; InserirFVS
    ''' numbers FVSs per company and project, so number, company and project already single out one
    ''' FVS.
    ''' </summary>
    Public Function ExcluirFVSUnidadePorFVS(empresa As Int16, obra As String, numContServ As Integer) As ResultadoExecucao
        Dim regCL As New FVSUnidade, resultado As New ResultadoExecucao

        resultado.Sucesso = False

        Try

            With regCL
                .Where.Empresa_FvsUn.Value = empresa
                .Where.Obra_FvsUn.Value = obra
                .Where.NumContServ_FvsUn.Value = numContServ
                ' DeleteFromQuery removes every row matching the three Where values in one
                ' statement.
                .Query.DeleteFromQuery(WhereParameter.Conj.AndSql)
            End With

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the FVS created for one contract follow-up along with everything attached to it. The
    ''' FVS is found by its origin key 'ACOMPEXECCONTRATO cod-contrato-servico-obra-empresa'.
    ''' Structure rows, unit rows and the FVS row are then removed in that order, followed by the
    ''' questionnaires and their answers at all three levels. When no FVS has that origin, nothing
    ''' is deleted and Sucesso is still True.
    ''' </summary>
    Public Function ExcluirFVSAcompExeContrato(empresa As Integer, obra As String, contrato As Integer, servico As String, codAcomp As Integer) As ResultadoExecucao
        Dim _gerAcompContrato As New GerAcompExecContrato, _acompExecContrato As New AcompExecContrato

        Dim result As New ResultadoExecucao
        Dim _gerFVSUnidadeEstrutura As New GerFVSUnidadeEstrutura
        Dim _gerQuest As New GerQuestionario, quest As New Questionario
        Dim identAcomp As String = String.Empty, indentQuest As String = String.Empty

        Try

            ' Example: codAcomp 5, contrato 12, servico 'ALV01', obra 'OB1' and empresa 3 give
            ' 'ACOMPEXECCONTRATO 5-12-ALV01-OB1-3'.
            ' ConsultarCompactoFVSPorEmpresaObraComposicaoContratoAcompanhamento rebuilds the same
            ' text in SQL.
            identAcomp = "ACOMPEXECCONTRATO " & codAcomp & "-" & contrato & "-" & servico & "-" & obra & "-" & empresa

            Using _regControleServ As New RegistroControleServico
                With _regControleServ

                    .Where.Emp_ContServ.Value = empresa
                    .Where.Obra_ContServ.Value = obra
                    .Where.CodServico_ContServ.Value = servico
                    .Where.Origem_ContServ.Value = identAcomp

                    .Query.Load(DAL.WhereParameter.Conj.AndSql)

                    If (_regControleServ.RowCount > 0) Then

                        ' Child rows go first, structures before units before the FVS itself, and
                        ' the current row's Num_ContServ is used for all of them.
                        _gerFVSUnidadeEstrutura.ExcluirFVSUnidadeEstruturaPorFVS(empresa, obra, _regControleServ.Num_ContServ)

                        ExcluirFVSUnidadePorFVS(empresa, obra, _regControleServ.Num_ContServ)

                        ' GetInfoData takes the key from the loaded row, so the delete targets the
                        ' same FVS whose children were just removed.
                        ExcluirRegistroControleServico(_regControleServ.GetInfoData)

                        'Remover Questionário vinculado
                        For i As Integer = 0 To 2
                            ' There is one pass per level prefix: service, unit and structure.
                            ' Each pattern ends in % after the project, so it matches every
                            ' identifier for this FVS number, service and project whatever
                            ' follows, such as product, personalization, sequence or company.
                            If (i = 0) Then
                                indentQuest = "'" & "REGCONTSERVICO " & _regControleServ.Num_ContServ & "-" & TratarTextoSql(servico) & "-" & TratarTextoSql(obra) & "%" & "'"
                            ElseIf (i = 1) Then
                                indentQuest = "'" & "FVSUNIDADE " & _regControleServ.Num_ContServ & "-" & TratarTextoSql(servico) & "-" & TratarTextoSql(obra) & "%" & "'"
                            Else
                                indentQuest = "'" & "FVSUNIDADEESTRUTURA " & _regControleServ.Num_ContServ & "-" & TratarTextoSql(servico) & "-" & TratarTextoSql(obra) & "%" & "'"
                            End If

                            ' The same Questionario object is reused in all three passes, and each
                            ' pass sets the Where again before loading.
                            With quest
                                .Where.Identificador_Quest.Operator = WhereParameter.Operand.Like_
                                .Where.Identificador_Quest.Value = indentQuest
                                ' UseParameter False inlines the pattern as written. That is why
                                ' the single quotes are built into indentQuest and the service and
                                ' project go through TratarTextoSql.
                                .Where.Identificador_Quest.UseParameter = False
                                .Query.Load(DAL.WhereParameter.Conj.AndSql)
                            End With

                            ' For each matching questionnaire, its answers are deleted before the
                            ' questionnaire itself.
                            Do Until quest.DefaultView.EOF()
                                _gerQuest.ExcluirRespostasPorQuestionario(quest.NumForm_Quest, quest.Identificador_Quest)
                                _gerQuest.ExcluirQuestionarioPorChave(quest.NumForm_Quest, quest.Identificador_Quest)
                                quest.DefaultView.MoveNext()
                            Loop
                        Next

                    End If

                End With
            End Using

            result.Sucesso = True

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the responsible person of an FVS. When an acompanhamento is given without an FVS
    ''' number, the FVS is looked up by the follow-up's origin key. If none exists, a user with
    ''' inclusion permission gets a new FVS created through FvsIntegration with the responsible
    ''' already set, and the method returns there. Otherwise the FVS is loaded by its key, and its
    ''' responsible code, name, change date and user are overwritten.
    ''' </summary>
    Public Function VincularResponsavelFVS(responsavel As String, servico As String, empresa As Integer, obra As String, contrato As Integer, acompanhamento As Integer, numeroFVS As Integer, usuario As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao

        result.Sucesso = True

        Try

            Dim permissao As New GerPermissoes, _fvsIntegration As New Talledex.UAU.Comp.IntegracaoMobileAPI.FVS.FvsIntegration, regCont As New RegistroControleServico, pessoa As New Pessoas, infoCont As RegistroControleServicoInfo

            If ((acompanhamento > 0) And (numeroFVS < 1)) Then

                Dim acomp As New AcompExecContrato, identFVS As Object

                ' acomp is loaded by the follow-up key so it can be handed to CriaFVS if a new FVS
                ' is needed.
                acomp.LoadByPrimaryKey(acompanhamento, contrato, empresa)

                identFVS = String.Format("ACOMPEXECCONTRATO {0}-{1}-{2}-{3}-{4}", acompanhamento, contrato, servico, obra, empresa)

                ' A result of 0 is treated as no FVS; any other number replaces numeroFVS and is
                ' used for the update below.
                numeroFVS = _fvsIntegration.AcompanhamentoPossuiFVS(empresa, obra, servico, identFVS, "")

                If (numeroFVS = 0) Then

                    ' A missing permission is reported as a message while Sucesso stays True, so
                    ' callers must read the messages to tell it apart from success.
                    If permissao.UsuarioPossuiPermissao(usuario, "SQContServicos", EnumPermissaoUAU.Inclusao).TemPermissao = False Then
                        result.AddMensagem("Para preencher a FVS é necessário ter permissão de inclusão no programa SQContServicos")
                        Return result
                    Else
                        _fvsIntegration.CriaFVS(usuario, identFVS, obra, acomp, responsavel)
                    End If

                    Return result

                End If

            End If

            ' With acompanhamento 0, or an FVS number already given, the lookup above is skipped
            ' and this key load alone finds the FVS.
            regCont.LoadByPrimaryKey(servico, empresa, numeroFVS, obra)
            infoCont = regCont.GetInfoData
            ' The responsible text goes through Dbl and is then used as the Pessoas key. Cod_pes
            ' and Nome_pes of that row are copied, so the FVS keeps both code and name.
            pessoa.LoadByPrimaryKey(Dbl(responsavel))
            infoCont.CodResp_ContServ = pessoa.Cod_pes
            infoCont.Responsavel_ContServ = pessoa.Nome_pes
            infoCont.DtAlt_ContServ = DateTime.Now
            infoCont.UsrAlt_ContServ = usuario
            ' Alter writes back the whole info object, so every other field keeps the value just
            ' loaded.
            regCont.Alter(infoCont)

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when answered questionnaires exist for the FVS at the given level. The
    ''' identifier is the level prefix followed by the key fields joined with hyphens. For example,
    ''' unit level with FVS 7, service 'ALV01', project 'OB1', product 2, personalization 1 and
    ''' company 3 gives 'FVSUnidade 7-ALV01-OB1-2-1-3'. Numeric defaults of Nothing format as 0, and
    ''' a Nothing sequencia formats as empty text.
    ''' </summary>
    Public Function FvsPossuiQuestionarioVinculado(nivelAplicFVS As NivelFVS, empresa As Int16, obra As String, codServico As String, numContServ As Integer,
                                                   Optional produto As Integer = Nothing, Optional numPersonalizacao As Integer = Nothing, Optional sequencia As String = Nothing) As Boolean
        Dim chaveIdentAplic As String = String.Empty
        Dim _quest As New Repositorio.Questionario
        Try

            Select Case nivelAplicFVS

                Case NivelFVS.Servico

                    chaveIdentAplic = String.Format("{0} {1}-{2}-{3}-{4}", "REGCONTSERVICO", numContServ, codServico, obra, empresa)

                Case NivelFVS.Unidade

                    chaveIdentAplic = String.Format("{0} {1}-{2}-{3}-{4}-{5}-{6}", "FVSUnidade", numContServ, codServico, obra, produto, numPersonalizacao, empresa)

                Case NivelFVS.Estrutura

                    chaveIdentAplic = String.Format("{0} {1}-{2}-{3}-{4}-{5}-{6}-{7}", "FVSUnidadeEstrutura", numContServ, codServico, obra, produto, numPersonalizacao, sequencia, empresa)

            End Select

            'Verificar se o questionário já finalizado foi respondido
            Using _gerQuest As New GerQuestionario

                ' Only whether the result is empty matters; EOF on the fresh view means no rows.
                If (_gerQuest.ConsultarQuestionariosRespondidosPorIdentificador(chaveIdentAplic).DefaultView.EOF = True) Then

                    Return False

                Else

                    Return True

                End If

            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether a questionnaire may be applied at the given level. At service level it is
    ''' refused once the FVS has units. At unit or structure level it is refused if one was already
    ''' applied at service level, or when the FVS has no units. With units, a unit (no sequence) is
    ''' accepted, while a structure is refused when it is a level or when its unit already has a
    ''' questionnaire, and accepted otherwise.
    ''' </summary>
    Public Function AplicacaoDeQuestionarioValida(nivelAplicFVS As NivelFVS, temUnidadeEstrutura As Boolean, empresa As Int16,
                                                  obra As String, codServico As String, numContServ As Integer,
                                                  Optional produto As Integer = Nothing, Optional numPer As Integer = Nothing,
                                                  Optional sequencia As String = Nothing,
                                                  Optional tipoEstr As GerFVSUnidadeEstrutura.TipoEstrutura = GerFVSUnidadeEstrutura.TipoEstrutura.Nivel) As ValidadeFVS
        Dim result As New ValidadeFVS(True, String.Empty, Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)

        Try

            Select Case nivelAplicFVS

                Case NivelFVS.Servico

                    If temUnidadeEstrutura Then

                        Return New ValidadeFVS(False, "Não é permitido questionário a nível de serviço, pois já existe personalização para essa FVS!", Nothing, ValidadeFVS.OpcaoMarcadaFVS.DesabilitaAreaAprovacaoUnidadeEstrutura)

                    Else

                        Return result

                    End If

                Case Else

                    ' A service-level questionnaire blocks all lower levels, so it is checked
                    ' before anything else.
                    If FvsPossuiQuestionarioVinculado(NivelFVS.Servico, empresa, obra, codServico, numContServ) Then

                        Return New ValidadeFVS(False, "Não será possível aplicar questionário porque já foi aplicado a nível de serviço.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)

                    Else

                        'Tem unidade / estrutura?

                        If temUnidadeEstrutura Then

                            'É para a estrutura?
                            If String.IsNullOrEmpty(sequencia) Then

                                Return result

                            Else

                                'Se é nível de estrutura então não é permitido aplicar questionário
                                If tipoEstr = GerFVSUnidadeEstrutura.TipoEstrutura.Nivel Then

                                    ' tipoEstr defaults to Nivel, so a structure request that
                                    ' leaves it out is refused here.
                                    Return New ValidadeFVS(False, "Não é permitido aplicar questionário a um nível.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.DesabilitaAreaAprovacaoUnidadeEstrutura)

                                Else

                                    'Já possui questionário vinculado?
                                    If FvsPossuiQuestionarioVinculado(NivelFVS.Unidade, empresa, obra, codServico, numContServ, produto, numPer) Then

                                        ' A structure questionnaire is refused when its unit
                                        ' already has one.
                                        Return New ValidadeFVS(False, "Não será possível aplicar questionário porque já foi aplicado a nível de unidade.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.Nenhuma)

                                    Else

                                        Return result

                                    End If

                                End If

                            End If

                        Else

                            ' Unit and structure questionnaires need unit rows, so without them
                            ' the request is refused with the same message used for levels.
                            Return New ValidadeFVS(False, "Não é permitido aplicar questionário a um nível.", Nothing, ValidadeFVS.OpcaoMarcadaFVS.DesabilitaAreaAprovacaoUnidadeEstrutura)

                        End If

                    End If

            End Select

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so that a value can sit inside a quoted SQL literal; for example,
    ''' d'água becomes d''água. Nothing comes back as Nothing, which String.Format and concatenation
    ''' render as empty text.
    ''' </summary>
    Private Shared Function TratarTextoSql(valor As String) As String
        If valor Is Nothing Then
            Return valor
        End If
        Return valor.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds a comma list of stage numbers so that only integers reach the SQL; ' 1, 2 ' gives
    ''' '1,2'. A part that is not an integer, or an empty part as in '1,,2', makes Integer.Parse
    ''' throw FormatException, which the caller's Catch rethrows. Callers only call it after
    ''' checking that the text is not empty.
    ''' </summary>
    Private Shared Function ListaInteirosSql(valores As String) As String
        Dim partes As String() = valores.Split(","c)
        For i As Integer = 0 To partes.Length - 1
            partes(i) = Integer.Parse(partes(i).Trim()).ToString()
        Next
        Return String.Join(",", partes)
    End Function

#End Region

#Region "DisposePattern"

    ' Instância de precaução para detectar llamadas redundantes.
    Private disposedValue As Boolean = False

    ' Dispose.
    ' Libera sólo recursos en forma explícita.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' No resources are released here; the flag only records that Dispose ran.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código se agrega para distinguir de forma adecuada la sobrecarga de Dispose que puede
    '  liberar recursos administrados Y sin administrar.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' No cambie este código. Coloque el código de limpieza en el método anterior Dispose(disposing As Boolean).
        Dispose(True)
        ' SuppressFinalize tells the runtime not to run a finalizer for this object after Dispose.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
