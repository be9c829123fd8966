''' <summary>
''' Handles protective equipment records through Repositorio.EquipamentoProtecao. Reads add a left
''' outer join to InsumosGeral so each row carries the matching insumo code and description.
''' GravarEquipamentoProtecao stamps audit fields, validates, then looks the code up to choose
''' between insert (Inclusao permission) and update (Alteracao permission).
''' ExcluirEquipamentoProtecao checks the Exclusao permission on "FLEQUIPROTECAO", then refuses the
''' delete if any EPIAmbTrabalho row references the code. Outcomes travel back in a
''' ResultadoExecucao holding Sucesso and messages, while exceptions are rethrown unchanged.
''' </summary>
<Microsoft.VisualBasic.ComClass()>
Public Class GerEquipamentoProtecao : Implements IDisposable

    ''' <summary>
    ''' Loads every equipment row with its joined insumo columns, sorted ascending by
    ''' CodEqiProtec_ep. The repository itself is returned for the caller to read.
    ''' </summary>
    Public Function ConsultarTodosEquipamentoProtecao() As Repositorio.EquipamentoProtecao
        Try
            Dim repEPI As Repositorio.EquipamentoProtecao
            repEPI = New Repositorio.EquipamentoProtecao()
            ' The join and extra columns must be configured before Load, or the loaded rows lack
            ' Cod_ins and Descr_ins.
            MontarConsultaEquipamentoProtecao(repEPI)
            With repEPI
                .Query.AddOrderBy(Repositorio.EquipamentoProtecao.ColumnNames.CodEqiProtec_ep, DAL.WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repEPI
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so this
            ' Try adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters on the equipment code and always returns the repository, never Nothing. Callers
    ''' should check RowCount to find out whether the code exists.
    ''' </summary>
    Public Function ConsultarEquipamentoProtecaoPorChave(ByVal strCodigo As String) As Repositorio.EquipamentoProtecao
        Try
            Dim repEPI As Repositorio.EquipamentoProtecao


            repEPI = New Repositorio.EquipamentoProtecao()

            MontarConsultaEquipamentoProtecao(repEPI)
            With repEPI
                .Where.CodEqiProtec_ep.Value = strCodigo
                .Query.Load()
            End With

            Return repEPI
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Sub MontarConsultaEquipamentoProtecao(ByVal repEqProtecao As Repositorio.EquipamentoProtecao)
        Try
            With repEqProtecao
                .Query.AddResultExpression("InsumosGeral.Cod_ins, InsumosGeral.Descr_ins")

                ' Being a left outer join, it keeps equipment rows that have no matching insumo.
                ' The next line joins on CodEqiProtec_ep = InsumosGeral.Cod_ins, so the equipment
                ' code is matched directly against insumo codes.
                .Joins.Add("InsumosGeral", DAL.JoinParameter.enumJoinType.LeftOuter)
                .Joins("InsumosGeral").CodEqiProtec_ep.JoinColumn = Repositorio.InsumosGeral.ColumnNames.Cod_ins
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Only GravarEquipamentoProtecao calls this, after validation and the Inclusao permission
    ''' check, so it performs no checks itself.
    ''' </summary>
    Private Sub InserirEquipamentoProtecao(ByVal infoEqProtecao As Repositorio.EquipamentoProtecaoInfo)
        Try
            Dim repEPI As Repositorio.EquipamentoProtecao
            repEPI = New Repositorio.EquipamentoProtecao()

            repEPI.Insert(infoEqProtecao)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Reached only from GravarEquipamentoProtecao, after validation and the Alteracao permission
    ''' check succeed.
    ''' </summary>
    Private Sub AlterarEquipamentoProtecao(ByVal infoEqProtecao As Repositorio.EquipamentoProtecaoInfo)
        Try
            Dim repEPI As Repositorio.EquipamentoProtecao
            repEPI = New Repositorio.EquipamentoProtecao()

            repEPI.Alter(infoEqProtecao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Permission comes first: if it is denied, the permission message is returned with Sucesso
    ''' False and the linkage check never runs. For example, if code "E1" is linked to one work
    ''' environment, the caller gets the header plus one reason, Sucesso False, and no delete.
    ''' </summary>
    Public Function ExcluirEquipamentoProtecao(ByVal strCodigo As String, ByVal strUsuarioLogado As String) As ResultadoExecucao
        Try
            Dim resultadoExecucao As ResultadoExecucao
            Dim gerPermissoes As GerPermissoes
            Dim validadePermissao As Seguranca.ValidadePermissao

            resultadoExecucao = New ResultadoExecucao
            gerPermissoes = New GerPermissoes
            validadePermissao = New Seguranca.ValidadePermissao
            resultadoExecucao.Sucesso = True

            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(strUsuarioLogado, "FLEQUIPROTECAO", EnumPermissaoUAU.Exclusao)

            If validadePermissao.TemPermissao Then
                ' This replaces the result object, so the Sucesso set earlier is overridden by the
                ' validation outcome. The Delete below runs only when no link was found.
                resultadoExecucao = ValidarExclusaoEqupamentoProtecao(strCodigo)
                If resultadoExecucao.Sucesso Then
                    Using repEPI As New Repositorio.EquipamentoProtecao
                        repEPI.Delete(strCodigo)
                    End Using
                End If
            Else
                resultadoExecucao.AddMensagem(validadePermissao.MensValidacao)
                resultadoExecucao.Sucesso = False
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The passed info object is modified in place: audit date and user here, then Observacao_ep
    ''' and null flags inside validation. The caller sees these changes even when the save is
    ''' refused.
    ''' </summary>
    Public Function GravarEquipamentoProtecao(infoEqProtecao As Repositorio.EquipamentoProtecaoInfo, usuarioLogado As String)
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim gerPermissoes As New GerPermissoes
            Dim validadePermissao As New Seguranca.ValidadePermissao
            ' Used only to test whether the code already exists. The insert or update itself runs
            ' on a new repository inside the private helpers.
            Dim repEqProtecao As New Repositorio.EquipamentoProtecao

            resultadoExecucao.Sucesso = True
            infoEqProtecao.DataAlt_ep = Date.Now
            infoEqProtecao.UsrAlt_ep = usuarioLogado

            ' A validation failure returns straight away, with no lookup and no permission check.
            resultadoExecucao = ValidarDadosEquipamentoProtecao(infoEqProtecao)

            If resultadoExecucao.Sucesso Then
                With repEqProtecao
                    .LoadByPrimaryKey(infoEqProtecao.CodEqiProtec_ep)

                    ' No row for the key means a new record, which requires Inclusao permission.
                    ' An existing row requires Alteracao. For example, an unknown code goes to
                    ' InserirEquipamentoProtecao.
                    If .RowCount = 0 Then
                        validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLEQUIPROTECAO", EnumPermissaoUAU.Inclusao)
                        If validadePermissao.TemPermissao Then
                            InserirEquipamentoProtecao(infoEqProtecao)
                        Else
                            resultadoExecucao.AddMensagem(validadePermissao.MensValidacao)
                            resultadoExecucao.Sucesso = False
                        End If
                    Else
                        validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLEQUIPROTECAO", EnumPermissaoUAU.Alteracao)
                        If validadePermissao.TemPermissao Then
                            AlterarEquipamentoProtecao(infoEqProtecao)
                        Else
                            resultadoExecucao.AddMensagem(validadePermissao.MensValidacao)
                            resultadoExecucao.Sucesso = False
                        End If

                    End If
                End With
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValidarExclusaoEqupamentoProtecao(ByVal strCodigo As String) As Comp.ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            resultadoExecucao.Sucesso = True
            ' The header is added first so that reasons appear beneath it. It is cleared further
            ' down when every check passes, leaving a successful result with no messages.
            resultadoExecucao.AddMensagem("Não foi possível realizar a exclusão do equipamento de proteção pelo(s) seguintes motivo(s):")

            Using repEPIAmbTrabalho As New Repositorio.EPIAmbTrabalho
                repEPIAmbTrabalho.Where.CodEqiProtec_epiAmbTrab.Value = strCodigo
                repEPIAmbTrabalho.Query.Load()

                ' A single linked work-environment row is enough to block the deletion.
                If repEPIAmbTrabalho.RowCount > 0 Then
                    resultadoExecucao.AddMensagem(String.Format(" - O equipamento de proteção {0}, está vinculado ao um risco em ambiente de trabalho.", strCodigo))
                    resultadoExecucao.Sucesso = False
                End If
            End Using
            

            If resultadoExecucao.Sucesso Then
                resultadoExecucao.LimparMensagem()
            End If

            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function ValidarDadosEquipamentoProtecao(infoEqProtecao As Repositorio.EquipamentoProtecaoInfo) As Comp.ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            resultadoExecucao.Sucesso = True
            resultadoExecucao.AddMensagem("Por favor verificar o preenchimento do(s) seguinte(s) campo(s):")

            With infoEqProtecao

                ' Special characters in the observation are replaced before anything else, so the
                ' cleaned text is what gets saved.
                .Observacao_ep = MetodosGerais.TrocarCaracteresEspeciais(.Observacao_ep)

                ' Catches both Nothing and an empty string. Failures accumulate, so one call can
                ' report several fields.
                If String.IsNullOrEmpty(.CodEqiProtec_ep) Then
                    resultadoExecucao.AddMensagem("- O campo referente ao código do equipamento não pode ficar em branco.")
                    resultadoExecucao.Sucesso = False
                End If

                ' Only 0 and 1 are accepted. For example, 2 or -1 adds the message and sets
                ' Sucesso False.
                If .UsoEquip_ep < 0 Or .UsoEquip_ep > 1 Then
                    resultadoExecucao.AddMensagem("- O tipo de utilização informado e inválido. Verifique!")
                    resultadoExecucao.Sucesso = False
                End If

                ' For each of the four optional columns, a column already reported as null is
                ' flagged null again through SetColumnNull. Columns that hold values are left
                ' untouched.
                If infoEqProtecao.IsColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.CertAprov_ep) Then infoEqProtecao.SetColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.CertAprov_ep)
                If infoEqProtecao.IsColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.CertRegFab_ep) Then infoEqProtecao.SetColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.CertRegFab_ep)
                If infoEqProtecao.IsColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.Observacao_ep) Then infoEqProtecao.SetColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.Observacao_ep)
                If infoEqProtecao.IsColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.Validade_ep) Then infoEqProtecao.SetColumnNull(Repositorio.EquipamentoProtecao.ColumnNames.Validade_ep)
            End With

            ' Removing the header on success means callers receive messages only when something
            ' failed.
            If resultadoExecucao.Sucesso Then
                resultadoExecucao.LimparMensagem()
            End If

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' The class holds no fields, so Dispose only suppresses finalization. This lets callers wrap
    ''' an instance in a Using block.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
