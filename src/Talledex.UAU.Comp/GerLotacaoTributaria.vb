' Validates, saves, deletes and audits lotação tributária records and their terceiros rows, and
' builds the queries used to generate S-1020 eSocial events. GravarLotacao runs ValidaLotacao
' first. That method finds any existing record for the same company and obra and checks the
' validity period. Only for companies flagged to send eSocial does it go on to check pending
' events, establishments, FPAS and numeric codes. GravarLotacao then inserts the record or calls
' AlterarLotacao. Each alteration of a lotação or a terceiro row writes an internal attachment
' comment with the old and new values of selected fields. Terceiro codes are summed per lotação to
' check and refresh the codes stored on the lotação.
Imports UAUADODB
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerLotacaoTributaria
    Implements IDisposable
    ''' <summary>
    ''' Joins the parts of the record key built by RetornaChaveRegistro, which the pending-event
    ''' checks and the period validation use to find S-1020 events for a company or obra.
    ''' </summary>
    Protected Const Separador As String = "|"
    ''' <summary>
    ''' Backing field for CamposESocial; it stays Nothing until the property is first read.
    ''' </summary>
    Private _CamposESocial As List(Of String)
    ''' <summary>
    ''' Columns whose change makes ValidarAlteracaoPeriodoValidade run the eSocial validity-period
    ''' check. If a change touches only other columns, that check is skipped. It also lists the key
    ''' columns Num, EmpObr and CodObr, which the comment labels in CamposParaComentariosLotacao
    ''' leave out.
    ''' </summary>
    Friend ReadOnly Property CamposESocial As List(Of String)
        Get
            ' Built once per instance on first access, then reused on every later read.
            If IsNothing(_CamposESocial) Then
                _CamposESocial =
                    New List(Of String) From {
                        "Num_LotTrib",
                        "EmpObr_LotTrib",
                        "CodObr_LotTrib",
                        "DataInicio_LotTrib",
                        "DataTermino_LotTrib",
                        "TipoLotacao_LotTrib",
                        "Fpas_LotTrib",
                        "CodTercs_LotTrib",
                        "CodTercsSusp_LotTrib",
                        "Contratante_LotTrib",
                        "Proprietario_LotTrib"
                    }
            End If
            Return _CamposESocial
        End Get
    End Property

    ''' <summary>
    ''' Collects every failure into one ResultadoExecucao rather than stopping at the first, so the
    ''' caller sees all messages together. Sucesso is False if any check failed. The period check
    ''' always runs. The remaining checks are skipped when the company has no eSocial flag or has it
    ''' off. In that case the period check result is returned on its own.
    ''' </summary>
    Public Function ValidaLotacao(infoLotacao As LotacaoTributariaInfo) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao With {.Sucesso = True}
            Dim pendente As New EventoPendente
            Dim empresa As New EmpRH
            Dim estabelecimento As New Estabelecimento
            Dim infoLotacaoExistente As New LotacaoTributariaInfo
            Dim gerobras As New GerObras
            Dim infoObra As New ObrasInfo
            Dim infoobraRh As New ObraRHInfo
            ' Looks up an existing lotação by company and obra, with an empty string when there is
            ' no obra. This happens before any check so that a record typed without its number is
            ' still matched to the stored one.
            Dim repositoryExistente As LotacaoTributaria =
                    ConsultarLotacaotributariaPorEmpresaObra(infoLotacao.EmpObr_LotTrib,
                                                         If(infoLotacao.IsColumnNull("CodObr_LotTrib"), String.Empty, infoLotacao.CodObr_LotTrib))
            ' Copies the stored number into the incoming record. GravarLotacao then finds it by ID
            ' and updates it instead of inserting a duplicate for the same company and obra.
            If Not repositoryExistente.RowCount = 0 Then
                infoLotacaoExistente = repositoryExistente.GetInfoData
                infoLotacao.Num_LotTrib = infoLotacaoExistente.Num_LotTrib
            End If
            With infoLotacao
                ' Replaces the initial result, so every later failure adds its message to whatever
                ' the period validation returned.
                result = ValidarAlteracaoPeriodoValidade(infoLotacao, infoLotacaoExistente)
                empresa.LoadByPrimaryKey(.EmpObr_LotTrib)
                ' From here on the checks only apply to companies whose EnviarESocial_erh is set
                ' and True. A null flag counts as off.
                If empresa.IsColumnNull(empresa.ColumnNames.EnviarESocial_erh) OrElse Not empresa.EnviarESocial_erh Then Return result
                If Not infoLotacaoExistente.IsColumnNull(infoLotacaoExistente.ColumnNames.DataInicio_LotTrib) Then
                    ' A default Date means no stored start. For example, a stored start one month
                    ' earlier than the new start, with an end date still filled in, fails here.
                    ' The same change passes once the end date is cleared.
                    If Not infoLotacaoExistente.DataInicio_LotTrib = New Date AndAlso
                       (Not infoLotacaoExistente.DataInicio_LotTrib = infoLotacao.DataInicio_LotTrib And
                        Not infoLotacao.IsColumnNull(infoLotacao.ColumnNames.DataTermino_LotTrib)) Then
                        result.Sucesso = False
                        result.AddMensagem("- Para alterar a data de início é necessário excluir a data de término.")
                    End If
                End If
                ' Blocks saving while an exclusion S-1020 event for this company or obra key is
                ' still waiting to be sent. The action is passed as the enum's hash code.
                If pendente.ExisteEventoPendentePelaAcao(.EmpObr_LotTrib, TipoEvento.EnumeradorEventosEsocial.S1020.Codigo, EnumeradoresGerais.EnAcaoEventoESocial.Exclusao.GetHashCode, .DataInicio_LotTrib,
                    RetornaChaveRegistro(.EmpObr_LotTrib, If(.IsColumnNull(infoLotacao.ColumnNames.CodObr_LotTrib), String.Empty, .CodObr_LotTrib))) Then
                    result.AddMensagem("- Não foi possível gravar o registro, pois existe evento de exclusão aguardando envio.")
                    result.Sucesso = False
                End If
                ' Also blocks saving while an S-1020 event already sent for this record number is
                ' still waiting for its return.
                If pendente.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(.EmpObr_LotTrib, TipoEvento.EnumeradorEventosEsocial.S1020.Codigo, .Num_LotTrib) Then
                    result.AddMensagem("- Não foi possível gravar o registro, pois existe evento aguardando retorno.")
                    result.Sucesso = False
                End If
                ' A company-level lotação, with no obra, needs at least one establishment for the
                ' company.
                If .IsColumnNull(.ColumnNames.CodObr_LotTrib) Then
                    estabelecimento.ConsultarPorEmpresa(.EmpObr_LotTrib, True)
                    If estabelecimento.RowCount = 0 Then
                        result.Sucesso = False
                        result.AddMensagem("- Não foi possível gravar o registro pois a empresa não possui estabelecimento.")
                    End If
                Else
                    ' For an obra lotação, Tomador_Orh = 0 means no tomador, so the obra must have
                    ' a CEI and an establishment of its own. When a tomador is set, this branch
                    ' adds no check.
                    infoobraRh = gerobras.ConsultarObraRH(.EmpObr_LotTrib, .CodObr_LotTrib).GetInfoData
                    If infoobraRh.Tomador_Orh = 0 Then
                        infoObra = gerobras.ConsultarObras(.EmpObr_LotTrib, .CodObr_LotTrib).GetInfoData

                        ' An empty or missing CEI fails with the same message as a missing
                        ' establishment.
                        If Not String.IsNullOrEmpty(infoObra.CEI_obr) Then
                            estabelecimento.ConsultarPorObra(.EmpObr_LotTrib, .CodObr_LotTrib)
                            If estabelecimento.RowCount = 0 Then
                                result.Sucesso = False
                                result.AddMensagem("- Não foi possível gravar o registro pois a obra não possui estabelecimento ou tomador.")
                            End If
                        Else
                            result.Sucesso = False
                            result.AddMensagem("- Não foi possível gravar o registro pois a obra não possui estabelecimento ou tomador.")
                        End If

                    End If
                End If
                ' Contratante and proprietário may only be filled in for the empreitada parcial or
                ' sub-empreitada construction type. The enum value is written into the message so
                ' the user sees the allowed type.
                If (Not .IsColumnNull(.ColumnNames.Contratante_LotTrib) Or Not .IsColumnNull(.ColumnNames.Proprietario_LotTrib)) AndAlso
                   Not .TipoLotacao_LotTrib.Equals(EnumeradoresGerais.Esocial.TipoLotacaoTributaria.ObraDeConstrucaoCivilEmpreitadaParcialOuSubEmpreitada) Then
                    result.Sucesso = False
                    result.AddMensagem(String.Format("- Não é possível gravar proprietário e contratante para lotações diferentes do tipo {0}.",
                                                     EnumeradoresGerais.Esocial.TipoLotacaoTributaria.ObraDeConstrucaoCivilEmpreitadaParcialOuSubEmpreitada))
                End If
                ' FPAS is optional. When present it must match the company's tax classification
                ' and must be numeric. Both checks run, so both messages can appear.
                If Not .IsColumnNull(.ColumnNames.Fpas_LotTrib) Then
                    If Not ValidaFpasLotacao(.EmpObr_LotTrib, .Fpas_LotTrib).Sucesso Then
                        result.Sucesso = False
                        result.AddMensagem("- Não foi possível gravar, o FPAS informado não é compatível com a classificação tributária da empresa.")
                    End If
                    If Not IsNumeric(.Fpas_LotTrib) Then
                        result.Sucesso = False
                        result.AddMensagem("- O FPAS informado deve ser numérico.")
                    End If
                End If

                ' The two terceiros codes are optional, but when filled in they must pass
                ' IsNumeric.
                If Not .IsColumnNull(.ColumnNames.CodTercs_LotTrib) AndAlso
                   Not IsNumeric(.CodTercs_LotTrib) Then
                    result.Sucesso = False
                    result.AddMensagem("- O código terceiro informado deve ser numérico.")
                End If
                If Not .IsColumnNull(.ColumnNames.CodTercsSusp_LotTrib) AndAlso
                   Not IsNumeric(.CodTercsSusp_LotTrib) Then
                    result.Sucesso = False
                    result.AddMensagem("- O código terceiro suspensão informado deve ser numérico.")
                End If
            End With
            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns success without checking when there is no start date or when none of the
    ''' CamposESocial columns differ from the stored record. Otherwise it fills a DTO with start,
    ''' end and company and hands it to GerESocialEventos.PeriodoValidade with the record key and
    ''' the S-1020 type.
    ''' </summary>
    Private Function ValidarAlteracaoPeriodoValidade(infoAlterada As LotacaoTributariaInfo, infoAntesAlteracao As LotacaoTributariaInfo) As ResultadoExecucao
        Dim datasValidacao As New DTOValidacaoTabelasESocial

        With infoAlterada
            If .IsColumnNull(infoAlterada.ColumnNames.DataInicio_LotTrib) Then Return New ResultadoExecucao With {.Sucesso = True}
            If Not VerificarSeExisteAlteracaoDeCamposESocial(infoAlterada, infoAntesAlteracao) Then Return New ResultadoExecucao With {.Sucesso = True}
            If Not .IsColumnNull(infoAlterada.ColumnNames.DataInicio_LotTrib) Then
                datasValidacao.DataInicio = .DataInicio_LotTrib
            End If
            If Not .IsColumnNull(infoAlterada.ColumnNames.DataTermino_LotTrib) Then
                datasValidacao.DataFim = .DataTermino_LotTrib
                ' For example, an end date one day before the start fails here, before any event
                ' lookup.
                If datasValidacao.DataInicio > datasValidacao.DataFim Then
                    Return New ResultadoExecucao With {.Sucesso = False, .Mensagem = "- A data de término não pode ser menor que a data de início."}
                End If
            End If
            datasValidacao.Empresa = .EmpObr_LotTrib
            Dim chave As Object = RetornaChaveRegistro(.EmpObr_LotTrib, If(.IsColumnNull("CodObr_LotTrib"), String.Empty, .CodObr_LotTrib))

            ' True when the end date is being added, or removed, compared with the stored record:
            ' exactly one of the two sides is null.
            If infoAntesAlteracao.IsColumnNull("DataTermino_LotTrib") AndAlso Not infoAlterada.IsColumnNull("DataTermino_LotTrib") _
                    OrElse Not infoAntesAlteracao.IsColumnNull("DataTermino_LotTrib") AndAlso infoAlterada.IsColumnNull("DataTermino_LotTrib") Then
                If Not infoAntesAlteracao.IsColumnNull("DataInicio_LotTrib") Then
                    ' When only the end date changes and the start stays the same, the start sent
                    ' to validation is replaced by DataFim. DataFim is only assigned above when
                    ' the new record has an end date. The period check then looks at that date
                    ' instead of the original start.
                    If infoAntesAlteracao.DataInicio_LotTrib.Equals(infoAlterada.DataInicio_LotTrib) Then
                        datasValidacao.DataInicio = datasValidacao.DataFim
                    End If
                End If
            End If

            Return New GerESocialEventos().PeriodoValidade(datasValidacao, chave, TipoEvento.EnumeradorEventosEsocial.S1020.Codigo)
        End With
    End Function

    ''' <summary>
    ''' Works in two modes. With an FPAS given, it checks only that code against the classification
    ''' and sets no message. Without one, it checks every lotação of the company, adds a message row
    ''' for each incompatible one, and sets Mensagem to the assembled table. The classification is
    ''' read from EmpresaESocial unless the caller passes one.
    ''' </summary>
    Public Function ValidaFpasLotacao(codEmpresa As Integer, Optional codigoFPAS As Nullable(Of Short) = Nothing, Optional codigoClassificacao As String = "") As ResultadoExecucao
        Dim infoFPASClassTrib As New ResultadoExecucao
        Dim compatibilidadeDados As New CompatibilidadeDadosESocial
        Dim EmpresaESocial As New EmpresaESocial
        Dim msgUsuario As New GerMensagem
        Dim fpasCompativel As Boolean = True
        Dim LotacaoTrib As New LotacaoTributaria
        Try
            infoFPASClassTrib.Sucesso = True
            If String.IsNullOrEmpty(codigoClassificacao) Then
                EmpresaESocial.LoadByPrimaryKey(codEmpresa)
                codigoClassificacao = EmpresaESocial.CodClasTributaria_empes
            End If
            ' The parameter is reused below as the last FPAS checked, which is why the loop branch
            ' relies on it being Nothing at the start.
            If Not IsNothing(codigoFPAS) Then
                If Not compatibilidadeDados.FpasCompativelClassificacaoTributaria(codigoFPAS.Value, codigoClassificacao) Then
                    infoFPASClassTrib.Sucesso = False
                End If
            Else
                LotacaoTrib.CarregarTodasPorEmpresa(codEmpresa)
                ' Sorting by FPAS puts equal codes next to each other. After a code is checked,
                ' the following rows with the same code reuse that result instead of being
                ' checked again.
                LotacaoTrib.Sort = "Fpas_LotTrib ASC"
                If LotacaoTrib.RowCount > 0 Then
                    ' Header and widths for the message table. There is one width entry for each
                    ' of the five pipe-separated columns, and each error row below is built in the
                    ' same order.
                    msgUsuario.DefinaColunas("Empresa|Obra|Num. Lotacão|Fpas|Observação", "8;8;13;10;30")
                    Do While Not LotacaoTrib.UAURecordset.EOF
                        If Not LotacaoTrib.IsColumnNull("Fpas_LotTrib") Then
                            ' While codigoFPAS is Nothing, this condition is True, so the first
                            ' row with an FPAS is always checked.
                            If Not codigoFPAS.HasValue OrElse codigoFPAS.Value <> LotacaoTrib.Fpas_LotTrib Then
                                ' For example, sorted FPAS values 507, 507, 515 lead to two
                                ' compatibility calls: 507 on the first row and 515 on the third.
                                ' The second row reuses the stored result for 507.
                                codigoFPAS = LotacaoTrib.Fpas_LotTrib
                                fpasCompativel = compatibilidadeDados.FpasCompativelClassificacaoTributaria(codigoFPAS.Value, codigoClassificacao)
                            End If
                            ' Rows without an FPAS are skipped entirely and never affect Sucesso.
                            If Not fpasCompativel Then
                                infoFPASClassTrib.Sucesso = False
                                msgUsuario.AdicioneMensagemErroPadraoUAU(String.Format("{0}|{1}|{2}|{3}|{4}", LotacaoTrib.EmpObr_LotTrib, LotacaoTrib.CodObr_LotTrib, LotacaoTrib.Num_LotTrib, LotacaoTrib.Fpas_LotTrib, "A classificação informada ficará incompatível com o FPAS da lotação tributária."))
                            End If
                        End If
                        LotacaoTrib.MoveNext
                    Loop
                    infoFPASClassTrib.Mensagem = msgUsuario.ObtenhaMensagemFinal
                End If
            End If
            Return infoFPASClassTrib
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the reference date falls inside an initiated lotação, and
    ''' otherwise a message for the user. The obra's own lotação is tried first. Only when the obra
    ''' has none does it fall back to the company-level lotação, looked up with an empty obra.
    ''' </summary>
    Public Function ValidaEmpresaOuObraNalotacao(Empresa As Integer, Obra As String, DataReferencia As Date) As String
        Dim msg As String = String.Empty
        Dim LotacaoTrib As New LotacaoTributaria
        Dim info As LotacaoTributariaInfo

        Try
            LotacaoTrib = ConsultarLotacaotributariaPorEmpresaObra(Empresa, Obra)
            If LotacaoTrib.RowCount > 0 Then
                ' Reloads the matched row by its primary key before reading its data.
                LotacaoTrib.LoadByPrimaryKey(LotacaoTrib.Num_LotTrib)
                info = LotacaoTrib.GetInfoData
                If info.IsColumnNull(info.ColumnNames.DataInicio_LotTrib) Then
                    msg = "É necessário iniciar a lotação tributária cadastrada na obra desse funcionário!"
                ElseIf LotacaoTrib.DataInicio_LotTrib > DataReferencia Then
                    msg = "Data de alocação menor que o início da lotação tributária nessa obra!"
                ElseIf LotacaoTrib.DataTermino_LotTrib <> New Date AndAlso LotacaoTrib.DataTermino_LotTrib < DataReferencia Then
                    msg = "Data de alocação maior que o término da lotação tributária nessa obra!"
                End If
                Return msg
            Else
                LotacaoTrib = ConsultarLotacaotributariaPorEmpresaObra(Empresa, "")
                If LotacaoTrib.RowCount > 0 Then
                    LotacaoTrib.LoadByPrimaryKey(LotacaoTrib.Num_LotTrib)
                    info = LotacaoTrib.GetInfoData
                    If info.IsColumnNull(info.ColumnNames.DataInicio_LotTrib) Then
                        msg = "É necessário iniciar a lotação tributária cadastrada na empresa desse funcionário!"
                    ElseIf LotacaoTrib.DataInicio_LotTrib > DataReferencia Then
                        msg = "Data de alocação menor que o inicio da lotação tributária nessa empresa!"
                    ElseIf LotacaoTrib.DataTermino_LotTrib <> New Date AndAlso LotacaoTrib.DataTermino_LotTrib < DataReferencia Then
                        msg = "Data de alocação maior que o término da lotação tributária nessa obra!"
                    End If
                Else
                    ' Neither the obra nor the company has a lotação, so allocation needs one to
                    ' exist first.
                    msg = "É necessário que a empresa ou obra desse funcionário possua lotação tributária iniciada!"
                End If
                Return msg
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the terceiro rows matching both the code and the lotação number. The "AND" passed to
    ''' Load combines the two Where filters.
    ''' </summary>
    Public Function ConsultarPorCodTerceiroELotaTrib(codTerceiro As String, numLotacaoTributaria As Integer) As InformacaoTerceiro
        Try
            Dim result As New InformacaoTerceiro
            With result
                .Where.CodTerc_InfoTer.Value = codTerceiro
                .Where.NumLotTrib_InfoTer.Value = numLotacaoTributaria
                .Query.Load("AND")
            End With

            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Always builds a new repository. An empty obra string is passed through as it comes, which
    ''' callers use for the company-level lotação.
    ''' </summary>
    Public Function ConsultarLotacaotributariaPorEmpresaObra(codigoEmpresa As Integer, codigoObra As String) As LotacaoTributaria
        Return (New LotacaoTributaria).ConsultarPorEmpObra(codigoEmpresa, codigoObra)
    End Function

    Public Function ConsultarLotacaoTributariaPorID(numero As Integer) As LotacaoTributaria
        Dim result As New LotacaoTributaria
        result.LoadByPrimaryKey(numero)
        Return result
    End Function

    ''' <summary>
    ''' Validation comes first, and ValidaLotacao may set Num_LotTrib from an existing company and
    ''' obra record. The ID lookup here therefore decides between insert and update. The validation
    ''' result is returned unchanged on success.
    ''' </summary>
    Public Function GravarLotacao(infoLotacao As LotacaoTributariaInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            resultadoExecucao = ValidaLotacao(infoLotacao)
            If Not resultadoExecucao.Sucesso Then Return resultadoExecucao
            Dim repository As LotacaoTributaria = ConsultarLotacaoTributariaPorID(infoLotacao.Num_LotTrib)
            If repository.RowCount = 0 Then
                ' No row with this number exists, so a new record is inserted and no change
                ' comment is written.
                repository.Insert(infoLotacao)
            Else
                infoLotacao.Num_LotTrib = repository.Num_LotTrib
                AlterarLotacao(infoLotacao)
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub AlterarLotacao(info As LotacaoTributariaInfo)
        Dim infoBanco As New LotacaoTributariaInfo
        Try
            ' The stored values are read before Alter runs. Moving this after the update would
            ' make the old and new data equal, and no change comment would be written.
            infoBanco = ConsultarLotacaoTributariaPorID(info.Num_LotTrib).GetInfoData
            Using repositoryLotacao As New LotacaoTributaria
                repositoryLotacao.Alter(info)
            End Using
            GravarComentarioAlteracaoLotacao(info, infoBanco)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ConsultarPorChave returning Nothing means the row is new and is inserted. Otherwise it is
    ''' altered and a change comment is written. The method returns True whenever no exception is
    ''' raised, and exceptions are rethrown.
    ''' </summary>
    Public Function GravarInformacaoTerceiros(info As InformacaoTerceiroInfo) As Boolean
        Dim infoAnterior As New InformacaoTerceiroInfo
        Dim repositoryTerceiro As New InformacaoTerceiro
        Try
            infoAnterior = repositoryTerceiro.ConsultarPorChave(info.Num_InfoTer)
            If infoAnterior Is Nothing Then
                repositoryTerceiro.Insert(info)
            Else
                AlterarInformacaoTerceiros(info, infoAnterior)
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves the new values first, then records the difference against the values read before the
    ''' save.
    ''' </summary>
    Private Sub AlterarInformacaoTerceiros(info As InformacaoTerceiroInfo, infoAnterior As InformacaoTerceiroInfo)
        Try
            Using repositoryTerceiro As New InformacaoTerceiro
                repositoryTerceiro.Alter(info)
            End Using
            GravarComentarioAlteracaoTerceiros(info, infoAnterior)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the arithmetic sum of the distinct terceiro codes of the lotação, as a Double. For
    ''' example, distinct codes 1 and 4 give 5, and no rows give 0. Duplicate codes are counted once
    ''' because of DISTINCT.
    ''' </summary>
    Public Function BuscandoCodigoTerceiros(numLotacao As Integer) As Double
        Try
            Dim repositoryTerceiro As New InformacaoTerceiro
            Dim CodigoTerceiros As Double = 0
            Dim sql As New Text.StringBuilder
            sql.AppendLine(" SELECT DISTINCT CodTerc_InfoTer")
            sql.AppendLine(" FROM InformacaoTerceiro")
            sql.AppendLine($" WHERE NumLotTrib_InfoTer = {numLotacao}")

            repositoryTerceiro.loadDefaultView(sql.ToString)
            While Not repositoryTerceiro.DefaultView.EOF
                CodigoTerceiros += repositoryTerceiro.CodTerc_InfoTer
                repositoryTerceiro.DefaultView.MoveNext
            End While
            Return CodigoTerceiros

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same sum as BuscandoCodigoTerceiros, limited to terceiro rows linked to a process. A null
    ''' NumProce_InfoTer is treated as 0 and so excluded.
    ''' </summary>
    Public Function BuscandoCodigoTerceirosProcesso(numLotacao As Integer) As Double
        Try
            Dim repositoryTerceiro As New InformacaoTerceiro
            Dim CodigoTerceiros As Double = 0
            Dim sql As New Text.StringBuilder
            sql.AppendLine(" SELECT DISTINCT CodTerc_InfoTer")
            sql.AppendLine(" FROM InformacaoTerceiro")
            sql.AppendLine($" WHERE NumLotTrib_InfoTer = {numLotacao}")
            sql.AppendLine("  AND ISNULL(NumProce_InfoTer,0) > 0 ")

            repositoryTerceiro.loadDefaultView(sql.ToString)
            While Not repositoryTerceiro.DefaultView.EOF
                CodigoTerceiros += repositoryTerceiro.CodTerc_InfoTer
                repositoryTerceiro.DefaultView.MoveNext
            End While
            Return CodigoTerceiros
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only returns SQL text and runs nothing. The LEFT JOIN keeps terceiro rows that have no
    ''' process, with a null process number, ordered by terceiro code.
    ''' </summary>
    Public Function RetornarConsultaDeTercirosDaLotacao(numLotacao As Short) As String
        Dim sql As New Text.StringBuilder
        sql.AppendLine("   SELECT Num_InfoTer, CodTerc_InfoTer, Desc_InfoTer, Valor_InfoTer, NumProc_proce, DtAlteracao_InfoTer, UsrAlt_InfoTer")
        sql.AppendLine("     FROM InformacaoTerceiro")
        sql.AppendLine("LEFT JOIN ProcessoESocial")
        sql.AppendLine("       ON Numero_proce = NumProce_InfoTer")
        sql.AppendLine($"   WHERE NumLotTrib_InfoTer = {numLotacao}")
        sql.AppendLine("   ORDER BY CodTerc_InfoTer")
        Return sql.ToString
    End Function

    ''' <summary>
    ''' Returns at once when the month of the end date, or of the start date, is closed. The two
    ''' event checks that follow both run, and the second message overwrites the first when both
    ''' fail.
    ''' </summary>
    Private Function ValidaExclusão(infoLotacao As LotacaoTributariaInfo) As ResultadoExecucao
        Try
            Dim EmpresaEvent As New GerEmpresas
            Dim result As New ResultadoExecucao
            Dim pendente As New EventoPendente
            result.Sucesso = True
            If Not infoLotacao.IsColumnNull(infoLotacao.ColumnNames.DataTermino_LotTrib) AndAlso
               EmpresaEvent.VerificaSeEmMesFechado(infoLotacao.EmpObr_LotTrib, infoLotacao.DataTermino_LotTrib) Then
                result.Mensagem = "O mês está fechado para o período de término."
                result.Sucesso = False
                Return result
            End If
            If EmpresaEvent.VerificaSeEmMesFechado(infoLotacao.EmpObr_LotTrib, infoLotacao.DataInicio_LotTrib) Then
                result.Mensagem = "O mês está fechado para o período de início."
                result.Sucesso = False
                Return result
            End If
            If pendente.ExisteEventoPendentePelaAcao(infoLotacao.EmpObr_LotTrib, TipoEvento.EnumeradorEventosEsocial.S1020.Codigo, EnumeradoresGerais.EnAcaoEventoESocial.Exclusao, infoLotacao.DataInicio_LotTrib,
                            RetornaChaveRegistro(infoLotacao.EmpObr_LotTrib, If(infoLotacao.IsColumnNull(infoLotacao.ColumnNames.CodObr_LotTrib), String.Empty, infoLotacao.CodObr_LotTrib))) Then
                result.Mensagem = "Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio."
                result.Sucesso = False
            End If
            If pendente.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(infoLotacao.EmpObr_LotTrib, TipoEvento.EnumeradorEventosEsocial.S1020.Codigo, infoLotacao.Num_LotTrib) Then
                result.Mensagem = "Não foi possivel gravar o registro, pois existe evento aguardando retorno."
                result.Sucesso = False
            End If
            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Refuses deletion while any employee allocation matches the company, and the obra when there
    ''' is one. Terceiros rows are deleted before the lotação itself. Each step returns a message as
    ''' soon as it fails, so a failed lotação delete can leave the terceiros already removed.
    ''' </summary>
    Public Function ExcluirLotacao(infoLotacao As LotacaoTributariaInfo) As ResultadoExecucao
        Dim repositorylotacao As New LotacaoTributaria
        Dim repositoryTerceiro As New InformacaoTerceiro
        Dim result As New ResultadoExecucao
        Dim infoAlocacao As New CapRhAlocacaoInfo
        Dim geralocacao As New GerCapRhAlocacao

        Try
            infoAlocacao.Empresa_CapRhAloc = infoLotacao.EmpObr_LotTrib

            ' Obra is only filled in for an obra lotação, so a company-level lotação searches
            ' allocations by company alone.
            If (Not infoLotacao.IsColumnNull("CodObr_LotTrib")) Then
                infoAlocacao.Obra_CapRhAloc = infoLotacao.CodObr_LotTrib
            End If

            If geralocacao.ConsultarAlocacaoPorInfo(infoAlocacao).RowCount > 0 Then
                result.Sucesso = False
                result.Mensagem = "Existe(m) funcionário(s) alocado(s) nesta lotação tributária."
                Return result
            End If

            result.Sucesso = repositoryTerceiro.ExcluirPorNumLotaTrib(infoLotacao.Num_LotTrib)
            If Not result.Sucesso Then
                result.Mensagem = "Erro ao excluir terceiros da lotação tributária."
                Return result
            End If

            result.Sucesso = repositorylotacao.Excluir(infoLotacao)
            If Not result.Sucesso Then
                result.Mensagem = "Erro ao excluir a lotação tributária."
                Return result
            End If
            result.Sucesso = True

            Return result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the text listing the changed fields, labelled by CamposParaComentariosLotacao. The
    ''' new object is passed first and the original second to the comparison helper.
    ''' </summary>
    Public Function ComparaPropriedadesAlteradasDosObjetos(objetoOrigem As DAL.Info, objetoNovo As DAL.Info) As String
        Try
            Return ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(
                                objetoNovo, objetoOrigem, Me.CamposParaComentariosLotacao)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' For example, company 5 with obra "A1" gives "5|5-A1|A1", and company 5 without obra gives
    ''' "5|5". Pending-event and period checks rely on this exact layout to find S-1020 events.
    ''' </summary>
    Public Function RetornaChaveRegistro(codigoEmpresa As Integer, codigoObra As String) As String
        If String.IsNullOrEmpty(codigoObra) Then
            Return codigoEmpresa & Separador & codigoEmpresa
        Else
            Return codigoEmpresa & Separador & codigoEmpresa & "-" & codigoObra & Separador & codigoObra
        End If
    End Function

    ''' <summary>
    ''' The comparison returns text describing the differences in CamposESocial columns. Any
    ''' non-empty text counts as an eSocial-relevant change.
    ''' </summary>
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(infoAtual As LotacaoTributariaInfo, infoBD As LotacaoTributariaInfo) As Boolean
        Try
            Dim camposAlteradosESocial = Comp.ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosComListaAComparar(infoAtual, infoBD, CamposESocial)
            Return Not String.IsNullOrEmpty(camposAlteradosESocial)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Takes a comma-separated list of company codes. Only items that parse as integers are kept
    ''' and rewritten from the parsed value. For example, "1, x,3" becomes "1,3" in the IN clause,
    ''' and an input with no valid code returns success without querying.
    ''' </summary>
    Public Function ValidaLotacaoTemporariaPorTomadorETipo(empresa As String) As ResultadoExecucao
        Try
            Dim sql As New Text.StringBuilder
            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            Dim repositoryLotacao As New LotacaoTributaria
            Dim codigosEmpresa As New List(Of String)
            For Each codigo As String In If(empresa, String.Empty).Split(","c)
                Dim numero As Integer
                If Integer.TryParse(codigo.Trim, numero) Then codigosEmpresa.Add(numero.ToString)
            Next
            If codigosEmpresa.Count = 0 Then Return resultado
            ' Finds obra lotações of type '02' whose obra has Tomador_Orh = 0 and no
            ' CodPesTom_Orh, meaning no tomador is registered.
            Dim sqlSelect As String = $"  SELECT EmpObr_LotTrib, CodObr_LotTrib, Obras.descr_obr
                        FROM   LotacaoTributaria
                               INNER JOIN Obras
                                    ON  Obras.Empresa_obr = LotacaoTributaria.EmpObr_LotTrib
                                    AND Obras.cod_obr = LotacaoTributaria.CodObr_LotTrib
                               INNER JOIN ObraRH
                                    ON  ObraRH.Obra_Orh = Obras.cod_obr
                                    AND ObraRH.Empresa_Orh = Obras.Empresa_obr
                        WHERE  EmpObr_LotTrib IN ({String.Join(",", codigosEmpresa)})
                               AND TipoLotacao_LotTrib = '02' 
                               AND Tomador_Orh = 0
                               AND COALESCE(CodPesTom_Orh, 0) = 0"
            repositoryLotacao.loadDefaultView(sqlSelect)
            If repositoryLotacao.RowCount = 0 Then
                Return resultado
            End If
            ' Any such row makes the result fail. The rows are listed as EMPRESA|OBRA|DESCRIÇÃO
            ' lines and then formatted into columns for the message.
            resultado.Sucesso = False
            sql.AppendLine($"EMPRESA|OBRA|DESCRIÇÃO")
            Do Until (repositoryLotacao.DefaultView.EOF)
                sql.AppendLine($"{repositoryLotacao.GetColumn("EmpObr_LotTrib")}| {repositoryLotacao.GetColumn("CodObr_LotTrib")}| {repositoryLotacao.GetColumn("descr_obr")}")
                repositoryLotacao.MoveNext
            Loop
            resultado.AddMensagem("Foram encontradas lotações tributárias do tipo '02 - Obra de Construção Civil - Empreitada Parcial ou Sub- empreitada', mas sem tomadores informados")
            resultado.AddMensagem((New GerCalculoFolha).DevolveMensagensEmColunas(sql.ToString, "7;7;50", 190))
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Compares the sum of distinct terceiro codes with the code stored on the lotação. For
    ''' example, codes 1 and 4 sum to 5 and match a stored "0005". On a mismatch the result is a
    ''' Confirmação, so the caller can ask the user whether to update the stored code.
    ''' </summary>
    Public Function ValidarCoerenciaCodTerceiros(infoLotacao As LotacaoTributariaInfo) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim codTerceiro As Double = BuscandoCodigoTerceiros(infoLotacao.Num_LotTrib)
        Dim terceiroSuspencao As Double = BuscandoCodigoTerceirosProcesso(infoLotacao.Num_LotTrib)

        ' MetodosGerais.Dbl converts the stored text code so it can be compared numerically with
        ' the summed value.
        result.Sucesso = codTerceiro = MetodosGerais.Dbl(infoLotacao.CodTercs_LotTrib)
        If Not result.Sucesso Then
            result.Mensagem = "O código de terceiros está divergente com as informações dos percentuais dos terceiros. " &
                                      "Deseja atualizar o código de terceiros?"
            result.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Confirmacao
        End If

        Return result
    End Function

    ''' <summary>
    ''' Formats the sum with at least four digits, for example 5 becomes "0005". A sum of 0, from no
    ''' terceiros, gives an empty string.
    ''' </summary>
    Public Function BuscarCodigoTerceirosFormatado(numLotacao As Short) As String
        Dim codTerceiro As Double = BuscandoCodigoTerceiros(numLotacao)
        If codTerceiro <> 0 Then Return codTerceiro.ToString("0000")
        Return String.Empty
    End Function

    ''' <summary>
    ''' Same formatting as BuscarCodigoTerceirosFormatado, applied to the process-linked sum.
    ''' </summary>
    Public Function BuscarCodigoTerceirosSuspensaoFormatado(numLotacao As Short) As String
        Dim codTerceiroSupensao As Double = BuscandoCodigoTerceirosProcesso(numLotacao)
        If codTerceiroSupensao <> 0 Then Return codTerceiroSupensao.ToString("0000")
        Return String.Empty
    End Function

    ''' <summary>
    ''' Recomputes the suspension code from the terceiro rows linked to processes. It clears the
    ''' column when there are none and saves through AlterarLotacao, so the change is also recorded
    ''' as a comment.
    ''' </summary>
    Public Sub AtualizarCodTerceiroSuspensao(numLotacao As Integer)
        Dim infoDestino As New LotacaoTributariaInfo
        Dim codigoTerceiroSuspensao As String
        Try
            infoDestino = ConsultarLotacaoTributariaPorID(numLotacao).GetInfoData()
            codigoTerceiroSuspensao = BuscarCodigoTerceirosSuspensaoFormatado(numLotacao)
            If String.IsNullOrEmpty(codigoTerceiroSuspensao.Trim) Then
                infoDestino.SetColumnNull(infoDestino.ColumnNames.CodTercsSusp_LotTrib)
            Else
                infoDestino.CodTercsSusp_LotTrib = codigoTerceiroSuspensao
            End If
            AlterarLotacao(infoDestino)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the suspension code column of the lotação with the given number.
    ''' </summary>
    Public Function ConsultarCodTercSuspensaoPorLotacaoTributaria(numLotacao As Integer) As String
        Dim sql As New Text.StringBuilder
        Try
            With sql
                .AppendLine("SELECT CodTercsSusp_LotTrib")
                .AppendLine("		FROM LotacaoTributaria")
                .AppendLine($"WHERE Num_LotTrib = {numLotacao}")
            End With
            Using repositoryLotacao As New LotacaoTributaria()
                repositoryLotacao.LoadFromSqlRepository(sql.ToString)
                Return repositoryLotacao.CodTercsSusp_LotTrib
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna chave de anexo vinculada à uma empresa/ estabelecimento ou obra
    ''' </summary>
    Public Function RetornarChaveAnexoLotacao(CodigoEmpresa As Integer, CodigoObra As String) As String
        ' For example, obra " 12 " with company 3 gives "OBRA 12-3", and no obra gives "EMPRESA
        ' 3". Comments written by this class are attached under this key.
        If Not String.IsNullOrEmpty(CodigoObra) Then
            Return String.Format("OBRA {0}-{1}", CodigoObra.Trim, CodigoEmpresa)
        Else
            Return String.Format("EMPRESA {0}", CodigoEmpresa)
        End If
    End Function

    ''' <summary>
    ''' Maps column names to the labels shown in change comments. Only these eight columns ever
    ''' appear in a lotação comment. A new dictionary is built on each call.
    ''' </summary>
    Private Function CamposParaComentariosLotacao() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"DataInicio_LotTrib", "Início da lotação"},
            {"DataTermino_LotTrib", "Término da lotação"},
            {"TipoLotacao_LotTrib", "Tipo da lotação"},
            {"Fpas_LotTrib", "FPAS"},
            {"CodTercs_LotTrib", "Cód. terceiros"},
            {"CodTercsSusp_LotTrib", "Cód. terceiros suspensão"},
            {"Contratante_LotTrib", "Contratante"},
            {"Proprietario_LotTrib", "Proprietário"}
        }
    End Function

    Private Sub GravarComentarioAlteracaoLotacao(infoAtual As LotacaoTributariaInfo, infoAnterior As LotacaoTributariaInfo)
        ' Nothing is logged when either side is missing, such as on an insert where no stored
        ' record was read.
        If (IsNothing(infoAtual) OrElse IsNothing(infoAnterior)) Then Exit Sub
        Dim mensagem As New MensagemUtil
        Dim titulo As String = "Parametrizações anteriores:|Parametrizações atuais:"
        ' An empty result means none of the labelled fields changed, and no comment is written.
        Dim camposAlterados = ComparaPropriedadesAlteradasDosObjetos(infoAnterior, infoAtual)
        If Not String.IsNullOrEmpty(camposAlterados) Then
            ' Builds a two-column text of previous and current settings, preceded by a title line,
            ' in the layout used for the comment body.
            Dim menasgemFormatada As String = mensagem.DevolveMensagensEmColunas(
                                                  String.Concat("**** Alterações na lotação tributária ****", Chr(13) + Chr(10), titulo, Chr(13) + Chr(10), camposAlterados), "38;38", 190)
            Dim repositoryAnexo As New GerAnexo()
            Dim ChaveEmpresaObra, CodigoEmpresaObra
            ChaveEmpresaObra = RetornarChaveAnexoLotacao(infoAtual.EmpObr_LotTrib, infoAtual.CodObr_LotTrib)
            ' The company code is passed as the link value when the obra field is not Nothing, and
            ' 0 otherwise.
            If Not IsNothing(infoAtual.CodObr_LotTrib) Then
                CodigoEmpresaObra = infoAtual.EmpObr_LotTrib
            Else
                CodigoEmpresaObra = 0
            End If
            ' Inserts an internal comment attached to the company or obra key, stamped with the
            ' current time and user. The links for that key are then updated and the attachment
            ' manager is disposed.
            repositoryAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, ChaveEmpresaObra, menasgemFormatada, Date.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, CodigoEmpresaObra, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)
            repositoryAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, ChaveEmpresaObra, CodigoEmpresaObra)
            repositoryAnexo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Labels for the terceiro fields that may appear in a change comment: code, contribution
    ''' percentage and process.
    ''' </summary>
    Private Function CamposParaComentariosTerceiros() As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"CodTerc_InfoTer", "Terceiros"},
            {"Valor_InfoTer", "% contribuição"},
            {"NumProce_InfoTer", "Processo"}
        }
    End Function

    ''' <summary>
    ''' Same flow as GravarComentarioAlteracaoLotacao for a terceiro row. The owning lotação is
    ''' loaded to find the company and obra key under which the comment is attached.
    ''' </summary>
    Private Sub GravarComentarioAlteracaoTerceiros(infoAtual As InformacaoTerceiroInfo, infoAnterior As InformacaoTerceiroInfo)
        If (IsNothing(infoAtual) OrElse IsNothing(infoAnterior)) Then Exit Sub

        Dim mensagem As New MensagemUtil
        Dim titulo As String = "Parametrizações anteriores:|Parametrizações atuais:"

        ' Line breaks separate the changed fields in the comparison output, which then goes into
        ' the same two-column layout as the lotação comment.
        Dim camposAlterados = Comp.ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAtual, infoAnterior, CamposParaComentariosTerceiros, Chr(13) + Chr(10), 26)
        Dim dadosLOtacao As New LotacaoTributariaInfo

        If Not String.IsNullOrEmpty(camposAlterados) Then
            Dim menasgemFormatada As String = mensagem.DevolveMensagensEmColunas(
                                                  String.Concat("**** Alterações no cadastro de terceiros ****", Chr(13) + Chr(10), titulo, Chr(13) + Chr(10), camposAlterados), "38;38", 190)
            Dim codigoEmpresaObra
            Dim repositoryAnexo As New GerAnexo()
            dadosLOtacao = ConsultarLotacaoTributariaPorID(infoAtual.NumLotTrib_InfoTer).GetInfoData
            Dim ChaveEmpresaObra = RetornarChaveAnexoLotacao(dadosLOtacao.EmpObr_LotTrib, dadosLOtacao.CodObr_LotTrib)
            If Not IsNothing(dadosLOtacao.CodObr_LotTrib) Then
                codigoEmpresaObra = dadosLOtacao.EmpObr_LotTrib
            Else
                codigoEmpresaObra = 0
            End If
            repositoryAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, ChaveEmpresaObra, menasgemFormatada, Date.Now, UAUInfra.ContextoSeguranca.UsuarioUAU, codigoEmpresaObra, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)
            repositoryAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, ChaveEmpresaObra, codigoEmpresaObra)
            repositoryAnexo.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Reads the S-1020 fields from vwInfoLotacao for one lotação code. Single quotes in the code
    ''' are doubled before it is placed in the SQL literal, and Nothing is treated as an empty
    ''' string.
    ''' </summary>
    Public Function ConsultarLotacaoGeracaoS1020(codigoLotacaoChaveEvento As String) As LotacaoTributaria
        Try
            Dim sql As New Text.StringBuilder
            Using repositoryLotacao As New LotacaoTributaria()
                With sql
                    .AppendLine("SELECT iniValid, fimValid, tpLotacao,tpInsc,")
                    .AppendLine("       nrInsc, fpas, codTercs, codTercsSusp,")
                    .AppendLine("       tpInscContrat, nrInscContrat, tpInscProp, nrInscProp")
                    .AppendLine("  FROM vwInfoLotacao ")
                    .AppendLine($"WHERE codLotacao = '{If(codigoLotacaoChaveEvento, String.Empty).Replace("'", "''")}'")
                End With
                repositoryLotacao.LoadFromSqlRepository(sql.ToString)
                Return repositoryLotacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists each terceiro linked to a judicial process for the company and obra lotação, with the
    ''' highest suspension number per terceiro and process. An empty obra matches the company-level
    ''' lotação through IS NULL, and quotes in the obra code are doubled.
    ''' </summary>
    Public Function ConsultarProcessoTerceirosRHGeracaoS1020(codigoEmpresa As Integer, codigoObra As String) As InformacaoTerceiro
        Try
            Dim sql As New Text.StringBuilder
            Using repositoryInformacaoTerceiro As New InformacaoTerceiro()
                With sql
                    .AppendLine("    SELECT DISTINCT")
                    .AppendLine("           CodTerc_InfoTer,")
                    .AppendLine("           ProcessoESocial.NumProc_proce AS nrProcJud,")
                    .AppendLine("           MAX(ProcessoSuspensao.Numero_susp) AS codSusp")
                    .AppendLine("      FROM InformacaoTerceiro")
                    .AppendLine("INNER JOIN LotacaoTributaria")
                    .AppendLine("        ON NumLotTrib_InfoTer = Num_LotTrib")
                    .AppendLine("INNER JOIN ProcessoESocial")
                    .AppendLine("        ON ProcessoESocial.Numero_proce = InformacaoTerceiro.NumProce_InfoTer")
                    .AppendLine("INNER JOIN ProcessoSuspensao")
                    .AppendLine("        ON NumProcesso_susp = Numero_proce")
                    .AppendLine($"    WHERE EmpObr_LotTrib = {codigoEmpresa}")
                    .AppendLine($"      AND CodObr_LotTrib {If(String.IsNullOrEmpty(codigoObra), "IS NULL", $"= '{If(codigoObra, String.Empty).Replace("'", "''")}'")}")
                    'Fazendo esse group by pois caso o extrator permita um mesmo terceiro ter mais de um processo judicial
                    .AppendLine("GROUP BY CodTerc_InfoTer, NumProc_proce")
                End With
                repositoryInformacaoTerceiro.LoadFromSqlRepository(sql.ToString)
                Return repositoryInformacaoTerceiro
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a single-row SELECT with no FROM clause. It returns the lotação code as codLotacao,
    ''' with quotes doubled, plus the date expressions that GerESocialEventos derives for the
    ''' pending event, company and obra.
    ''' </summary>
    Public Function ConsultarIdeLotacaoGeracaoS1020(infoEventoPendente As EventoPendenteInfo, codigoEmpresa As Integer, codigoObra As String, codigoLotacao As String) As LotacaoTributaria
        Try
            Dim serviceEventos As New GerESocialEventos
            Dim sql As New Text.StringBuilder
            Dim dtoDatasEvento As DtoDatasValidadeEvento = serviceEventos.RetornarDatasDeValidadeEvento(infoEventoPendente, codigoEmpresa, codigoObra)
            sql.AppendLine($"SELECT '{If(codigoLotacao, String.Empty).Replace("'", "''")}' AS codLotacao,")
            sql.AppendLine(dtoDatasEvento.DatasParaConsulta)

            Using repositoryLotacao As New LotacaoTributaria()
                repositoryLotacao.LoadFromSqlRepository(sql.ToString)
                Return repositoryLotacao
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only sets disposedValue.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If

        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

    Private disposedValue As Boolean
End Class
