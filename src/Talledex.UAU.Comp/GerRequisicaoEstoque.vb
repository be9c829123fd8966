''' <summary>
''' Exposed to COM through ComClass, this class saves stock requisition headers, their items, item
''' exits and SI links, deletes a requisition with its dependent rows, and queries requisitions.
''' Header saves validate against per-company/work configuration, then look the record up by
''' company, work and number to choose insertion or alteration, each guarded by its own permission.
''' Items, exits and links instead choose insert or alter by whether their own number column is null
''' or zero. Deletion removes dependents before the header inside one transaction and rolls back on
''' any exception. The only instance state is the disposal flag.
''' </summary>
<ComClass()>
Public Class GerRequisicaoEstoque
    Implements IDisposable

#Region "Membros privados"

    ''' <summary>
    ''' Set by Dispose(Boolean) and only read there; no other member consults it.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

#End Region

#Region "Membros públicos"

    ''' <summary>
    ''' Validation runs before the existence lookup, so invalid data never reaches the database. A
    ''' lookup with zero rows means a new record and needs the Inclusao permission; otherwise
    ''' Alteracao is needed. For example, if company 1, work "A", number 5 already exists, the
    ''' Alteracao check runs and AlterarRequisicaoEstoque is called. Passing validarPemissao as
    ''' False skips both permission checks.
    ''' </summary>
    Public Function GravarRequisicaoEstoque(ByVal info As Repositorio.RequisicaoEstoqueMobInfo, usuario As String, Optional validarPemissao As Boolean = True) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            Dim resultados As ResultadoExecucao = New ResultadoExecucao()
            resultados.Sucesso = True
            Dim validadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao()
            Dim gerPermissoes As GerPermissoes = New GerPermissoes()

            ' Replaces the result created above, so a validation failure is returned with its own
            ' message.
            resultados = ValidaInfoRequisicaoEstoque(info)
            If Not resultados.Sucesso Then
                Return resultados
            End If

            ' Arguments go in company, work, number order; ConsultarRequisicaoPorChave reorders
            ' them for LoadByPrimaryKey.
            If Me.ConsultarRequisicaoPorChave(info.EmpresaReqEst_rest, info.ObraReqEst_rest, info.NumReqEst_rest).RowCount = 0 Then

                If validarPemissao Then
                    ' Permission is checked against the "GEREQUISICAOESTOQUE" resource for the
                    ' record's own company and work. On denial, the returned message is passed to
                    ' the caller and nothing is written.
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, info.EmpresaReqEst_rest, info.ObraReqEst_rest, "GEREQUISICAOESTOQUE", EnumPermissaoUAU.Inclusao)
                    If validadePermissao.TemPermissao = False Then
                        resultados.AddMensagem(validadePermissao.MensValidacao)
                        resultados.Sucesso = False
                        Return resultados
                    End If
                End If

                InserirRequisicaoEstoque(info)
            Else
                If validarPemissao Then
                    validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, info.EmpresaReqEst_rest, info.ObraReqEst_rest, "GEREQUISICAOESTOQUE", EnumPermissaoUAU.Alteracao)
                    If validadePermissao.TemPermissao = False Then
                        resultados.AddMensagem(validadePermissao.MensValidacao)
                        resultados.Sucesso = False
                        Return resultados
                    End If
                End If

                AlterarRequisicaoEstoque(info)
            End If

            Return resultados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Unlike the header save, this takes no user and checks no permission; only the quantity rule
    ''' applies. The repository is disposed by Using after the write.
    ''' </summary>
    Public Function GravarItemRequisicaoEstoque(ByVal info As Repositorio.ItensRequisicaoEstoqueMobInfo) As Talledex.UAU.Comp.ResultadoExecucao
        Try
            Dim resultados As ResultadoExecucao = New ResultadoExecucao()
            resultados.Sucesso = True

            resultados = ValidaInfoItemRequisicaoEstoque(info)
            If Not resultados.Sucesso Then
                Return resultados
            End If

            Using repItensReqEst As New Repositorio.ItensRequisicaoEstoqueMob()
                ' OrElse short-circuits, so the typed item number is only read when the column is
                ' not null. A null or zero number means a new item.
                If info.IsColumnNull("NumItemReq_reitens") OrElse info.NumItemReq_reitens = 0 Then
                    repItensReqEst.Insert(info)
                Else
                    repItensReqEst.Alter(info)
                End If
            End Using

            Return resultados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The registration date and user are stamped onto the caller's info object before the
    ''' permission check. They are therefore set even when permission is denied, and also on
    ''' alteration. Permission is always checked here, with no option to skip it.
    ''' </summary>
    Public Function GravarSaidaItemRequisicao(info As Repositorio.SaidaRequisicaoEstoqueMobInfo, usuario As String) As ResultadoExecucao
        Try
            Dim repositorio As New Repositorio.SaidaRequisicaoEstoqueMob()
            Dim resultados As ResultadoExecucao = New ResultadoExecucao()
            resultados.Sucesso = True
            Dim validadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao()
            Dim gerPermissoes As GerPermissoes = New GerPermissoes()
            info.DataCadReqEst_saitens = Date.Now
            info.UsrCadReqEst_saitens = usuario

            ' A null or zero exit number marks a new exit, which requires Inclusao; any other
            ' value is altered under Alteracao.
            If info.IsColumnNull("NumSaiReqEst_saitens") OrElse info.NumSaiReqEst_saitens = 0 Then

                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, info.EmpresaReqEst_saitens, info.ObraReqEst_saitens, "GEREQUISICAOESTOQUE", EnumPermissaoUAU.Inclusao)
                If validadePermissao.TemPermissao = False Then
                    resultados.AddMensagem(validadePermissao.MensValidacao)
                    resultados.Sucesso = False
                    Return resultados
                End If
                repositorio.Insert(info)
            Else
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, info.EmpresaReqEst_saitens, info.ObraReqEst_saitens, "GEREQUISICAOESTOQUE", EnumPermissaoUAU.Alteracao)
                If validadePermissao.TemPermissao = False Then
                    resultados.AddMensagem(validadePermissao.MensValidacao)
                    resultados.Sucesso = False
                    Return resultados
                End If
                repositorio.Alter(info)
            End If

            Return resultados
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Follows the same insert-or-alter and permission pattern as exits, keyed by
    ''' NumVinc_reitensSI, but stamps no date or user.
    ''' </summary>
    Public Function GravarVinculoItemRequisicao(info As Repositorio.VinculoEstoqueSIMobInfo, usuario As String) As ResultadoExecucao
        Try
            Dim repositorio As New Repositorio.VinculoEstoqueSIMob()
            Dim resultados As ResultadoExecucao = New ResultadoExecucao()
            resultados.Sucesso = True
            Dim validadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao()
            Dim gerPermissoes As GerPermissoes = New GerPermissoes()

            If info.IsColumnNull("NumVinc_reitensSI") OrElse info.NumVinc_reitensSI = 0 Then

                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, info.EmpresaReqEst_reitensSi, info.ObraReqEst_reitensSi, "GEREQUISICAOESTOQUE", EnumPermissaoUAU.Inclusao)
                If validadePermissao.TemPermissao = False Then
                    resultados.AddMensagem(validadePermissao.MensValidacao)
                    resultados.Sucesso = False
                    Return resultados
                End If
                repositorio.Insert(info)
            Else
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, info.EmpresaReqEst_reitensSi, info.ObraReqEst_reitensSi, "GEREQUISICAOESTOQUE", EnumPermissaoUAU.Alteracao)
                If validadePermissao.TemPermissao = False Then
                    resultados.AddMensagem(validadePermissao.MensValidacao)
                    resultados.Sucesso = False
                    Return resultados
                End If
                repositorio.Alter(info)
            End If

            Return resultados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps the insert so the repository is disposed even if Insert throws.
    ''' </summary>
    Private Sub InserirRequisicaoEstoque(ByVal info As Repositorio.RequisicaoEstoqueMobInfo)

        Using repRequisicaoEstoque As New Repositorio.RequisicaoEstoqueMob()
            repRequisicaoEstoque.Insert(info)
        End Using
    End Sub

    Private Sub AlterarRequisicaoEstoque(ByVal info As Repositorio.RequisicaoEstoqueMobInfo)

        Using repRequisicaoEstoque As New Repositorio.RequisicaoEstoqueMob()
            repRequisicaoEstoque.Alter(info)
        End Using
    End Sub

    ''' <summary>
    ''' Builds a configuration key from company and work, e.g. company 3 and work "OB01" give
    ''' "Emp3ObrOB01", and reads two general settings with default "0". The first failing rule
    ''' returns immediately, so at most one message is reported.
    ''' </summary>
    Private Function ValidaInfoRequisicaoEstoque(info As Repositorio.RequisicaoEstoqueMobInfo) As ResultadoExecucao
        Try
            Dim resultados As ResultadoExecucao = New ResultadoExecucao()
            resultados.Sucesso = True

            Dim configs As New GerConfiguracoesUAU()

            Dim empObra As Object = "Emp" & CStr(info.EmpresaReqEst_rest) & "Obr" & info.ObraReqEst_rest

            ' The responsible person is required only when WObrigPessMat equals 1, and only a null
            ' column counts as missing.
            If configs.ConsultarConfigGerais(empObra, "WObrigPessMat", "0") = 1 AndAlso info.IsColumnNull("CodRespReqEst_rest") Then
                resultados.AddMensagem("É obrigatório informar o responsável pela requisição.")
                resultados.Sucesso = False
                Return resultados
            End If

            ' Here the setting's value is used directly as the condition rather than compared with
            ' 1. A personalization code of 0 counts as missing.
            If configs.ConsultarConfigGerais(empObra, "WObrigPerson", "0") AndAlso info.CodPersonReqEst_rest = 0 Then
                resultados.AddMensagem("É obrigatório informar a personalização.")
                resultados.Sucesso = False
                Return resultados
            End If

            Return resultados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only a null or zero quantity is rejected; negative quantities pass this check.
    ''' </summary>
    Private Function ValidaInfoItemRequisicaoEstoque(info As Repositorio.ItensRequisicaoEstoqueMobInfo) As ResultadoExecucao
        Try
            Dim resultados As ResultadoExecucao = New ResultadoExecucao()
            resultados.Sucesso = True

            If info.IsColumnNull("QuantidadeItemReq_reitens") OrElse info.QuantidadeItemReq_reitens = 0 Then
                resultados.Sucesso = False
                resultados.AddMensagem("Quantidade solicitada não deve ser maior que 0")
                Return resultados
            End If

            Return resultados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up the requisition by number alone, without company or work, and also filters
    ''' dependent rows by that number only. Not-found and approved requisitions return Sucesso False
    ''' with a message before any transaction is opened.
    ''' </summary>
    Public Function ExcluirRequisicaoPorIdentificador(identificador As Integer) As ResultadoExecucao
        Dim transac As DAL.TransactionMgr = Nothing

        Try
            Dim resultado As New ResultadoExecucao
            Dim repSaidaRequisicaoEstoqueMob As New Repositorio.SaidaRequisicaoEstoqueMob()
            Dim repAprovacaoRequisicaoEstoqueMob As New Repositorio.AprovacaoRequisicaoEstoqueMob()
            Dim repVinculoEstoqueSIMob As New Repositorio.VinculoEstoqueSIMob()
            Dim repItensRequisicaoEstoqueMob As New Repositorio.ItensRequisicaoEstoqueMob()
            Dim repRequisicaoEstoqueMob As New Repositorio.RequisicaoEstoqueMob()

            Dim infoRequisicao As New Repositorio.RequisicaoEstoqueMobInfo()
            ' Starts as failure so both early returns report it; it is set to True only after the
            ' commit.
            resultado.Sucesso = False


            repRequisicaoEstoqueMob.Where.NumReqEst_rest.Value = identificador
            repRequisicaoEstoqueMob.Query.Load("AND")

            If repRequisicaoEstoqueMob.RowCount > 0 Then
                infoRequisicao = repRequisicaoEstoqueMob.GetInfoData
            Else
                resultado.Mensagem = "Não foi encontrado nenhuma requisição de número " & CStr(identificador)
                Return resultado
            End If

            ' Status 2 blocks deletion; per the message, it marks an approved requisition.
            If infoRequisicao.StatusReqEst_rest = 2 Then
                resultado.Mensagem = "Não é possível excluir uma requisição que já foi aprovada. Número da requisição: " & CStr(identificador)
                Return resultado
            End If


            ' The transaction starts only after the read-only checks, so the early returns above
            ' need no rollback.
            transac = UAU.DAL.TransactionMgr.ThreadTransactionMgr()
            transac.BeginTransaction()

            ' Dependents are removed in this order: exits, approvals, SI links, items. The header
            ' is removed last.
            repSaidaRequisicaoEstoqueMob.Where.NumReqEst_saitens.Value = identificador
            repSaidaRequisicaoEstoqueMob.Query.Load("AND")

            If repSaidaRequisicaoEstoqueMob.RowCount > 0 Then
                ' Every exit row loaded for the number is deleted one by one.
                For Each itemReq As Repositorio.SaidaRequisicaoEstoqueMobInfo In repSaidaRequisicaoEstoqueMob.ToList(Of Repositorio.SaidaRequisicaoEstoqueMobInfo)
                    repSaidaRequisicaoEstoqueMob.Delete(itemReq)
                Next
            End If

            repAprovacaoRequisicaoEstoqueMob.Where.NumReqEst_apRest.Value = identificador
            repAprovacaoRequisicaoEstoqueMob.Query.Load("AND")

            If repAprovacaoRequisicaoEstoqueMob.RowCount > 0 Then
                For Each itemReq As Repositorio.AprovacaoRequisicaoEstoqueMobInfo In repAprovacaoRequisicaoEstoqueMob.ToList(Of Repositorio.AprovacaoRequisicaoEstoqueMobInfo)
                    repAprovacaoRequisicaoEstoqueMob.Delete(itemReq)
                Next
            End If

            repVinculoEstoqueSIMob.Where.NumReqEst_reitensSi.Value = identificador
            repVinculoEstoqueSIMob.Query.Load("AND")

            If repVinculoEstoqueSIMob.RowCount > 0 Then
                For Each itemReq As Repositorio.VinculoEstoqueSIMobInfo In repVinculoEstoqueSIMob.ToList(Of Repositorio.VinculoEstoqueSIMobInfo)
                    repVinculoEstoqueSIMob.Delete(itemReq)
                Next
            End If

            repItensRequisicaoEstoqueMob.Where.NumReqEst_reitens.Value = identificador
            repItensRequisicaoEstoqueMob.Query.Load("AND")

            If repItensRequisicaoEstoqueMob.RowCount > 0 Then
                For Each itemReq As Repositorio.ItensRequisicaoEstoqueMobInfo In repItensRequisicaoEstoqueMob.ToList(Of Repositorio.ItensRequisicaoEstoqueMobInfo)
                    repItensRequisicaoEstoqueMob.Delete(itemReq)
                Next
            End If

            ' Deleted after all dependent rows, so none are left pointing at a missing header.
            repRequisicaoEstoqueMob.Delete(infoRequisicao)

            transac.CommitTransaction()
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            ' transac stays Nothing when the failure happened before the transaction began, so a
            ' rollback is attempted only once one exists. A bare Throw rethrows the original
            ' exception.
            If transac IsNot Nothing Then
                transac.RollbackTransaction()
            End If
            Throw
        End Try
    End Function
    ''' <summary>
    ''' LoadByPrimaryKey takes company, number, work, which differs from this method's parameter
    ''' order. The loaded repository is returned, and callers test RowCount, where 0 means not
    ''' found.
    ''' </summary>
    Public Function ConsultarRequisicaoPorChave(empresa As Integer, obra As String, numeroRequisicao As Integer) As Repositorio.RequisicaoEstoqueMob
        Try
            Dim rep As New Repositorio.RequisicaoEstoqueMob()
            rep.LoadByPrimaryKey(empresa, numeroRequisicao, obra)

            Return rep
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Company and work filters are combined with AND, returning every requisition of that work.
    ''' </summary>
    Public Function ConsultarRequisicoesPorEmpresaObra(empresa As Integer, obra As String) As Repositorio.RequisicaoEstoqueMob
        Try
            Dim rep As New Repositorio.RequisicaoEstoqueMob()
            rep.Where.EmpresaReqEst_rest.Value = empresa
            rep.Where.ObraReqEst_rest.Value = obra
            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Filters only on the responsible code, across all companies and works.
    ''' </summary>
    Public Function ConsultarRequisicoesPorResponsavel(ByVal responsavel As String) As Repositorio.RequisicaoEstoqueMob
        Try
            Dim rep As New Repositorio.RequisicaoEstoqueMob()
            rep.Where.CodRespReqEst_rest.Value = responsavel
            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region


#Region "Interface IDisposable"

    ''' <summary>
    ''' Only marks the instance as disposed; the disposing argument does not change what happens.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Forwards to Dispose(True).
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
