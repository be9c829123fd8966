' Checks employee entries against payroll and company records, and saves, deletes and validates
' the employment-contract and intern data of an HR record. The two consistency queries first make
' one batch lookup of CapacitacaoRH numbers for all distinct CPFs, then run one SQL query per
' input entry that has a matching record. The save methods stamp the user and current time, choose
' insert or update by whether a record already exists, and check the matching permission on
' "FLFICHAFUNCIONAL" first; a refusal becomes Sucesso = False with the permission message, and
' nothing is written. The contract validation gathers every invalid field into one message instead
' of stopping at the first.
Imports System.Linq
Imports System.Text
Imports System.Text.StringBuilder
Imports System.Web.Services.Protocols
Imports Talledex.ExtensionMethods
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAU.DocumentosDigitais.Repositorio

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Returns one (CPF, registration, Num_CapRH) tuple per CapacitacaoRH row whose person has one
    ''' of the given CPFs; a CPF with no record adds nothing, and one with several registrations
    ''' adds several tuples.
    ''' </summary>
    Private Function ConsultarNumCapRHPorCpf(cpf As List(Of String)) As List(Of (String, String, String))
        Dim sql As New StringBuilder
        Dim oConsulta As New CalculoMes
        Dim retorno As New List(Of (String, String, String))

        Try

            ' Drops null or blank entries, doubles any apostrophe and wraps each CPF in single
            ' quotes so it can sit inside the SQL IN list; for example, 12345678901 becomes
            ' '12345678901'.
            Dim listaCpf As List(Of String) = cpf.Where(Function(c) Not String.IsNullOrWhiteSpace(c)) _
                                          .Select(Function(c) $"'{Strings.Replace(c, "'", "''")}'").ToList()

            ' With nothing left to search, the method returns the empty list without querying,
            ' because an empty IN () list would not be valid SQL.
            If listaCpf.Count = 0 Then
                Return retorno
            End If

            ' Produces the comma-separated literal list, e.g. '111','222' for two CPFs.
            Dim datas As String = String.Join(",", listaCpf)

            sql.AppendLine("SELECT cpf_pes, MatFunc_CapRh, Num_CapRH FROM CapacitacaoRH")
            sql.AppendLine("INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes")
            sql.AppendLine($"WHERE Pessoas.cpf_pes IN ({datas})")

            ' The query result is then walked row by row through GetColumn and MoveNext.
            oConsulta.loadDefaultView(sql.ToString)

            If oConsulta.RowCount > 0 Then
                For i As Integer = 0 To oConsulta.RowCount - 1
                    ' The tuple order is (CPF, registration, Num_CapRH). Callers match Item1 and
                    ' Item2 against the CPF and registration and read Item3, so the order must not
                    ' change.
                    retorno.Add((CType(oConsulta.GetColumn("cpf_pes"), String),
                                 CType(oConsulta.GetColumn("MatFunc_CapRh"), String),
                                 CType(oConsulta.GetColumn("Num_CapRh"), String)))
                    oConsulta.MoveNext()
                Next
            End If

            Return retorno

        Catch ex As Exception
            ' Rethrows the same exception with its stack trace; no handling is done here.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Input tuples are (company CGC, CPF, registration, payroll date). For each entry it returns
    ''' at most one row: CPF, registration, payroll date, CapacitacaoRH number, company and Obra.
    ''' Item1 must have at least eight characters, or Substring throws. Item4 must convert with
    ''' CDate, or the call fails.
    ''' </summary>
    Public Function ValidarConsistenciaFuncionariosEmpresas(listaValidacao As List(Of (String, String, String, String))) As List(Of (String, String, String, String, String, String))
        Dim sql As New StringBuilder
        Dim oConsulta As New CalculoMes
        Dim retorno As New List(Of (String, String, String, String, String, String))

        Try

            ' Distinct CPFs let a single lookup serve every entry, including entries that repeat a
            ' CPF.
            Dim listaCpf As List(Of String) = listaValidacao.Select(Function(x) x.Item2).Distinct.ToList()
            Dim listaNumCapRH As List(Of (String, String, String)) = ConsultarNumCapRHPorCpf(listaCpf)

            For Each var In listaValidacao

                ' A CPF may hold several CapacitacaoRH records, one per registration, so the
                ' record is the one of this CPF and registration.
                Dim numcapRH As String = listaNumCapRH.Where(Function(x) x.Item1 = var.Item2 AndAlso x.Item2 = var.Item3).Select(Function(x) x.Item3).FirstOrDefault

                ' Entries with no CapacitacaoRH record of their CPF and registration are skipped.
                ' The result can be shorter than the input and must not be matched to it by index.
                If numcapRH IsNot Nothing AndAlso numcapRH.Length > 0 Then

                    ' The builder is reused across entries, so it is cleared before each entry's
                    ' query is written.
                    sql.Clear()

                    ' Only the first eight characters of the company CGC are compared with the
                    ' first eight of Item1, so any company sharing that prefix matches. The
                    ' employee's HR record is joined to the subquery MontaCapRHEmpresa builds for
                    ' this number and payroll date. The subquery's payroll date must also equal
                    ' Item4.
                    sql.AppendLine($"SELECT cpf_pes, MatFunc_CapRH, DataFolha_CapEmp, NumCapRH_CapEmp, Empresa_CapEmp, Obra_CapEmp FROM CapacitacaoRH
                                    INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes
                                    INNER JOIN (
                                        {MontaCapRHEmpresa(numcapRH, CDate(var.Item4))}
                                    ) CapRHEmpresa ON CapacitacaoRH.Num_CapRH = CapRHEmpresa.NumCapRh_CapEmp
                                    INNER JOIN Empresas ON CapRhEmpresa.Empresa_CapEmp = Empresas.Codigo_emp
                                    WHERE Pessoas.cpf_pes = '{Strings.Replace(var.Item2, "'", "''")}'
                                       AND LEFT(Empresas.CGC_emp, 8) = '{Strings.Replace(var.Item1.Substring(0, 8), "'", "''")}'
                                       AND CapRhEmpresa.DataFolha_CapEmp = {FormatarDataBD(CDate(var.Item4), False)}
                                       AND CapacitacaoRH.MatFunc_CapRh = '{Strings.Replace(var.Item3, "'", "''")}'")

                    oConsulta.loadDefaultView(sql.ToString)

                    ' Only the row at the view's current position is read, so an entry adds one
                    ' result at most, even when the join returns several rows.
                    If oConsulta.RowCount > 0 Then
                        retorno.Add((CType(oConsulta.GetColumn("cpf_pes"), String),
                                     CType(oConsulta.GetColumn("MatFunc_CapRH"), String),
                                     CType(oConsulta.GetColumn("DataFolha_CapEmp"), String),
                                     CType(oConsulta.GetColumn("NumCapRH_CapEmp"), String),
                                     CType(oConsulta.GetColumn("Empresa_CapEmp"), String),
                                     CType(oConsulta.GetColumn("Obra_CapEmp"), String)))

                    End If

                End If

            Next

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same filtering as ValidarConsistenciaFuncionariosEmpresas, with the same Item1 length and
    ''' Item4 date preconditions, but each result holds only CPF, registration and payroll date.
    ''' Entries without a CapacitacaoRH record or without a matching row are left out.
    ''' </summary>
    Public Function ConsultarFuncionariosEmpresas(listaValidacao As List(Of (String, String, String, String))) As List(Of (String, String, String))
        Dim sql As New StringBuilder
        Dim oConsulta As New CalculoMes
        Dim retorno As New List(Of (String, String, String))

        Try

            Dim listaCpf As List(Of String) = listaValidacao.Select(Function(x) x.Item2).Distinct.ToList()
            Dim listaNumCapRH As List(Of (String, String, String)) = ConsultarNumCapRHPorCpf(listaCpf)

            For Each var In listaValidacao
                ' The CapacitacaoRH number must belong to this entry's CPF and registration;
                ' FirstOrDefault yields Nothing when no record matches.
                Dim numcapRH As String = listaNumCapRH.Where(Function(x) x.Item1 = var.Item2 AndAlso x.Item2 = var.Item3).Select(Function(x) x.Item3).FirstOrDefault

                If numcapRH IsNot Nothing AndAlso numcapRH.Length > 0 Then

                    sql.Clear()

                    sql.AppendLine($"SELECT cpf_pes, MatFunc_CapRH, DataFolha_CapEmp FROM CapacitacaoRH
                                    INNER JOIN Pessoas ON CapacitacaoRH.CodPes_CapRH = Pessoas.cod_pes
                                    INNER JOIN (
                                        {MontaCapRHEmpresa(numcapRH, CDate(var.Item4))}
                                    ) CapRHEmpresa ON CapacitacaoRH.Num_CapRH = CapRHEmpresa.NumCapRh_CapEmp
                                    INNER JOIN Empresas ON CapRhEmpresa.Empresa_CapEmp = Empresas.Codigo_emp
                                    WHERE Pessoas.cpf_pes = '{Strings.Replace(var.Item2, "'", "''")}'
                                       AND LEFT(Empresas.CGC_emp, 8) = '{Strings.Replace(var.Item1.Substring(0, 8), "'", "''")}'
                                       AND CapRhEmpresa.DataFolha_CapEmp = {FormatarDataBD(CDate(var.Item4), False)}
                                       AND CapacitacaoRH.MatFunc_CapRh = '{Strings.Replace(var.Item3, "'", "''")}'")

                    oConsulta.loadDefaultView(sql.ToString)

                    If oConsulta.RowCount > 0 Then
                        retorno.Add((CType(oConsulta.GetColumn("cpf_pes"), String),
                                     CType(oConsulta.GetColumn("MatFunc_CapRH"), String),
                                     CType(oConsulta.GetColumn("DataFolha_CapEmp"), String)))
                    End If

                End If
            Next

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The user and timestamp are written into the passed object before the permission check, so
    ''' the caller's object is changed even when saving is refused.
    ''' </summary>
    Public Function GravarDadosContratoTrabalho(oContratoTrabalhoInfo As CapRHContratoTrabalhoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim oExecucao As ResultadoExecucao
        Dim oContratoTrabalho As New CapRHContratoTrabalho
        Dim verificaPermissao As New Comp.Seguranca.ValidadePermissao
        Dim oGerPermissoes As New GerPermissoes
        Try

            oExecucao = New ResultadoExecucao
            verificaPermissao = New Seguranca.ValidadePermissao
            oExecucao.Sucesso = True

            oContratoTrabalhoInfo.UsrAlt_CapRhCT = usuarioLogado
            oContratoTrabalhoInfo.DataAlt_CapRhCT = Date.Now

            ' A record is new when no contract row exists for its NumCapRH; a new record needs
            ' Inclusao permission, an existing one Alteracao.
            If ConsultarCapRhContratoTrabalhoPorCodigo(oContratoTrabalhoInfo.NumCapRH_CapRhCT).RowCount = 0 Then
                verificaPermissao = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAFUNCIONAL", EnumPermissaoUAU.Inclusao)
                If verificaPermissao.TemPermissao Then
                    InserirCapRHContratoTrabalho(oContratoTrabalhoInfo)
                Else
                    oExecucao.Sucesso = False
                    ' On refusal the result carries the permission message and the record is
                    ' neither inserted nor updated.
                    oExecucao.AddMensagem(verificaPermissao.MensValidacao)
                End If
            Else
                verificaPermissao = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAFUNCIONAL", EnumPermissaoUAU.Alteracao)
                If verificaPermissao.TemPermissao Then
                    AlterarCapRHContratoTrabalho(oContratoTrabalhoInfo)
                Else
                    oExecucao.Sucesso = False
                    oExecucao.AddMensagem(verificaPermissao.MensValidacao)
                End If

            End If

            Return oExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same flow as GravarDadosContratoTrabalho, for intern data: stamp user and time, look up by
    ''' Num_CapRhEst, then insert or update, each behind its permission.
    ''' </summary>
    Public Function GravarDadosEstagiario(oEstagiarioInfo As CapRHEstagiarioInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim oExecucao As ResultadoExecucao
        Dim oEstagiario As New CapRHEstagiario
        Dim verificaPermissao As New Comp.Seguranca.ValidadePermissao
        Dim oGerPermissoes As New GerPermissoes
        Try

            oExecucao = New ResultadoExecucao
            verificaPermissao = New Seguranca.ValidadePermissao
            oExecucao.Sucesso = True

            oEstagiarioInfo.UsrAlt_CapRhEst = usuarioLogado
            oEstagiarioInfo.DataAlt_CapRhEst = Date.Now

            If oEstagiarioInfo.IsColumnNull(oEstagiarioInfo.ColumnNames.AreaAtuacao_CapRhEst) Then
                oEstagiarioInfo.SetColumnNull(oEstagiarioInfo.ColumnNames.AreaAtuacao_CapRhEst)
            End If

            If oEstagiarioInfo.IsColumnNull(oEstagiarioInfo.ColumnNames.NrApol_CapRhEst) Then
                oEstagiarioInfo.SetColumnNull(oEstagiarioInfo.ColumnNames.NrApol_CapRhEst)
            End If

            ' Existence is decided by the intern record number alone; any returned row leads to an
            ' update.
            If ConsultarCapRHEstagiario(oEstagiarioInfo.Num_CapRhEst).RowCount = 0 Then
                verificaPermissao = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAFUNCIONAL", EnumPermissaoUAU.Inclusao)
                If verificaPermissao.TemPermissao Then
                    InserirCapRHEstagiario(oEstagiarioInfo)
                Else
                    oExecucao.Sucesso = False
                    oExecucao.AddMensagem(verificaPermissao.MensValidacao)
                End If
            Else
                verificaPermissao = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAFUNCIONAL", EnumPermissaoUAU.Alteracao)
                If verificaPermissao.TemPermissao Then
                    AlterarCapRHEstagiario(oEstagiarioInfo)
                Else
                    oExecucao.Sucesso = False
                    oExecucao.AddMensagem(verificaPermissao.MensValidacao)
                End If
            End If

            Return oExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The data-access object lives only for this insert and is disposed when the Using block ends,
    ''' even if Insert throws.
    ''' </summary>
    Private Sub InserirCapRHContratoTrabalho(oContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)
        Try


            Using oContratoTrab As New CapRHContratoTrabalho
                oContratoTrab.Insert(oContratoTrabalhoInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub InserirCapRHEstagiario(oEstagioInfo As CapRHEstagiarioInfo)
        Try

            Using oEstagiario As New CapRHEstagiario
                oEstagiario.Insert(oEstagioInfo)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarCapRHContratoTrabalho(oContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)
        Try
            Using oContratoTrabalho As New CapRHContratoTrabalho
                oContratoTrabalho.Alter(oContratoTrabalhoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AlterarCapRHEstagiario(oEstagiario As CapRHEstagiarioInfo)
        Try

            Using oEstagio As New CapRHEstagiario
                oEstagio.Alter(oEstagiario)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleting needs Exclusao permission on "FLFICHAFUNCIONAL"; without it, nothing is deleted and
    ''' the failure comes back in the result rather than as an exception.
    ''' </summary>
    Public Function ExcluirDadosContratoTrabalho(oContratoTrabalhoInfo As CapRHContratoTrabalhoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim oExecucao As ResultadoExecucao
        Dim verificaPermissao As Comp.Seguranca.ValidadePermissao
        Dim oGerPermissoes As GerPermissoes
        Try
            oExecucao = New ResultadoExecucao
            oGerPermissoes = New GerPermissoes
            verificaPermissao = New Seguranca.ValidadePermissao
            oExecucao.Sucesso = True

            verificaPermissao = oGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAFUNCIONAL", EnumPermissaoUAU.Exclusao)
            If verificaPermissao.TemPermissao Then
                ExcluirCapRHContratoTrabalho(oContratoTrabalhoInfo)
            Else
                oExecucao.Sucesso = False
                oExecucao.AddMensagem(verificaPermissao.MensValidacao)
            End If

            Return oExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub ExcluirCapRHContratoTrabalho(oContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)
        Try
            Using oContratoTrabalho As New CapRHContratoTrabalho
                oContratoTrabalho.Delete(oContratoTrabalhoInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each failed rule appends a field name or a sentence plus a line break to camposInvalidos.
    ''' Success depends only on whether anything was appended. The term-date rules run only when
    ''' tipoContrato equals ttPrazoDeterminadoDias, so the default 0 skips them.
    ''' </summary>
    Public Function ValidaInfoCapRHContratoTrabalho(infoContratoTrab As CapRHContratoTrabalhoInfo, Optional tipoContrato As Integer = 0) As ResultadoExecucao
        Dim retorno As ResultadoExecucao
        Dim camposInvalidos As String
        Dim dataTransferencia As Date
        Dim oTransferencia As New CapRHTransferencia

        Try
            retorno = New ResultadoExecucao

            ' The admission date is read before any check and is used only to compare against the
            ' contract's term date.
            Dim dataadm = Me.BuscarCapacitacaoRHPorFuncionario(infoContratoTrab.NumCapRH_CapRhCT).DtAdimissao_CapRH

            camposInvalidos = String.Empty

            retorno.Sucesso = True

            With infoContratoTrab

                ' Plain assignment is used here because this is the first possible entry; every
                ' later rule appends.
                If .IsColumnNull(.ColumnNames.NumCapRH_CapRhCT) Then
                    camposInvalidos = "Contrato de trabalho" & vbCrLf
                End If

                ' A code counts as missing when it is null or not greater than zero, so a stored 0
                ' is reported the same as an empty field.
                If .IsColumnNull(.ColumnNames.TipoRegTrab_CapRhCT) Or Not .GetValueColumn(.ColumnNames.TipoRegTrab_CapRhCT) > 0 Then
                    camposInvalidos &= "Regime trabalhista" & vbCrLf
                End If

                If .IsColumnNull(.ColumnNames.TipoRegPrev_CapRhCT) Or Not .GetValueColumn(.ColumnNames.TipoRegPrev_CapRhCT) > 0 Then
                    camposInvalidos &= "Regime previdenciário" & vbCrLf
                End If

                If .IsColumnNull(.ColumnNames.TpAdmissao_CapRhCT) Or Not .GetValueColumn(.ColumnNames.TpAdmissao_CapRhCT) > 0 Then
                    camposInvalidos &= "Tipo de admissão" & vbCrLf
                End If

                If .IsColumnNull(.ColumnNames.IndAdmissao_CapRhCT) Or Not .GetValueColumn(.ColumnNames.IndAdmissao_CapRhCT) > 0 Then
                    camposInvalidos &= "Indicativo admissão" & vbCrLf
                ' The process number is required only when the admission indicator is present and
                ' equals 3; an indicator of 3 with an empty NrProcTrab_CapRhCT adds "Núm.
                ' processo".
                ElseIf .GetValueColumn(.ColumnNames.IndAdmissao_CapRhCT) = 3 _
                    And String.IsNullOrEmpty(.GetValueColumn(.ColumnNames.NrProcTrab_CapRhCT)) Then
                    camposInvalidos &= "Núm. processo" & vbCrLf
                End If

                If .IsColumnNull(.ColumnNames.NatAtividade_CapRhCT) Or Not .GetValueColumn(.ColumnNames.NatAtividade_CapRhCT) > 0 Then
                    camposInvalidos &= "Natureza da atividade" & vbCrLf
                End If

                ' More than 11 characters is rejected, the digit count of a CPF; an empty value
                ' passes this rule.
                If Not String.IsNullOrEmpty(.CpfSubstituido_CapRhCT) AndAlso .CpfSubstituido_CapRhCT.Length > 11 Then
                    camposInvalidos &= "CPF do funcionário não pode conter mais de 11 caracteres. " & vbCrLf
                End If

                If tipoContrato = Enumeradores.teContratoTrabalho.ttPrazoDeterminadoDias Then

                    ' A missing term date or Date.MinValue both count as not given, and the later
                    ' comparisons are then skipped.
                    If .IsColumnNull(.ColumnNames.DtTerminoContrato_CapRhCT) Or .GetValueColumn(.ColumnNames.DtTerminoContrato_CapRhCT) = Date.MinValue Then
                        camposInvalidos &= "Término do contrato por prazo determinado deve ser informado quando o tipo de contrato for igual a '" & Enumeradores.teContratoTrabalho.ttPrazoDeterminadoDias & " - Prazo determinado, definido em dias;' " & vbCrLf
                    ' A term date earlier than admission is reported, and the transfer lookup is
                    ' skipped.
                    ElseIf .GetValueColumn(.ColumnNames.DtTerminoContrato_CapRhCT) < dataadm Then
                        camposInvalidos &= "Campo data término de contrato não pode ser menor que data de admissão" & vbCrLf
                    Else
                        ' The transfer lookup runs only when the term date is present and not
                        ' before admission. If the latest transfer starts after the term date, the
                        ' contract is reported; with no transfer row, nothing is added.
                        oTransferencia = RetornaUltimaTransferenciaEsocialCagedRais(infoContratoTrab.NumCapRH_CapRhCT, True)

                        If oTransferencia.RowCount > 0 Then
                            dataTransferencia = oTransferencia.DataInicio_CapRhTra

                            If .GetValueColumn(.ColumnNames.DtTerminoContrato_CapRhCT) < dataTransferencia Then
                                camposInvalidos &= "Campo data término de contrato não pode ser menor que data de transferência" & vbCrLf
                            End If

                        End If

                    End If
                End If

                ' Motive 1 requires a substituted-employee CPF; a null motive or any other value
                ' skips this rule.
                If Not .IsColumnNull(.ColumnNames.MotivoContratacao_CapRhCT) AndAlso .MotivoContratacao_CapRhCT = 1 AndAlso String.IsNullOrEmpty(.CpfSubstituido_CapRhCT) Then
                    camposInvalidos &= "CPF do funcionário substituído é obrigatório quando o valor do campo 'Motivo da contratação' é: 1 - Necessidade transitória de substituição de seu pessoal regular. " & vbCrLf
                End If

            End With

            ' All collected problems go into a single message after a heading line, so the caller
            ' sees every invalid field at once.
            If camposInvalidos.Length > 0 Then
                retorno.Sucesso = False
                retorno.AddMensagem("Verificar os seguintes campos do contrato do trabalhador: " & vbCrLf & camposInvalidos)
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function
End Class
