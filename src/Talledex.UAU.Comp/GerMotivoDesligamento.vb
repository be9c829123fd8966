' Manages dismissal-reason records: it queries them, saves them as an insert or an alteration, and
' deletes them when nothing still refers to them. Saving and deleting run in a fixed order:
' validation first, then a GerPermissoes check on "FLDADOSFUNCIONARIO", and only then a repository
' call. It also exposes fixed reason codes as EnumeradorBase properties, and two code lists built
' from them decide whether a termination carries no amounts and whether a temporary leave
' conflicts with the reason. The class keeps no state between calls, because every method builds
' its own repository objects. Option Strict Off lets the info variables typed As Object be read
' late-bound.
Option Strict Off
Option Explicit On
''' <summary>
''' ComClass exposes the public members of this class to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class GerMotivoDesligamento
    Implements IDisposable
#Region "Consultas"
    ''' <summary>
    ''' Builds the Where filters, which Load("AND") then joins with AND, and returns the loaded
    ''' repository sorted by code ascending. With both arguments at their defaults (False and an
    ''' empty string), no filter is set and every reason is returned.
    ''' </summary>
    Public Function ConsultaMotivoDesligamento(Optional ByVal SoAtivo As Boolean = False,
                                               Optional codigosRestritos As String = "") As Repositorio.MotivoDesligamento

        Dim res As New Repositorio.MotivoDesligamento
        Try
            With res
                If SoAtivo Then
                    ' When SoAtivo is set, only rows whose AtInat_MotDes equals 0 are loaded, so
                    ' the code treats 0 as the active flag.
                    .Where.AtInat_MotDes.Value = 0
                End If
                ' Only a non-empty codigosRestritos adds a code filter, and the DAL's
                ' LikeInclusive operand is used instead of equality.
                If codigosRestritos.Length > 0 Then
                    .Where.Codigo_MotDes.Operator = DAL.WhereParameter.Operand.LikeInclusive
                    .Where.Codigo_MotDes.Value = codigosRestritos
                End If
                ' The sort is added before Load so the rows come back already ordered by
                ' Codigo_MotDes.
                .Query.AddOrderBy(Repositorio.MotivoDesligamento.ColumnNames.Codigo_MotDes, DAL.WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return res
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Looks up a single reason by exact code; callers must check RowCount, because a missing code
    ''' returns an empty repository rather than raising an error.
    ''' </summary>
    Public Function ConsultaMotDeslPorCodigo(ByVal strCodMotivo As String) As Repositorio.MotivoDesligamento

        Dim resConsulta As New Repositorio.MotivoDesligamento
        Try
            With resConsulta
                If (Not String.IsNullOrEmpty(strCodMotivo)) Then
                    .Where.Codigo_MotDes.Operator = DAL.WhereParameter.Operand.Equal
                    .Where.Codigo_MotDes.Value = strCodMotivo
                Else
                    ' A Nothing or empty code still sets a filter (-1) instead of leaving Where
                    ' empty, so the load is never unfiltered and cannot return every reason.
                    .Where.Codigo_MotDes.Value = -1
                End If

                .Query.Load("AND")
            End With
            Return resConsulta

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
#Region "Gravação"
    ''' <summary>
    ''' Called only from GravarMotivoDesligamento, after validation has passed and the inclusion
    ''' permission has been granted; the Using block disposes the repository after Insert.
    ''' </summary>
    Private Sub InserirMotivoDesligamento(ByVal InfoMotivoDesligamento As Repositorio.MotivoDesligamentoInfo)
        Try
            Using mtvDesligamento As New Repositorio.MotivoDesligamento
                mtvDesligamento.Insert(InfoMotivoDesligamento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Called only from GravarMotivoDesligamento, when LoadByPrimaryKey found an existing row and
    ''' the alteration permission was granted.
    ''' </summary>
    Private Sub AlteraMotivoDesligamento(ByVal InfoMotivoDesligamento As Repositorio.MotivoDesligamentoInfo)
        Try
            Using mtvDesligamento As New Repositorio.MotivoDesligamento
                mtvDesligamento.Alter(InfoMotivoDesligamento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
#Region "Validações"
    ''' <summary>
    ''' Mutates the caller's info: the code and both description fields are replaced with their
    ''' cleaned text before any check, so the values later saved are the cleaned ones. A failed
    ''' ValidarCodigo returns at once; otherwise the blank-field checks run and all their messages
    ''' accumulate.
    ''' </summary>
    Private Function ValidaDadosMotDesligamento(infoMotivoDesligamento As Repositorio.MotivoDesligamentoInfo) As ResultadoExecucao
        Try
            Dim IResultado As New ResultadoExecucao
            IResultado.Sucesso = True

            infoMotivoDesligamento.Codigo_MotDes = MetodosGerais.TrocarCaracteresEspeciais(infoMotivoDesligamento.Codigo_MotDes)
            infoMotivoDesligamento.DescMotivo_MotDes = MetodosGerais.TrocarCaracteresEspeciais(infoMotivoDesligamento.DescMotivo_MotDes)
            infoMotivoDesligamento.Descricao_MotDes = MetodosGerais.TrocarCaracteresEspeciais(infoMotivoDesligamento.Descricao_MotDes)
            ' Replaces the result object created above, so the Sucesso flag set earlier is
            ' discarded and ValidarCodigo's outcome decides whether validation continues.
            IResultado = MetodosGerais.ValidarCodigo(infoMotivoDesligamento.Codigo_MotDes, True, "", True)
            If Not IResultado.Sucesso Then
                ' The code-specific hint is appended to whatever messages ValidarCodigo already
                ' returned, and the remaining checks are skipped.
                IResultado.AddMensagem(String.Format(" Verifique o código do motivo de desligamento '{0}' :", infoMotivoDesligamento.Codigo_MotDes))
                Return IResultado
            End If

            ' Clears the messages from the successful ValidarCodigo call so that only the header
            ' and the failed field lines can remain.
            IResultado.LimparMensagem()
            IResultado.AddMensagem("Verificar o(s) valor(es) do(s) campo(s)")
            ' Trim makes a whitespace-only value count as empty. DescMotivo_MotDes is cleaned
            ' above but never required here.
            If String.IsNullOrEmpty(Trim(infoMotivoDesligamento.Codigo_MotDes)) Then
                IResultado.AddMensagem(" - O código do motivo de desligamento deve ser preenchido.")
                IResultado.Sucesso = False
            End If
            If String.IsNullOrEmpty(Trim(infoMotivoDesligamento.Descricao_MotDes)) Then
                IResultado.AddMensagem(" - A descrição completa do motivo de desligamento deve ser preenchida.")
                IResultado.Sucesso = False
            End If
            ' On success the header is removed too, so a valid record returns Sucesso True with no
            ' message text.
            If IResultado.Sucesso = True Then
                IResultado.LimparMensagem()
            End If
            Return IResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Both reference checks always run, so a reason used by a rescission parameter and by a prior
    ''' notice reports both lines under the header. If neither check finds a reference, the header
    ''' is cleared.
    ''' </summary>
    Private Function ValidaExclusaoMotDesligamento(ByVal infoMotivoDesligamento As Repositorio.MotivoDesligamentoInfo) As ResultadoExecucao
        Try
            Dim IResultado As New ResultadoExecucao
            IResultado.Sucesso = True
            IResultado.AddMensagem("Não foi possível excluir o motivo de desligamento. Verifique! ")

            If VerificaPossuiParametroRescisao(infoMotivoDesligamento.Codigo_MotDes) Then
                IResultado.AddMensagem(" - O funcionário possui uma rescisão cadastrada com este motivo.")
                IResultado.Sucesso = False
            End If

            If VerificaPossuiAvisoPrevio(infoMotivoDesligamento.Codigo_MotDes) Then
                IResultado.AddMensagem(" - O funcionário possui um aviso prévio cadastrado com este motivo.")
                IResultado.Sucesso = False
            End If

            If IResultado.Sucesso = True Then
                IResultado.LimparMensagem()
            End If

            Return IResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every ParametroRescisao row whose MotDesligamento_pRes equals the code and returns
    ''' True if at least one exists; an unused code yields zero rows and False.
    ''' </summary>
    Private Function VerificaPossuiParametroRescisao(ByVal strCodMotivoDesligamento As String) As Boolean
        Dim resConsulta = New Repositorio.ParametroRescisao
        Try
            With resConsulta
                .Where.MotDesligamento_pRes.Value = strCodMotivoDesligamento
                .Query.Load("AND")

                If resConsulta.RowCount > 0 Then
                    Return True
                End If

                Return False
            End With
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same test as the rescission-parameter check, but against AvisoPrevio rows through
    ''' MotDesligamento_AvPr.
    ''' </summary>
    Private Function VerificaPossuiAvisoPrevio(ByVal strCodMotivoDesligamento As String) As Boolean

        Dim resConsulta = New Repositorio.AvisoPrevio
        Try
            With resConsulta
                .Where.MotDesligamento_AvPr.Value = strCodMotivoDesligamento
                .Query.Load("AND")

                If resConsulta.RowCount > 0 Then
                    Return True
                End If

                Return False

            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The outcome is decided by the first rule that matches. If the company's eSocial start date
    ''' is unset, the result is False and neither the motive nor the contract is examined. A
    ''' dismissal date before that start date gives True, and so does a motive in the no-amount
    ''' list. Otherwise the contract for numCap is checked: an empty TipoRegTrab_CapRhCT gives False
    ''' and a value of 2 gives True. Anything else gives False.
    ''' </summary>
    Public Function ValidaSeRescisaoSemValor(ByVal codigoEmpresa As Integer, ByVal dataDesligamento As Date, ByVal motivoDesligamento As String, numCap As Integer) As Boolean
        Try
            Using geEmpresaESocial As New GerEmpresaESocial
                ' The new instance is replaced on the next line; the As Object declaration is what
                ' makes IsColumnNull and DtInicioF3_empes resolve at run time.
                Dim info As Object = New Repositorio.EmpresaESocialInfo
                info = geEmpresaESocial.ConsultarEmpresaESocial(codigoEmpresa).GetInfoData
                If (info.IsColumnNull(info.ColumnNames.DtInicioF3_empes)) Then
                    Return False
                End If

                ' The comparison is strict, so a dismissal on the start date itself does not
                ' qualify here and goes on to the motive and contract checks.
                If dataDesligamento < info.DtInicioF3_empes Then
                    Return True
                End If

                If MotivoDesligamentoParaRescisaoSemValor(motivoDesligamento) Then
                    Return True
                End If

            End Using

            ' Reached only when the company start date is set, the dismissal date is on or after
            ' it, and the motive is not in the no-amount list.
            Using capRhContratoTrabalho As New Repositorio.CapRHContratoTrabalho
                capRhContratoTrabalho.LoadByPrimaryKey(numCap)
                Dim info As Object = New Repositorio.CapRHContratoTrabalhoInfo
                info = capRhContratoTrabalho.GetInfoData

                If info.IsColumnNull(info.ColumnNames.TipoRegTrab_CapRhCT) Then
                    Return False
                End If

                ' Only the exact regime value 2 marks the termination as having no amounts; other
                ' non-null values fall through to False.
                If info.TipoRegTrab_CapRhCT = 2 Then
                    Return True
                End If

            End Using

            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a new list of eleven codes on every call, and every property read creates a new
    ''' EnumeradorBase. Contains compares whole strings exactly, with no trimming or numeric
    ''' conversion.
    ''' </summary>
    Private Function MotivoDesligamentoParaRescisaoSemValor(ByVal motivoDesligamento As String) As Boolean
        Dim codigos = New List(Of String)
        codigos.Add(MotivoDesligamento11.Codigo)
        codigos.Add(MotivoDesligamento12.Codigo)
        codigos.Add(MotivoDesligamento13.Codigo)
        codigos.Add(MotivoDesligamento25.Codigo)
        codigos.Add(MotivoDesligamento28.Codigo)
        codigos.Add(MotivoDesligamento29.Codigo)
        codigos.Add(MotivoDesligamento30.Codigo)
        codigos.Add(MotivoDesligamento34.Codigo)
        codigos.Add(MotivoDesligamento36.Codigo)
        codigos.Add(MotivoDesligamento43.Codigo)
        codigos.Add(MotivoDesligamento44.Codigo)
        ' The motive must equal one of the codes in the list.
        Return codigos.Contains(motivoDesligamento)

    End Function

    ''' <summary>
    ''' Returns True only when the leave judged below is still open on dataReferencia and the motive
    ''' is not one that is compatible with a temporary leave. A worker with no leave records gets
    ''' False.
    ''' </summary>
    Public Function ValidaSeAvisoOuRescisaoComAfastamento(ByVal dataReferencia As Date, ByVal motivoDesligamento As String, numCap As Integer) As Boolean
        Try
            Using geLicFunc As New GerLicFunc
                Dim afastamentoTemporario = New Repositorio.LicFunc
                afastamentoTemporario = geLicFunc.ConsultarLicFuncPorCapRH(numCap)
                If afastamentoTemporario.RowCount = 0 Then
                    Return False
                End If
                ' Positions the view on its last row before GetInfoData reads it, so only the last
                ' leave in the order returned by ConsultarLicFuncPorCapRH is judged. Earlier
                ' leaves are ignored.
                afastamentoTemporario.DefaultView.MoveLast()
                Dim info As Object = New Repositorio.LicFuncInfo
                info = afastamentoTemporario.GetInfoData
                ' OrElse skips reading DataRet_LF when it is null, and a null return date counts
                ' as still open. A return date equal to dataReferencia also counts as open, so a
                ' leave ending on that day with an unlisted motive yields True.
                If (info.IsColumnNull(info.ColumnNames.DataRet_LF) OrElse info.DataRet_LF >= dataReferencia) AndAlso Not MotivoDesligamentoComAfastamentoTemporario(motivoDesligamento) Then
                    Return True
                End If
            End Using
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Codes 07 and 09 get a leading "0" added to their converted text, and the other codes are
    ''' added as their Codigo converted to String. An incoming motive therefore matches only if it
    ''' has exactly that text, so padding matters for those two.
    ''' </summary>
    Private Function MotivoDesligamentoComAfastamentoTemporario(ByVal motivoDesligamento As String) As Boolean
        Dim codigos = New List(Of String)
        codigos.Add("0" & MotivoDesligamento07.Codigo.ToString())
        codigos.Add("0" & MotivoDesligamento09.Codigo.ToString())
        codigos.Add(MotivoDesligamento10.Codigo)
        codigos.Add(MotivoDesligamento11.Codigo)
        codigos.Add(MotivoDesligamento12.Codigo)
        codigos.Add(MotivoDesligamento13.Codigo)
        codigos.Add(MotivoDesligamento14.Codigo)
        codigos.Add(MotivoDesligamento16.Codigo)
        codigos.Add(MotivoDesligamento21.Codigo)
        codigos.Add(MotivoDesligamento22.Codigo)
        codigos.Add(MotivoDesligamento23.Codigo)
        codigos.Add(MotivoDesligamento24.Codigo)
        codigos.Add(MotivoDesligamento25.Codigo)
        codigos.Add(MotivoDesligamento26.Codigo)
        codigos.Add(MotivoDesligamento29.Codigo)
        codigos.Add(MotivoDesligamento30.Codigo)
        codigos.Add(MotivoDesligamento32.Codigo)
        codigos.Add(MotivoDesligamento34.Codigo)
        codigos.Add(MotivoDesligamento36.Codigo)
        codigos.Add(MotivoDesligamento37.Codigo)
        codigos.Add(MotivoDesligamento38.Codigo)
        codigos.Add(MotivoDesligamento39.Codigo)
        codigos.Add(MotivoDesligamento40.Codigo)
        codigos.Add(MotivoDesligamento43.Codigo)
        codigos.Add(MotivoDesligamento44.Codigo)
        codigos.Add(MotivoDesligamento47.Codigo)
        codigos.Add(MotivoDesligamento48.Codigo)
        codigos.Add(MotivoDesligamento49.Codigo)
        Return codigos.Contains(motivoDesligamento)

    End Function

