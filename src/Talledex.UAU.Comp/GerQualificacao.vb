' Tracks employee qualification records: it lists employees with their qualification state, writes
' semicolon-separated submission files grouped by company CNPJ, and reads return files back to set
' each record's final status. Every insert or update goes through GravarQualificacao, which checks
' the FLQUALIFICACAORH permission and then inserts or alters by capacitation number. Each
' successful status save is followed by an internal comment keyed "QUALIFICACAORH <number>".
' Records are first queued into the instance list with AdicionaRegistro, and GerarArquivo then
' marks them Enviado. ProcessaArquivoRetorno later matches return-file lines to stored records and
' moves them to Qualificado, Reprovado or Rejeitado.
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Folha.QualificacaoCadastral
Imports System.Text.RegularExpressions
Imports System.IO
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members to COM clients. The instance keeps queued records in
''' listQualificacao between calls, so an instance carries state from AdicionaRegistro to
''' GerarArquivo.
''' </summary>
<ComClass()>
Public Class GerQualificacao : Implements IDisposable

     ''' <summary>
     ''' Holds the records queued by AdicionaRegistro for GerarArquivo. Nothing in this class
     ''' removes entries, so each GerarArquivo call processes every record added over the instance's
     ''' life.
     ''' </summary>
     Dim listQualificacao As New List(Of QualificacaoDTO)

    ''' <summary>
    ''' Upserts one qualification keyed by NumCapRH_qRh. When ConsultarQualificacaoNumCap finds no
    ''' row, the user needs Inclusao and the record is inserted; otherwise the user needs Alteracao
    ''' and the record is altered. SeRetorno picks the user who is checked: UsrRetorno_qRh when a
    ''' return-file result is saved, UsrGeracao_qRh during file generation. A denied permission
    ''' returns the ValidarPermissao result, with Sucesso False and its message, and nothing is
    ''' written.
    ''' </summary>
    Public Function GravarQualificacao(ByRef InfoQualificacao As QualificacaoRhInfo, Optional ByVal SeRetorno As Boolean = False) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao
        Dim Rs As New QualificacaoRh

        oResultado.Sucesso = False
        Dim UsuarioAtualizando As String = IIf(SeRetorno, InfoQualificacao.UsrRetorno_qRh, InfoQualificacao.UsrGeracao_qRh)
        Try
            Rs = ConsultarQualificacaoNumCap(InfoQualificacao.NumCapRH_qRh)

            ' RowCount 0 means no qualification row exists yet for this capacitation number, so
            ' this is a first save.
            If Rs.RowCount = 0 Then
                oResultado = ValidarPermissao(UsuarioAtualizando, "FLQUALIFICACAORH", EnumPermissaoUAU.Inclusao)
                If oResultado.Sucesso = False Then
                    Return oResultado
                End If
                Rs.Insert(InfoQualificacao)
            Else
                oResultado = ValidarPermissao(UsuarioAtualizando, "FLQUALIFICACAORH", EnumPermissaoUAU.Alteracao)
                If oResultado.Sucesso = False Then
                    Return oResultado
                End If
                Rs.Alter(InfoQualificacao)
            End If

            oResultado.Sucesso = True
            Return oResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Requires Exclusao permission for UsrGeracao_qRh. Comments under "QUALIFICACAORH
    ''' &lt;number&gt;", the same key GravandoAnexoQualificacao writes, are removed before the row
    ''' itself is deleted.
    ''' </summary>
    Public Function ExcluirQualificacao(InfoQualificacao As QualificacaoRhInfo) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao
        Dim Rs As New QualificacaoRh
        Dim oGerAnexo As New GerAnexo
        Dim aComent As New ComentarioInfo
        Try
            oResultado = New ResultadoExecucao
            oResultado.Sucesso = False
            oResultado = ValidarPermissao(InfoQualificacao.UsrGeracao_qRh, "FLQUALIFICACAORH", EnumPermissaoUAU.Exclusao)
            If Not oResultado.Sucesso Then Return oResultado

            aComent = New ComentarioInfo
            ' This key must match the one built in GravandoAnexoQualificacao character for
            ' character, or the record's comments are not found.
            aComent.NumDoc_Com = "QUALIFICACAORH " & InfoQualificacao.NumCapRH_qRh
            oGerAnexo.ExcluirComentario(aComent)

            Rs.Delete(InfoQualificacao)
            oResultado.Sucesso = True
            Return oResultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o repositório de Funcionários e Qualificações de Acordo com os parâmetros passados.
    ''' </summary>
    ''' <returns>Objeto CapacitacaoRH</returns>
    Public Function ConsultarFuncionariosEQualificacoes(ByVal strEmpObra As String, ByVal UsrLogado As String, Optional ByVal DataInicio As String = Nothing, Optional ByVal DataFim As String = Nothing, Optional ByVal Status As Integer = -1, Optional ByVal CarregarVazio As Boolean = False, Optional ByVal IgnorarQualificados As Boolean = False, Optional ByVal NaoEnviados As Boolean = False) As CapacitacaoRH

        ' Starts from CapacitacaoRH and left-joins QualificacaoRh, so employees without a
        ' qualification row still appear. Their qualification columns are null, and the COALESCE
        ' expressions show them as empty text and status '1'. Inner joins to Pessoas, Empresas and
        ' the fn_ListEmpObr result limit rows to the company and works pairs listed in strEmpObra.
        Dim Rs As New CapacitacaoRH
        Dim rsQualificacao As New QualificacaoRh

        Try
            Dim whereParam As DAL.WhereParameter
            With Rs
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Cod_pes")
                .Query.AddResultColumn("Cpf_pes")
                .Query.AddResultColumn("Dtnasc_pes")
                .Query.AddResultColumn("Num_CapRH")
                .Query.AddResultColumn("PisPasep_CapRh")
                .Query.AddResultColumn("Empresa_CapRH")
                .Query.AddResultColumn("CGC_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("NumCapRH_qRh")
                .Query.AddResultExpression("COALESCE(Anexos_qRh, '')", "Anexos_qRh")
                .Query.AddResultExpression("COALESCE(Status_qRh, '1')", "Status_qRh")
                .Query.AddResultExpression("COALESCE(NomeArquivo_qRh, '')", "NomeArquivo_qRh")
                .Query.AddResultColumn("LogErro_qRh")
                .Query.AddResultColumn("DtGeracao_qRh")
                .Query.AddResultColumn("UsrGeracao_qRh")
                .Query.AddResultColumn("DtRetorno_qRh")
                .Query.AddResultColumn("UsrRetorno_qRh")

                .Joins.Add("QualificacaoRh", JoinParameter.enumJoinType.Left)
                .Joins("QualificacaoRh").Num_CapRH.JoinColumn = "NumCapRH_qRh"
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.Inner)
                .Joins("Pessoas").CodPes_CapRH.JoinColumn = "Cod_pes"
                .Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
                .Joins("Empresas").Empresa_CapRH.JoinColumn = "Codigo_emp"
                ' Quotes in strEmpObra are doubled so they cannot end the SQL text literal. The
                ' function receives the list with ',' as separator, and both its Empresa and its
                ' Obra columns must match the capacitation row.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(strEmpObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), CapacitacaoRH.Parameters.Empresa_CapRH, WhereParameter.Operand.Igual).JoinColumn = "Empresa"
                .Joins("EmpObras").AddJoinCondition(.Joins("CapacitacaoRH"), CapacitacaoRH.Parameters.Obra_CapRH, WhereParameter.Operand.Igual).JoinColumn = "Obra"

                ' Or, not OrElse, is used here, so the permission check always runs. When
                ' permission is denied or CarregarVazio is set, the always-false condition '0' =
                ' '1' returns the column layout with no rows, and the situation, date and status
                ' filters are skipped.
                If Not ValidarPermissao(UsrLogado, "FLQUALIFICACAORH", EnumPermissaoUAU.Consulta).Sucesso Or CarregarVazio = True Then
                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "0", SqlDbType.VarChar, WhereParameter.Operand.Igual, "1")
                Else

                    ' Excludes rows whose CodSitF_CapRH is in this list. The list is passed as a
                    ' single text value to the NotIn operand.
                    .Where.CodSitF_CapRH.Operator = WhereParameter.Operand.NotIn
                    .Where.CodSitF_CapRH.Value = "1, 5, 7, 8"

                    ' The date filter applies only when both bounds are given; a single bound is
                    ' ignored.
                    If Not String.IsNullOrEmpty(DataInicio) And Not String.IsNullOrEmpty(DataFim) Then
                        'condição para consultar anexos que estão dentro do periodo informado.
                        whereParam = rsQualificacao.Where.TearOff.DtGeracao_qRh
                        ' The lower bound is a strict greater-than on DataInicio. The upper bound
                        ' is less-than midnight of the day after DataFim, so 17:30 on the end day
                        ' D passes because it is before D+1 00:00. The first bound comes from
                        ' TearOff and the second from the column's own parameter, so two separate
                        ' conditions are added on DtGeracao_qRh.
                        whereParam.Operator = WhereParameter.Operand.Maior
                        whereParam.Value = CDate(DataInicio)
                        .Query.AddWhereParemeter(whereParam)
                        rsQualificacao.Where.DtGeracao_qRh.Operator = WhereParameter.Operand.Menor
                        rsQualificacao.Where.DtGeracao_qRh.Value = DateAdd(DateInterval.Day, 1, CDate(DataFim))
                        .Query.AddWhereParemeter(rsQualificacao.Where.DtGeracao_qRh)

                    End If

                    ' Appends the status group "AND ( ... )" after the conditions above.
                    MontarCondicaoStatus(Rs, Status, IgnorarQualificados, NaoEnviados)
                End If

                ' Rows are ordered by company, then works, then qualification number. Load
                ' receives "AND" as the conjunction for conditions added without an explicit one.
                .Query.AddOrderBy("Empresa_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Obra_CapRH", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumCapRH_qRh", WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return Rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends "AND (" ... ")" to the repository query and fills the group from the three options.
    ''' Conditions without an explicit conjunction use the one passed to Load, which is AND in the
    ''' caller. Only the IS NULL test can switch to OR. primeiraParamGravado records that an earlier
    ''' condition exists that the IS NULL test should be ORed with.
    ''' </summary>
    Private Sub MontarCondicaoStatus(ByRef repositorio As CapacitacaoRH, QualificacaoStatus As Integer, IgnorarQualificados As Boolean, IncluirNaoEnviados As Boolean)
        Try
            Dim rsQualificacao As New QualificacaoRh
            Dim wp As WhereParameter

            Dim primeiraParamGravado As Boolean = False
            With repositorio
                .Query.AddConjunction(WhereParameter.Conj.AND_)
                .Query.OpenParenthesis()

                Dim pametro As DAL.WhereParameter
                'Status do filtro
                If QualificacaoStatus <> -1 Then
                    pametro = rsQualificacao.Where.TearOff.Status_qRh
                    pametro.Value = QualificacaoStatus
                    .Query.AddWhereParemeter(pametro)

                    ' For NaoEnviado the flag is set so that, together with IncluirNaoEnviados,
                    ' the group becomes (Status_qRh = NaoEnviado OR Status_qRh IS NULL). This also
                    ' picks up employees that the left join gives no qualification row.
                    If QualificacaoStatus = StatusQualificacao.NaoEnviado Then
                        primeiraParamGravado = True
                    End If

                End If

                'Ignorar Qualificados
                If IgnorarQualificados AndAlso (QualificacaoStatus = -1 Or QualificacaoStatus = StatusQualificacao.Qualificado) Then
                    ' Adds Status_qRh <> Qualificado. In SQL a comparison with NULL is never true,
                    ' so this condition alone drops employees without a qualification row; the
                    ' NaoEnviados step adds them back with OR IS NULL.
                    wp = rsQualificacao.Where.TearOff.Status_qRh
                    wp.Operator = WhereParameter.Operand.Diferente
                    wp.Value = StatusQualificacao.Qualificado
                    .Query.AddWhereParemeter(wp)
                    primeiraParamGravado = True
                End If

                'Não Enviados
                If IncluirNaoEnviados And (QualificacaoStatus = -1 Or QualificacaoStatus = StatusQualificacao.NaoEnviado) Then
                    wp = rsQualificacao.Where.TearOff.Status_qRh
                    If primeiraParamGravado Then
                        wp.Conjuction = WhereParameter.Conj.OR_
                    End If
                    wp.Operator = WhereParameter.Operand.IsNULL
                    .Query.AddWhereParemeter(wp)

                End If

                .Query.CloseParenthesis()
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets both IgnorarQualificados and NaoEnviados. With the default Status of -1, this yields
    ''' everyone not yet qualified, including employees who have no qualification row.
    ''' </summary>
    Public Function ConsultarNaoQualificados(EmpresaObra As String, Usuario As String, Optional ByVal DataInicio As String = Nothing, Optional ByVal DataFim As String = Nothing, Optional ByVal Status As Integer = -1) As CapacitacaoRH
        Try
            Return ConsultarFuncionariosEQualificacoes(EmpresaObra, Usuario, DataInicio, DataFim, Status, False, True, True)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fixed status Qualificado with no extra options gives the group (Status_qRh = Qualificado),
    ''' so employees without a qualification row are excluded.
    ''' </summary>
    Public Function ConsultarFuncionariosQualificados(ByVal EmpresaObra As String, Usuario As String, Optional ByVal DataInicio As String = Nothing, Optional ByVal DataFim As String = Nothing) As CapacitacaoRH
        Try
            Return ConsultarFuncionariosEQualificacoes(EmpresaObra, Usuario, DataInicio, DataFim, StatusQualificacao.Qualificado, False, False, False)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o repositório vazio.
    ''' </summary>
    ''' <returns>Objeto CapacitacaoRH</returns>
    Public Function CarregarRepositorioVazio(ByVal EmpresaObra As String, Usuario As String) As CapacitacaoRH
        ' CarregarVazio True forces the '0' = '1' condition. The result has the full column layout
        ' and no rows, for example to bind an empty grid.
        Try
            Return ConsultarFuncionariosEQualificacoes(EmpresaObra, Usuario, Nothing, Nothing, -1, True, False, False)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the qualifications whose NomeArquivo_qRh matches the given value through the Contem
    ''' operand.
    ''' </summary>
    Public Function ConsultarQualificacaoNomeArq(NomeArquivo As Integer) As QualificacaoRh
        Dim Rs As New QualificacaoRh
        Try
            With Rs
                .Where.NomeArquivo_qRh.Operator = WhereParameter.Operand.Contem
                .Where.NomeArquivo_qRh.Value = NomeArquivo
                .Query.Load("AND")
            End With
            Return Rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the row for a capacitation number. RowCount is 0 when none exists, which
    ''' GravarQualificacao uses to choose between insert and update. A non-empty PIS/PASEP also
    ''' joins CapacitacaoRH on Num_CapRH and requires PisPasep_CapRh to equal it.
    ''' </summary>
    Public Function ConsultarQualificacaoNumCap(NumeroCapRh As Integer, Optional ByVal numeroPISPASEP As String = "") As QualificacaoRh

        Dim Rs As New QualificacaoRh
        Dim repCapacitacao As New CapacitacaoRH

        Try

            With Rs
                .Where.NumCapRH_qRh.Value = NumeroCapRh
                If Not String.IsNullOrEmpty(numeroPISPASEP) Then
                    .Joins.Add("CapacitacaoRH")
                    .Joins("CapacitacaoRH").NumCapRH_qRh.JoinColumn = "Num_CapRH"
                    repCapacitacao.Where.PisPasep_CapRh.Value = numeroPISPASEP
                    .Query.AddWhereParemeter(repCapacitacao.Where.PisPasep_CapRh)
                End If

                .Query.Load("AND")

            End With
            Return Rs

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts as success and turns to failure only when GerPermissoes reports that the login lacks
    ''' the permission on the given program. In that case MensValidacao is copied into the result.
    ''' Exceptions propagate to the caller.
    ''' </summary>
    Public Function ValidarPermissao(ByVal LoginUsuario As String, ByVal ProgramaPermissao As String, ByVal Permissao As EnumPermissaoUAU) As ResultadoExecucao
        Dim oResultado As New ResultadoExecucao
        Dim objValidacaoPermissao As ValidadePermissao
        Dim GerPermissao As New GerPermissoes
        oResultado.Sucesso = True
        Try
            objValidacaoPermissao = New ValidadePermissao
            objValidacaoPermissao = GerPermissao.UsuarioPossuiPermissao(LoginUsuario, ProgramaPermissao, Permissao)

            If objValidacaoPermissao.TemPermissao = False Then
                oResultado.AddMensagem(objValidacaoPermissao.MensValidacao)
                oResultado.Sucesso = False
            End If

            Return oResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queues one record for the next GerarArquivo without checking it; Validacao runs only during
    ''' generation.
    ''' </summary>
    Public Sub AdicionaRegistro(dados As QualificacaoDTO)
        listQualificacao.Add(dados)
    End Sub

#Region "GERA ARQUIVO"
    ''' <summary>
    ''' Requires Emissao permission. Records are grouped by CNPJ, and each group becomes one file
    ''' named by getNomeArquivo with its own timestamp. Each valid record becomes the line
    ''' "CPF;NIS;name;ddMMyyyy", is saved as Enviado and gets an internal comment. A failed save
    ''' returns at once: files for earlier groups are already written, and earlier records of the
    ''' current group are saved although its file is not.
    ''' </summary>
    Public Function GerarArquivo(CpFToken As String, usuario As String, caminho As String) As ResultadoExecucao
        Try
            Dim RetornoMsgs As New ResultadoExecucao
            Dim resultado As New ResultadoExecucao
            Dim arquivoFormatado As String
            Dim nomeArquivo As String = ""
            Dim dataGeracao As Date
            Dim dataArquivo = ""
            Dim mensagens As String = ""
            Dim sucesso As String = ""
            Dim QualificacaoInfo As New Talledex.UAU.Repositorio.QualificacaoRhInfo
            ' qts counts written records across all groups, not per group.
            Dim qts = 0

            ' GroupBy keeps the order in which each CNPJ first appears. Each group becomes a List,
            ' so item.First supplies the CNPJ for the file name.
            Dim listaPorCnpj = listQualificacao.GroupBy(Function(qua) qua.CNPJ).Select(Function(grupo) grupo.ToList()).ToList()
            resultado = New ResultadoExecucao

            RetornoMsgs = ValidarPermissao(usuario, "FLQUALIFICACAORH", EnumPermissaoUAU.Emissao)
            If RetornoMsgs.Sucesso = False Then
                Return RetornoMsgs
            End If

            resultado.Sucesso = True
            For Each item In listaPorCnpj
                arquivoFormatado = ""
                dataGeracao = Now()
                ' Builds the timestamp yyyyMMddHHmmss from zero-padded parts, for example month 3
                ' gives "03" and hour 9 gives "09". It is taken once per group, so files built in
                ' the same second share it and differ by CNPJ.
                dataArquivo = FormataNumero(DateAndTime.Year(dataGeracao), 4) + FormataNumero(DateAndTime.Month(dataGeracao), 2) &
                 FormataNumero(DateAndTime.Day(dataGeracao), 2) + FormataNumero(DateAndTime.Hour(dataGeracao), 2) &
                 FormataNumero(DateAndTime.Minute(dataGeracao), 2) + FormataNumero(DateAndTime.Second(dataGeracao), 2)

                nomeArquivo = getNomeArquivo(item.First.CNPJ, CpFToken, dataArquivo)

                For Each algo In item
                    RetornoMsgs = New ResultadoExecucao
                    RetornoMsgs = Validacao(algo)
                    If RetornoMsgs.Sucesso = False Then
                        ' An invalid record only adds a message; it produces no file line and no
                        ' database change.
                        mensagens = mensagens + RetornoMsgs.Mensagem & vbNewLine
                    Else
                        ' The name goes through formataTexto, which cuts it to 60 characters, and
                        ' Trim then removes the padding, so names are truncated but never padded.
                        ' CDate reads DataNascimento under the current culture before it is
                        ' written as ddMMyyyy.
                        arquivoFormatado = arquivoFormatado + String.Join(";", New String() {
                                                                          algo.CPF,
                                                                          algo.NIS,
                                                                          formataTexto(algo.NomePessoa, 60).Trim(),
                                                                          Format(CDate(algo.DataNascimento), "ddMMyyyy")
                                                                          }) & vbNewLine

                        ' The same QualificacaoInfo object is reused for every record. The return
                        ' user, return date and error log are set to null each time, so no value
                        ' from an earlier record or an earlier return survives.
                        With QualificacaoInfo
                            .NumCapRH_qRh = algo.NumeroCapRH
                            .Status_qRh = CByte(StatusQualificacao.Enviado)
                            .NomeArquivo_qRh = nomeArquivo
                            .UsrGeracao_qRh = usuario
                            .DtGeracao_qRh = Now()
                            .SetColumnNull("UsrRetorno_qRh")
                            .SetColumnNull("DtRetorno_qRh")
                            .SetColumnNull("LogErro_qRh")
                        End With

                        ' Called without SeRetorno, so the generating user is checked for Inclusao
                        ' on a first save or Alteracao on a resend.
                        RetornoMsgs = GravarQualificacao(QualificacaoInfo)
                        If RetornoMsgs.Sucesso = False Then
                            Return RetornoMsgs
                        End If

                        ' The comment records the file's timestamp dataGeracao, not the
                        ' DtGeracao_qRh value set just above.
                        GerarAnexoRegistro(QualificacaoInfo, nomeArquivo, caminho, dataGeracao, usuario, algo.CodigoEmpresa)
                        qts += 1
                        sucesso = sucesso & "Funcionário(a) - " & algo.CodigoPessoa & " da empresa " & algo.CodigoEmpresa & " - " & algo.NomeEmpresa.ToUpper & "." & vbNewLine
                    End If
                Next

                ' Because qts is cumulative, the empty-text check is what prevents an empty file
                ' for a group with no valid records.
                If qts > 0 AndAlso Not String.IsNullOrEmpty(arquivoFormatado) Then
                    SalvaArquivo(arquivoFormatado, caminho, nomeArquivo)
                End If
            Next

            ' The result stays successful only when no record failed validation. Otherwise the
            ' message lists the failures first, followed by the list of written employees when any
            ' were written.
            If Not String.IsNullOrEmpty(mensagens) Then
                mensagens = "O(s) seguinte(s) funcionário(s) não foram incluído(s) no(s) arquivo(s): " & vbNewLine &
                    mensagens

                If qts > 0 Then
                    mensagens = mensagens + vbNewLine + "Arquivo(s) gerado(s) com sucesso para " & qts & " funcionário(s): " & vbNewLine & sucesso
                End If

                resultado.Sucesso = False
                resultado.AddMensagem(mensagens)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks name, CPF, NIS and birth date in that order and stops at the first empty one, so each
    ''' record yields at most one message. In VB, string equality treats Nothing as equal to "", so
    ''' a Nothing value also fails.
    ''' </summary>
    Private Function Validacao(dados As QualificacaoDTO) As ResultadoExecucao
        Dim retorno = New ResultadoExecucao
        Try
            retorno.Sucesso = True
            If dados.NomePessoa = "" Then
                retorno.Sucesso = False
                retorno.AddMensagem("- O nome não está preenchido. Funcionário(a) - " & dados.CodigoPessoa & " da empresa " & dados.CodigoEmpresa & " - " & dados.NomeEmpresa.ToUpper & ".")
                Return retorno
            End If

            If dados.CPF = "" Then
                retorno.Sucesso = False
                retorno.AddMensagem("- O CPF não está preenchico. Funcionário(a) - " & dados.CodigoPessoa & " - " & dados.NomePessoa.ToUpper & " - da empresa " & dados.CodigoEmpresa & " - " + dados.NomeEmpresa.ToUpper & ".")
                Return retorno
            End If

            If dados.NIS = "" Then
                retorno.Sucesso = False
                retorno.AddMensagem("- O NIS não está preenchido. Funcionário(a) - " & dados.CodigoPessoa & " - " & dados.NomePessoa.ToUpper & " - da empresa " & dados.CodigoEmpresa & " - " + dados.NomeEmpresa.ToUpper & ".")
                Return retorno
            End If

            If dados.DataNascimento = "" Then
                retorno.Sucesso = False
                retorno.AddMensagem("- A data de nascimento não está preenchida. Funcionário(a) - " & dados.CodigoPessoa & " - " & dados.NomePessoa.ToUpper & " - da empresa " & dados.CodigoEmpresa & " - " + dados.NomeEmpresa.ToUpper & ".")
                Return retorno
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a dot-separated name: the four-part fixed prefix, then the timestamp, CNPJ, token and
    ''' "txt". Splitting on "." puts the CNPJ at index 5, which RetornaCNPJdoArquivo reads and
    ''' ValidarNomeExtensaoArquivo's six-part minimum guards.
    ''' </summary>
    Function getNomeArquivo(CNPJ As String, CPFToken As String, dataArquivo As String) As String
        Try
            Return "D.CNS.CPF.001" + "." + dataArquivo + "." + CNPJ + "." + CPFToken + ".txt"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Trims the value, pads it on the right with spaces, then cuts it to exactly tamanho. "Ana"
    ''' with 5 gives "Ana  ", and a 70-character name with 60 keeps its first 60 characters.
    ''' </summary>
    Function formataTexto(ByVal valor As String, ByVal tamanho As Integer) As String
        Try
            Return Trim(valor).ToString.PadRight(tamanho, " ").Substring(0, tamanho)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Left-pads with zeros to at least tamanho but never cuts: 7 with 2 gives "07", and 1234 with
    ''' 2 stays "1234".
    ''' </summary>
    Function FormataNumero(ByVal valor As Long, ByVal tamanho As Integer) As String
        Try
            Return valor.ToString.PadLeft(tamanho, "0")
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The path is plain concatenation, so caminho must end with a directory separator. The file
    ''' opens in append mode, so an existing file with the same name is extended, not replaced.
    ''' </summary>
    Private Sub SalvaArquivo(ByVal arquivoFormatado As String, ByVal caminho As String, ByVal nomeArquivo As String)
        Try
            Dim writer = My.Computer.FileSystem.OpenTextFileWriter(caminho + nomeArquivo, True)
            writer.Write(arquivoFormatado)
            writer.Close()
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "RETORNO DO ARQUIVO"

    ''' <summary>
    ''' Checks the name, takes the CNPJ from it, reads the valid lines and looks up the matching
    ''' records. It then branches on the upper-cased file name: PROCESSADO, tested first, sets
    ''' Qualificado or Reprovado per line; REJEITADO sets Rejeitado; any other name is refused
    ''' without changes.
    ''' </summary>
    Public Function ProcessaArquivoRetorno(NomeArquivo As String, CaminhoArquivo As String, Usuario As String) As ResultadoExecucao
        Dim ListagemArquivo As List(Of String) = New List(Of String)
        Dim retorno As ResultadoExecucao = New ResultadoExecucao
        Dim ListagemQualificacoes As List(Of QualificacaoDTO) = New List(Of QualificacaoDTO)
        Dim listagemRetorno As List(Of QualificacaoCadastral) = New List(Of QualificacaoCadastral)
        Try
            retorno = ValidarNomeExtensaoArquivo(NomeArquivo)
            If Not retorno.Sucesso Then Return retorno

            Dim CNPJ As String = RetornaCNPJdoArquivo(NomeArquivo)

            ' ****** QUALIFICAÇÔES ****** 
            ListagemArquivo = CarregarConteudoArquivo(CaminhoArquivo)
            ' A missing file and a file with no valid lines both end here, because
            ' CarregarConteudoArquivo returns an empty list for each.
            If ListagemArquivo.Count = 0 Then
                retorno.AddMensagem("Nenhum dado encontrado no arquivo!")
                retorno.Sucesso = False
                Return retorno
            End If

            ListagemQualificacoes = RetornaListaQualificacoesDoArquivo(ListagemArquivo)
            If ListagemQualificacoes.Count > 0 Then

                If ListagemArquivo.Count > 0 Then
                    If InStr(UCase(NomeArquivo), "PROCESSADO") > 0 Then
                        listagemRetorno = ProcessaLinhasArquivoProcessado(ListagemArquivo, ListagemQualificacoes)
                        retorno = AtualizaQualificacoesArquivo(listagemRetorno, Usuario, NomeArquivo, CaminhoArquivo)
                    ElseIf InStr(UCase(NomeArquivo), "REJEITADO") > 0 Then
                        retorno = ProcessaArquivoRejeitado(ListagemArquivo, ListagemQualificacoes, NomeArquivo, CaminhoArquivo, Usuario)
                    Else
                        retorno.Sucesso = False
                        retorno.AddMensagem("Arquivo selecionado não é um arquivo de retorno válido!!")
                    End If
                Else
                    retorno.Sucesso = False
                    retorno.AddMensagem("Nenhum registro encontrado no arquivo informado!!")
                End If
            Else
                ' No record matched. The CNPJ from the name is shown with the mask, so 14 digits
                ' become NN.NNN.NNN/NNNN-NN. Convert.ToUInt64 throws if that segment is not
                ' numeric.
                If Not String.IsNullOrEmpty(CNPJ) Then
                    retorno.Sucesso = False
                    retorno.AddMensagem("Não foram encontrados funcionários vinculados ao CNPJ do arquivo processado!" & vbNewLine &
                                        "CNPJ: " & Convert.ToUInt64(CNPJ).ToString("00\.000\.000\/0000\-00"))
                End If
            End If

            Return retorno
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Matches the first field of each line against Cpf_pes with IN. Joins run from QualificacaoRh
    ''' to CapacitacaoRH by number, then to Pessoas and Empresas through CapacitacaoRH's columns.
    ''' The result columns are aliased to QualificacaoDTO property names so that ToList can map
    ''' them, and each result is an existing qualification record.
    ''' </summary>
    Private Function RetornaListaQualificacoesDoArquivo(listaLinhas As List(Of String)) As List(Of QualificacaoDTO)
        Try
            Dim rsQualificacao As New QualificacaoRh
            Dim rsPessoas As New Pessoas

            Dim separatorChar As String = ","
            ' Each first field has its quotes doubled and is wrapped in quotes; two lines starting
            ' "123;" and "456;" give '123','456'.
            Dim listaPis = String.Join(separatorChar, listaLinhas.Select(Function(linha) $"'{Split(linha, ";")(0).Replace("'", "''")}'").ToArray)

            With rsQualificacao
                .Query.AddResultColumn("Num_CapRH", "NumeroCapRH")
                .Query.AddResultColumn("PisPasep_CapRh", "NIS")
                .Query.AddResultColumn("CGC_emp", "CNPJ")
                .Query.AddResultColumn("Cod_pes", "CodigoPessoa")
                .Query.AddResultColumn("Nome_pes", "NomePessoa")
                .Query.AddResultColumn("Dtnasc_pes", "DataNascimento")
                .Query.AddResultColumn("Cpf_pes", "CPF")
                .Query.AddResultColumn("Codigo_emp", "CodigoEmpresa")
                .Query.AddResultColumn("Desc_emp", "NomeEmpresa")

                .Joins.Add("CapacitacaoRH")
                .Joins("CapacitacaoRH").NumCapRH_qRh.JoinColumn = "Num_CapRH"
                .Joins.Add("Pessoas")
                .Joins("Pessoas").AddJoinCondition(.Joins("CapacitacaoRH"),
                                               CapacitacaoRH.Parameters.CodPes_CapRH,
                                               WhereParameter.Operand.Igual).JoinColumn = "Cod_pes"
                .Joins.Add("Empresas")
                .Joins("Empresas").AddJoinCondition(.Joins("CapacitacaoRH"),
                                               CapacitacaoRH.Parameters.Empresa_CapRH,
                                               WhereParameter.Operand.Igual).JoinColumn = "Codigo_emp"


                rsPessoas.Where.Cpf_pes.Operator = WhereParameter.Operand.In_
                rsPessoas.Where.Cpf_pes.Value = listaPis
                .Query.AddWhereParemeter(rsPessoas.Where.Cpf_pes)

                .Query.Load("AND")
            End With

            Return rsQualificacao.ToList(Of QualificacaoDTO)()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps only lines that are non-blank and pass ValidaLinhaArquivo. A path that does not exist
    ''' returns an empty list without raising an error.
    ''' </summary>
    Private Function CarregarConteudoArquivo(CaminhoArquivo As String) As List(Of String)
        Dim leitor As StreamReader = Nothing
        Dim linha As String = String.Empty
        Dim listaLinhas = New List(Of String)

        Try
            If (File.Exists(CaminhoArquivo)) Then
                leitor = New StreamReader(CaminhoArquivo)
                While Not leitor.EndOfStream
                    linha = leitor.ReadLine()

                    If Trim(linha) <> String.Empty AndAlso ValidaLinhaArquivo(linha) Then
                        listaLinhas.Add(linha)
                    End If
                End While
                leitor.Close()

            End If
            Return listaLinhas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one QualificacaoCadastral of type Processado per kept line, in file order, and gives
    ''' each the full list of looked-up records.
    ''' </summary>
    Private Function ProcessaLinhasArquivoProcessado(listaLinhas As List(Of String), listaQualificacao As List(Of QualificacaoDTO)) As List(Of QualificacaoCadastral)
        Try

            Dim listaRetornos As New List(Of QualificacaoCadastral)
            Return listaLinhas.Select(Function(item) New QualificacaoCadastral(item, TipoArquivo.Processado, listaQualificacao)).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns part 5 of the dot-split name, or empty text for an empty name. Its caller runs it
    ''' after ValidarNomeExtensaoArquivo has confirmed at least six parts.
    ''' </summary>
    Private Function RetornaCNPJdoArquivo(NomeArquivo As String) As String
        Dim retorno = String.Empty
        If NomeArquivo <> String.Empty Then
            retorno = Split(NomeArquivo, ".")(5)
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' Returns Sucesso False with one combined message when any line was invalid or unmatched, or
    ''' when any save failed. Records saved before a failure stay saved.
    ''' </summary>
    Private Function AtualizaQualificacoesArquivo(Listagem As List(Of QualificacaoCadastral), Usuario As String, NomeArquivo As String, Caminho As String) As ResultadoExecucao
        Try
            Dim MensagemErroRetorno = ""
            Dim repQualificacao As New QualificacaoRhInfo
            Dim resultadoAtualizacao As New ResultadoExecucao
            resultadoAtualizacao.Sucesso = True
            For Each linha In Listagem
                ' Each matched record is reloaded by its number and stamped with the return date
                ' and user. A valid line sets Qualificado and clears the error log; any other line
                ' sets Reprovado and keeps the line's error. An internal comment is recorded for
                ' every record saved.
                If linha.ExisteQualificacao Then
                    For Each Qualificação In linha.Qualificacoes
                        ' Reloads the stored row so that Alter writes its current values with only
                        ' the return fields changed.
                        repQualificacao = ConsultarQualificacaoNumCap(Qualificação.NumeroCapRH).GetInfoData
                        With repQualificacao
                            .DtRetorno_qRh = Now()
                            .UsrRetorno_qRh = Usuario
                            If linha.RegistroValido Then
                                .Status_qRh = CByte(StatusQualificacao.Qualificado)
                                .SetColumnNull("LogErro_qRh")
                            Else
                                .Status_qRh = CByte(StatusQualificacao.Reprovado)
                                .LogErro_qRh = Trim(linha.MensagemErro)
                                resultadoAtualizacao.Sucesso = False
                                MensagemErroRetorno += MontaMensagemRetornoErro(Qualificação, linha.MensagemErro)
                            End If
                        End With
                        ' SeRetorno True checks UsrRetorno_qRh. The row was just loaded, so the
                        ' update path applies and Alteracao is required. The comment is added only
                        ' after a successful save.
                        Dim resultadoGravacao As ResultadoExecucao = GravarQualificacao(repQualificacao, True)
                        If resultadoGravacao.Sucesso Then
                            GerarAnexoRegistro(repQualificacao, NomeArquivo, Caminho, Now(), Usuario, Qualificação.CodigoEmpresa)
                        Else
                            resultadoAtualizacao.Sucesso = False
                            MensagemErroRetorno += MontaMensagemRetornoErro(Qualificação, resultadoGravacao.Mensagem)
                        End If
                    Next
                Else
                    ' A line without a matching record saves nothing, and its error is listed for
                    ' each record the line refers to.
                    resultadoAtualizacao.Sucesso = False
                    linha.Qualificacoes.ForEach(Sub(q)
                                                    MensagemErroRetorno += MontaMensagemRetornoErro(q, linha.MensagemErro) & vbNewLine
                                                End Sub)
                End If
            Next

            ' The header is prepended only when at least one error was collected.
            If Not resultadoAtualizacao.Sucesso Then
                MensagemErroRetorno = "Seguintes erros encontrados no processamento do arquivo: " & vbNewLine & MensagemErroRetorno
                resultadoAtualizacao.AddMensagem(MensagemErroRetorno)
            End If
            Return resultadoAtualizacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks every record of one rejected line as Rejeitado with that line's MensagemErro, stamps
    ''' the return date and user, saves it as a return, and adds a comment after each successful
    ''' save.
    ''' </summary>
    Private Function AtualizaQualificacoesArquivoRejeitado(oQualificacao As QualificacaoCadastral, Usuario As String, NomeArquivo As String, Caminho As String, MensagemErro As String) As ResultadoExecucao
        Try
            Dim repQualificacao As New QualificacaoRhInfo
            Dim repCap As New QualificacaoRh
            Dim resultadoAtualizacao As New ResultadoExecucao
            resultadoAtualizacao.Sucesso = True

            For Each Qualificação In oQualificacao.Qualificacoes
                ' Reloads the stored row before changing only its return fields.
                repQualificacao = ConsultarQualificacaoNumCap(Qualificação.NumeroCapRH).GetInfoData
                With repQualificacao
                    .DtRetorno_qRh = Now()
                    .UsrRetorno_qRh = Usuario
                    .Status_qRh = CByte(StatusQualificacao.Rejeitado)
                    .LogErro_qRh = oQualificacao.MensagemErro
                End With
                resultadoAtualizacao = GravarQualificacao(repQualificacao, True)

                If resultadoAtualizacao.Sucesso Then
                    GerarAnexoRegistro(repQualificacao, NomeArquivo, Caminho, Now(), Usuario, Qualificação.CodigoEmpresa)
                End If
            Next
            Return resultadoAtualizacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Formats one error block: a row of asterisks, "Funcionário: &lt;number&gt; - &lt;name&gt;",
    ''' the error, and a blank line. Callers concatenate these blocks.
    ''' </summary>
    Private Function MontaMensagemRetornoErro(qualificacao As QualificacaoDTO, mensagemErro As String) As String
        Try
            Dim msg = String.Empty
            msg = "*******************************************************************************************" & vbNewLine
            msg += String.Format("Funcionário: {0} - {1}", qualificacao.NumeroCapRH, qualificacao.NomePessoa) & vbNewLine
            msg += mensagemErro & vbNewLine
            Return msg & vbNewLine
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one QualificacaoCadastral of type Rejeitado per line and lists the error of every
    ''' line. It then saves the lines that match records through
    ''' AtualizaQualificacoesArquivoRejeitado and adds any failed-save messages.
    ''' </summary>
    Private Function ProcessaArquivoRejeitado(listaLinhas As List(Of String), listaQualificacao As List(Of QualificacaoDTO), NomeArquivo As String, Caminho As String, Usuario As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim listaQualificacoes As New List(Of QualificacaoCadastral)
            Dim MensagemErroRetorno = String.Empty
            resultado.Sucesso = True

            listaQualificacoes = listaLinhas.Select(Function(item) New QualificacaoCadastral(item, TipoArquivo.Rejeitado, listaQualificacao)).ToList()

            For Each algo In listaQualificacoes
                If Not String.IsNullOrEmpty(algo.MensagemErro) Then
                    algo.Qualificacoes.ForEach(Sub(q)
                                                   MensagemErroRetorno = MensagemErroRetorno + MontaMensagemRetornoErro(q, algo.MensagemErro) + vbNewLine
                                               End Sub)
                    resultado.Sucesso = False
                End If
            Next

            If Not resultado.Sucesso Then
                MensagemErroRetorno = "Seguintes erros encontrados no processamento do arquivo: " & vbNewLine & MensagemErroRetorno
                resultado.AddMensagem(MensagemErroRetorno)
            End If

            ' The line errors are already in the message at this point, so it lists every line
            ' with an error whether or not its records are saved; failed saves are added below.
            For Each qualificacao In listaQualificacoes
                If qualificacao.ExisteQualificacao Then
                    Dim resultadoGravacao As ResultadoExecucao = AtualizaQualificacoesArquivoRejeitado(qualificacao, Usuario, NomeArquivo, Caminho, resultado.Mensagem)
                    If Not resultadoGravacao.Sucesso Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(resultadoGravacao.Mensagem)
                    End If
                End If
            Next

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Métodos para anexar comentário"

    ''' <summary>
    ''' Builds the comment text from the file name, path, date, upper-cased user and status
    ''' description. The error log is appended only when the column is neither null nor empty.
    ''' </summary>
    Private Sub GerarAnexoRegistro(Info As QualificacaoRhInfo, NomeArquivo As String, Caminho As String, DataGravacao As Date, Usuario As String, CodigoEmpresa As Integer)
        Try

            Dim Mensagem = ""
            Mensagem = "Qualificação Profissional: " & vbNewLine
            Mensagem += " Arquivo = " & NomeArquivo & vbNewLine
            Mensagem += " Caminho da gravação = " & Caminho & vbNewLine
            Mensagem += " Data = " & DataGravacao & vbNewLine
            Mensagem += " Usuário = " & UCase(Usuario) & vbNewLine
            Mensagem += " situação = " & UCase(RetornaDescricaoStatusQualificacao(Info.Status_qRh)) & vbNewLine

            ' IsColumnNull is tested first, so LogErro_qRh is read only when the column has a
            ' value.
            If Not Info.IsColumnNull("LogErro_qRh") AndAlso Not String.IsNullOrEmpty(Info.LogErro_qRh) Then
                Mensagem += " Log de erro = " & Info.LogErro_qRh
            End If

            GravandoAnexoQualificacao(Info, Mensagem, Usuario, CodigoEmpresa)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an internal comment under "QUALIFICACAORH &lt;number&gt;" for the company with Grupo
    ''' selection, then refreshes the comment links for that key and company. ExcluirQualificacao
    ''' deletes by this same key.
    ''' </summary>
    Private Sub GravandoAnexoQualificacao(infoQualificacao As QualificacaoRhInfo, mensagem As String, usuario As String, codEmpresa As Integer)
        Dim oGerAnexo As New GerAnexo
        Try

            oGerAnexo = New GerAnexo
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna,
                                            "QUALIFICACAORH " & infoQualificacao.NumCapRH_qRh,
                                            mensagem,
                                            Now(),
                                            usuario,
                                            codEmpresa,
                                            Nothing,
                                            GerAnexo.TipoSelecaoComentario.Grupo,
                                            Nothing
                                            )

            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "QUALIFICACAORH " & infoQualificacao.NumCapRH_qRh, codEmpresa, True)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Maps StatusQualificacao values to display text. An unknown value gives empty text, which
    ''' leaves "situação = " blank in the comment.
    ''' </summary>
    Function RetornaDescricaoStatusQualificacao(status As Integer) As String
        Select Case status
            Case StatusQualificacao.NaoEnviado
                Return "Não Enviado"
            Case StatusQualificacao.Enviado
                Return "Enviado"
            Case StatusQualificacao.Reprovado
                Return "Reprovado"
            Case StatusQualificacao.Qualificado
                Return "Qualificado"
            Case StatusQualificacao.Rejeitado
                Return "Rejeitado"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' A line needs a ';' and a first field whose digits alone parse to a positive number.
    ''' "123.456;x" gives 123456 and is kept. "abc;x" has no digits, so TryParse fails and leaves 0,
    ''' and the line is dropped.
    ''' </summary>
    Private Function ValidaLinhaArquivo(conteudo As String) As Boolean
        If Trim(conteudo) = String.Empty Then Return False

        ' validações simples
        Dim pos As Integer = InStr(conteudo, ";")
        If pos <= 0 Then
            Return False
        End If

        Dim nis As Double
        Double.TryParse(Regex.Replace(Split(conteudo, ";")(0), "[^0-9]", ""), nis)
        If nis <= 0 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Both checks run, so both messages can appear together. Sucesso is True only when no message
    ''' was added. The six-part minimum matches the index 5 that RetornaCNPJdoArquivo reads.
    ''' </summary>
    Private Function ValidarNomeExtensaoArquivo(NomeArquivo As String) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim infoArq As New FileInfo(NomeArquivo)
        Try
            If Split(NomeArquivo, ".").Length < 6 Then
                retorno.AddMensagem("O nome do arquivo é inválido!")
            End If

            If infoArq.Extension <> ".txt" Then
                retorno.AddMensagem("A extensão do arquivo é inválida!")
            End If
            retorno.Sucesso = retorno.QuantidadeMensagens = 0
            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Only records whether Dispose has run; the class fields hold no unmanaged resources to
    ''' release.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released here; the method only sets the flag.
        If Not Me.disposedValue Then

        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado pelo Visual Basic para implementar corretamente o modelo descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza no método Dispose(ByVal disposing As Boolean) acima.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