#End Region

#Region "Motivo de Desligamento"

    ''' <summary>
    ''' Each of these getters returns a new EnumeradorBase holding a fixed code number and
    ''' description on every read. The two code lists above rely on each property's Codigo, so
    ''' renumbering a property changes both checks.
    ''' </summary>
    Public ReadOnly Property MotivoDesligamento07 As EnumeradorBase
        Get
            Return New EnumeradorBase(7, "Rescisão do contrato de trabalho por iniciativa do empregado")
        End Get

    End Property

    Public ReadOnly Property MotivoDesligamento09 As EnumeradorBase
        Get
            Return New EnumeradorBase(9, "Rescisão por opção do empregado em virtude de falecimento do empregador individual ou empregador doméstico")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento10 As EnumeradorBase
        Get
            Return New EnumeradorBase(10, "Rescisão por falecimento do empregado")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento11 As EnumeradorBase
        Get
            Return New EnumeradorBase(11, "Transferência de empregado para empresa do mesmo grupo empresarial que tenha assumido os encargos trabalhistas, sem que tenha havido rescisão do contrato de trabalho")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento12 As EnumeradorBase
        Get
            Return New EnumeradorBase(12, "Transferência de empregado da empresa consorciada para o consórcio que tenha assumido os encargos trabalhistas, e vice-versa, sem que tenha havido rescisão do contrato de trabalho")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento13 As EnumeradorBase
        Get
            Return New EnumeradorBase(13, "Transferência de empregado de empresa ou consórcio, para outra empresa ou consórcio que tenha assumido os encargos trabalhistas por motivo de sucessão (fusão, cisão ou incorporação), sem que tenha havido rescisão do contrato de trabalho")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento14 As EnumeradorBase
        Get
            Return New EnumeradorBase(14, "Rescisão do contrato de trabalho por encerramento da empresa, de seus estabelecimentos ou supressão de parte de suas atividades ou falecimento do empregador individual ou empregador doméstico sem continuação da atividade")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento16 As EnumeradorBase
        Get
            Return New EnumeradorBase(16, "Declaração de nulidade do contrato de trabalho por infringência ao inciso II do art. 37 da Constituição Federal, quando mantido o direito ao salário")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento21 As EnumeradorBase
        Get
            Return New EnumeradorBase(21, "Reforma militar")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento22 As EnumeradorBase
        Get
            Return New EnumeradorBase(22, "Reserva militar")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento23 As EnumeradorBase
        Get
            Return New EnumeradorBase(23, "Exoneração")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento24 As EnumeradorBase
        Get
            Return New EnumeradorBase(24, "Demissão")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento25 As EnumeradorBase
        Get
            Return New EnumeradorBase(25, "Vacância de cargo efetivo")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento26 As EnumeradorBase
        Get
            Return New EnumeradorBase(26, "Rescisão do contrato de trabalho por paralisação temporária ou definitiva da empresa, estabelecimento ou parte das atividades motivada por atos de autoridade municipal, estadual ou federal")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento28 As EnumeradorBase
        Get
            Return New EnumeradorBase(28, "Término da cessão/requisição")
        End Get

    End Property

    Public ReadOnly Property MotivoDesligamento29 As EnumeradorBase
        Get
            Return New EnumeradorBase(29, "Redistribuição ou Reforma Administrativa ")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento30 As EnumeradorBase
        Get
            Return New EnumeradorBase(30, "Mudança de regime trabalhista ")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento32 As EnumeradorBase
        Get
            Return New EnumeradorBase(32, "Extravio de militar")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento34 As EnumeradorBase
        Get
            Return New EnumeradorBase(34, "Transferência de titularidade do empregado doméstico para outro representante da mesma unidade familiar")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento36 As EnumeradorBase
        Get
            Return New EnumeradorBase(36, "Mudança de CPF")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento37 As EnumeradorBase
        Get
            Return New EnumeradorBase(37, "Remoção, em caso de alteração do órgão declarante")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento38 As EnumeradorBase
        Get
            Return New EnumeradorBase(38, "Aposentadoria, exceto por invalidez")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento39 As EnumeradorBase
        Get
            Return New EnumeradorBase(39, "Aposentadoria de servidor estatutário, por invalidez")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento40 As EnumeradorBase
        Get
            Return New EnumeradorBase(40, "Término do exercício do mandato eletivo")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento43 As EnumeradorBase
        Get
            Return New EnumeradorBase(43, "Transferência de empregado de empresa considerada inapta por inexistência de fato")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento44 As EnumeradorBase
        Get
            Return New EnumeradorBase(44, "Agrupamento contratual")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento47 As EnumeradorBase
        Get
            Return New EnumeradorBase(47, "Rescisão do contrato de trabalho por encerramento da empresa, de seus estabelecimentos ou supressão de parte de suas atividades")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento48 As EnumeradorBase
        Get
            Return New EnumeradorBase(48, "Falecimento do empregador individual sem continuação da atividade")
        End Get

    End Property
    Public ReadOnly Property MotivoDesligamento49 As EnumeradorBase
        Get
            Return New EnumeradorBase(49, "Falecimento do empregador doméstico sem continuação da atividade")
        End Get

    End Property

#End Region

    ''' <summary>
    ''' Stamps DataAlt_MotDes and UsrAlt_MotDes on the caller's info before validating, so those
    ''' fields change even when the save is refused. A permission denial is reported through the
    ''' result, not thrown.
    ''' </summary>
    Public Function GravarMotivoDesligamento(ByVal infoMotivoDesligamento As Repositorio.MotivoDesligamentoInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim objMotDesligamento As New Repositorio.MotivoDesligamento
            Dim IResultado As New ResultadoExecucao
            Dim gerPermissoes As New GerPermissoes
            Dim rValidade As New Seguranca.ValidadePermissao

            With infoMotivoDesligamento

                .DataAlt_MotDes = Date.Now
                .UsrAlt_MotDes = usuarioLogado
            End With

            IResultado.Sucesso = True

            ' Overwrites the result initialised above. Validation also cleans the code, so the key
            ' lookup that follows uses the cleaned code.
            IResultado = Me.ValidaDadosMotDesligamento(infoMotivoDesligamento)
            If IResultado.Sucesso Then
                With objMotDesligamento
                    ' The existence of the primary key decides the path. No row means an insert
                    ' gated by the Inclusao permission, and an existing row means an alteration
                    ' gated by the Alteracao permission.
                    .LoadByPrimaryKey(infoMotivoDesligamento.Codigo_MotDes)
                    If .RowCount = 0 Then
                        rValidade = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Inclusao)
                        If rValidade.TemPermissao Then
                            Me.InserirMotivoDesligamento(infoMotivoDesligamento)
                        Else
                            ' The permission's own message is returned with Sucesso False, and
                            ' nothing is written.
                            IResultado.AddMensagem(rValidade.MensValidacao)
                            IResultado.Sucesso = False
                        End If

                    Else
                        rValidade = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Alteracao)
                        If rValidade.TemPermissao Then
                            Me.AlteraMotivoDesligamento(infoMotivoDesligamento)
                        Else
                            IResultado.AddMensagem(rValidade.MensValidacao)
                            IResultado.Sucesso = False
                        End If
                    End If
                End With
            End If

            Return IResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reference checks run before the permission check, so a reason still in use reports those
    ''' references even to a user without delete rights. A permitted deletion goes through a
    ''' disposable repository.
    ''' </summary>
    Public Function ExcluiMotivoDesligamento(ByVal infoMotivoDesligamento As Repositorio.MotivoDesligamentoInfo,
                                   ByVal usuarioLogado As String) As ResultadoExecucao

        Dim IResultado As New ResultadoExecucao
        Dim rValidade As New Seguranca.ValidadePermissao
        Dim gerPermissoes As New GerPermissoes

        Try
            IResultado.Sucesso = True

            ' Returns early with the reference messages; no permission lookup happens in that
            ' case.
            IResultado = ValidaExclusaoMotDesligamento(infoMotivoDesligamento)
            If Not IResultado.Sucesso Then
                Return IResultado
            End If

            rValidade = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Exclusao)
            If rValidade.TemPermissao Then
                If IResultado.Sucesso Then
                    Using motivoDesligamento As New Repositorio.MotivoDesligamento
                        motivoDesligamento.Delete(infoMotivoDesligamento)
                    End Using
                End If
            Else
                ' A permitted user whose references are clear reaches Delete; otherwise only the
                ' permission message is returned and no row is removed.
                IResultado.AddMensagem(rValidade.MensValidacao)
                IResultado.Sucesso = False
            End If

            Return IResultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only suppresses finalization; instances hold no fields, since every method creates and
    ''' releases its own objects.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
