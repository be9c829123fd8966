' Manages general work environments, the risks linked to each environment, and the protection
' equipment (EPI) linked to each risk. Each public save or delete method follows the same path: it
' stamps the audit fields, runs a private validation that returns a ResultadoExecucao, checks the
' user's permission on "FLAMBTRABALHO", and only then calls a repository. The query methods return
' loaded repositories for the caller to read and dispose. Deletion is blocked while dependent rows
' exist: an environment with uses or risks, or a risk with linked EPIs. The class keeps no state
' between calls, so its methods can be called in any order.
Imports System.Security
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL


''' <summary>
''' ComClass exposes the public members to COM clients, so renaming them or changing their
''' signatures also affects those callers.
''' </summary>
<ComClass()>
Public Class GerAmbTrabGeral
    Implements IDisposable

#Region "Consultas"

    ''' <summary>
    ''' Loads every general work environment, ordered by code from highest to lowest. The caller
    ''' owns the returned repository and should dispose it, as the other methods do with their
    ''' repositories through Using.
    ''' </summary>
    Public Function ConsultarAmbienteTrabalhoGeral() As AmbTrabalhoGeral
        Dim repAmbTrab As New AmbTrabalhoGeral
        Try
            With repAmbTrab
                .Query.AddOrderBy("CodAmbTr_ambTraGer", WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return repAmbTrab

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same load as ConsultarAmbienteTrabalhoGeral, but only rows whose code matches
    ''' strCodigo are returned. The caller checks RowCount to find out whether any row matched.
    ''' </summary>
    Public Function ConsultarAmbTrabGeralPorCodigo(ByVal strCodigo As String) As AmbTrabalhoGeral
        Dim repAmbTrab As New AmbTrabalhoGeral
        Try
            With repAmbTrab
                .Where.CodAmbTr_ambTraGer.Value = strCodigo
                .Query.AddOrderBy("CodAmbTr_ambTraGer", WhereParameter.Dir.DESC)
                .Query.Load()
            End With

            Return repAmbTrab

        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region


#Region "Persistencia do ambiente de trabalho"

    ''' <summary>
    ''' A new repository is created for each write and released by Using, even when Insert throws.
    ''' The bare Throw rethrows the exception with its original stack trace.
    ''' </summary>
    Private Sub InserirAmbTrabGeral(ByVal infoAmbienteTrabalho As AmbTrabalhoGeralInfo)

        Try
            Using repAmbTrabGeral As New AmbTrabalhoGeral
                repAmbTrabGeral.Insert(infoAmbienteTrabalho)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Changes the existing row through a repository of its own. GravarAmbGeralTrabalho calls it
    ''' only after finding the primary key and checking the Alteracao permission.
    ''' </summary>
    Private Sub AlterarAmbTrabGeral(ByVal infoAmbienteTrabalho As AmbTrabalhoGeralInfo)

        Try
            Using repAmbTrabGeral As New AmbTrabalhoGeral
                repAmbTrabGeral.Alter(infoAmbienteTrabalho)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region


#Region "Validações"

    ''' <summary>
    ''' Returns Sucesso True with no messages when the data is valid. Otherwise Sucesso is False and
    ''' the messages begin with a header line. This method also changes the object passed in, so any
    ''' caller that persists it stores the cleaned values.
    ''' </summary>
    Private Function ValidarDadosAmbTrabGeral(infoAmbTrabGeral As AmbTrabalhoGeralInfo) As ResultadoExecucao
        Try

            Dim resExec As New ResultadoExecucao
            resExec.Sucesso = True


            'Tratar caracteres com acento
            With infoAmbTrabGeral
                ' Special characters are replaced before any check runs, so the code is validated
                ' and later looked up by primary key in its replaced form.
                .CodAmbTr_ambTraGer = MetodosGerais.TrocarCaracteresEspeciais(.CodAmbTr_ambTraGer)
                .Nome_ambTraGer = MetodosGerais.TrocarCaracteresEspeciais(.Nome_ambTraGer)

            End With

            'Validação de código
            resExec = MetodosGerais.ValidarCodigo(infoAmbTrabGeral.CodAmbTr_ambTraGer, True, "", True)
            ' When the code check fails, the messages from ValidarCodigo are kept, the environment
            ' line is added after them, and the method returns without checking the name.
            If resExec.Sucesso = False Then
                resExec.AddMensagem(String.Format(" - Verifique o código do ambiente de trabalho '{0}':", infoAmbTrabGeral.CodAmbTr_ambTraGer))
                Return resExec
            End If

            ' The messages left by ValidarCodigo are cleared here, so the header for the
            ' blank-field list comes first.
            resExec.LimparMensagem()

            resExec.AddMensagem("Por favor verificar o preenchimento do(s) seguinte(s) campo(s):")

            ' The code is trimmed before the blank check, but the name is not. A name made only of
            ' spaces therefore passes, while a code made only of spaces fails.
            If String.IsNullOrEmpty(Trim(infoAmbTrabGeral.CodAmbTr_ambTraGer)) Then
                resExec.AddMensagem(" - O código do ambiente de trabalho não pode ficar em branco!")
                resExec.Sucesso = False
            End If

            If String.IsNullOrEmpty(infoAmbTrabGeral.Nome_ambTraGer) Then
                resExec.AddMensagem(" - O nome do ambiente de trabalho não pode ficar em branco")
                resExec.Sucesso = False
            End If

            ' The header is dropped when nothing failed. For example, with both fields blank the
            ' result holds the header plus two lines and Sucesso is False; with both filled it
            ' holds no messages.
            If resExec.Sucesso Then
                resExec.LimparMensagem()
            End If

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether an environment can be deleted. It first looks for uses of the code in
    ''' AmbienteTrabalho, then for linked risks. Both repositories are disposed when the Using block
    ''' ends, including on the early return.
    ''' </summary>
    Private Function ValidarExclusaoAmbTrabGeral(infoAmbTrabGeral As AmbTrabalhoGeralInfo) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            Using repAmbTrabalho As New AmbienteTrabalho, repRiscoAmbTrab As New RiscoAmbTrab

            resExec.Sucesso = True
            resExec.AddMensagem("Não foi possível realizar a exclusão do ambiente de trabalho pelo(s) seguinte(s) motivo(s):")

            With repAmbTrabalho
                .Where.Codigo_AmbTr.Value = infoAmbTrabGeral.CodAmbTr_ambTraGer
                .Query.Load()

                If .RowCount > 0 Then
                    ' RowCount is 1-based here. GetInfoData reads the current row and MoveNext
                    ' advances it, so three uses produce three lines, each naming its company and
                    ' work.
                    For i As Integer = 1 To .RowCount

                        resExec.AddMensagem(String.Format(" - O Ambiente de trabalho '{0}', está sendo utilizado pela na empresa '{1}' e obra '{2}' ", .GetInfoData.Codigo_AmbTr, .GetInfoData.EmpObr_AmbTr, .GetInfoData.CodObr_AmbTr))

                        .MoveNext()
                    Next i
                    resExec.Sucesso = False
                End If
            End With

            ' When the environment is in use, the method returns at once, so the risk query does
            ' not run and the risk message is not added.
            If resExec.Sucesso = False Then
                Return resExec
            End If

            ' Any risk linked to the code blocks deletion. Only one line is added, however many
            ' risks exist.
            With repRiscoAmbTrab
                .Where.CodAmbTr_riscAmbTr.Value = infoAmbTrabGeral.CodAmbTr_ambTraGer
                .Query.Load()

                If .RowCount > 0 Then
                    resExec.AddMensagem(" - O Ambiente de trabalho possui risco(s) ambiental(is) vinculado, verifique!")
                    resExec.Sucesso = False
                End If

            End With

            If resExec.Sucesso Then
                resExec.LimparMensagem()
            End If

            Return resExec
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


#Region "Ações de persistencia"

    ''' <summary>
    ''' Inserts the environment when its primary key is not found, and updates it otherwise. Each
    ''' path needs its own permission, Inclusao or Alteracao.
    ''' </summary>
    Public Function GravarAmbGeralTrabalho(infoAmbTrabalho As AmbTrabalhoGeralInfo, ByVal usuarioLogado As String) As ResultadoExecucao

        Try

            Dim resExec As New ResultadoExecucao
            Dim permissaoUsu As New GerPermissoes
            Dim valPermissao As New Seguranca.ValidadePermissao


            With infoAmbTrabalho
                ' The audit fields are set before validation, so the caller's object carries them
                ' even when the save is refused.
                .DataAlt_ambTraGer = System.DateTime.Now
                .UsrAlt_ambTraGer = usuarioLogado
            End With

            resExec.Sucesso = True

            ' The validation result replaces the one created above. Its Sucesso and messages
            ' become the result of this method.
            resExec = ValidarDadosAmbTrabGeral(infoAmbTrabalho)
            If resExec.Sucesso = False Then
                Return resExec
            End If

            Using repAmbTrabalho As New AmbTrabalhoGeral
            With repAmbTrabalho
                ' The lookup uses the code as changed by the validation, so a code that differs
                ' only in special characters resolves to the same row.
                .LoadByPrimaryKey(infoAmbTrabalho.CodAmbTr_ambTraGer)

                If .RowCount = 0 Then
                    ' A missing permission is reported through the result instead of an exception,
                    ' and nothing is written.
                    valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                    If valPermissao.TemPermissao Then
                        InserirAmbTrabGeral(infoAmbTrabalho)
                    Else
                        resExec.AddMensagem(valPermissao.MensValidacao)
                        resExec.Sucesso = False
                    End If
                Else
                    valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                    If valPermissao.TemPermissao Then
                        AlterarAmbTrabGeral(infoAmbTrabalho)
                    Else
                        resExec.AddMensagem(valPermissao.MensValidacao)
                        resExec.Sucesso = False
                    End If

                End If
            End With
            End Using

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the environment only after the dependency checks pass and the Exclusao permission is
    ''' confirmed. The order means that a user without permission still sees the dependency messages
    ''' first.
    ''' </summary>
    Public Function ExcluirAmbTrabGeral(ByVal infoAmbTrabGeral As AmbTrabalhoGeralInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim permissaoUsu As New GerPermissoes
        Dim valPermissao As New Seguranca.ValidadePermissao
        Try
            resExec.Sucesso = True

            ' The dependency validation runs before the permission check. When it fails, its
            ' messages are returned and permission is never consulted.
            resExec = ValidarExclusaoAmbTrabGeral(infoAmbTrabGeral)
            If resExec.Sucesso = False Then
                Return resExec
            End If

            ' The permission is checked only after validation has passed.
            valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)
            If valPermissao.TemPermissao = True Then
                If resExec.Sucesso Then
                    Using repAmbTrab As New AmbTrabalhoGeral
                        repAmbTrab.Delete(infoAmbTrabGeral)
                    End Using
                End If
            Else
                resExec.AddMensagem(valPermissao.MensValidacao)
                resExec.Sucesso = False
            End If

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Operação class risco ambiente"

#Region "Consulta do risco do ambiente de trabalho"
    ''' <summary>
    ''' Returns the risks of one environment, ordered by table code. Each row also carries the
    ''' columns of its matching TabelasESocial entry.
    ''' </summary>
    Public Function ConsultarRiscoDoAmbTrabalho(ByVal strCodigoAmbTrab As String) As RiscoAmbTrab
        Try
            Dim repRiscoAmbTrabalho As New RiscoAmbTrab

            ' The join and the extra columns are set on the repository before the filter and the
            ' load, because Load runs the query with whatever has been set up by that point.
            MontarConsultaDoRiscoAmbTrabalho(repRiscoAmbTrabalho)

            With repRiscoAmbTrabalho
                .Where.CodAmbTr_riscAmbTr.Value = strCodigoAmbTrab
                .Query.AddOrderBy("CodTes_riscAmbTr", WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return repRiscoAmbTrabalho
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds a left join to TabelasESocial, so a risk with no matching table entry is still returned
    ''' with empty table columns.
    ''' </summary>
    Private Sub MontarConsultaDoRiscoAmbTrabalho(repRiscoAmbTrabalho As RiscoAmbTrab)
        Try
            With repRiscoAmbTrabalho
                .Query.AddResultExpression("TabelasESocial.*")
                .Joins.Add("TabelasESocial", JoinParameter.enumJoinType.LeftJoin)

                ' The table entry is matched on two columns together, its code and its table type.
                ' A code that appears in more than one table type therefore joins only to the
                ' entry of its own type.
                .Joins("TabelasESocial").CodTes_riscAmbTr.JoinColumn = "Codigo_tes"
                .Joins("TabelasESocial").TipoTabTes_riscAmbTr.JoinColumn = "TipoTabela_tes"
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Consulta dos dados das tabelas utilizada nos risco do ambiente de trabalho"
    ''' <summary>
    ''' Lists the entries of one TabelasESocial type in ascending code order, for example to offer
    ''' the choices when a risk is being entered.
    ''' </summary>
    Public Function ConsultarDadosDaTabelaESocial(ByVal tipoTabela As Short) As TabelasESocial
        Try
            Dim repTabESoc As New TabelasESocial
            With repTabESoc
                .Where.TipoTabela_tes.Value = tipoTabela
                .Query.AddOrderBy("Codigo_tes", WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return repTabESoc
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Verificações para operação de inclusão e exlcusão dos riscos"

    ''' <summary>
    ''' Blocks deletion of a risk while any EPI is linked to it. On success it returns Sucesso True
    ''' with no messages.
    ''' </summary>
    Private Function ValidarExclusaoRiscoAmbiente(infoRiscoAmbiente As RiscoAmbTrabInfo) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            resExec.Sucesso = True
            resExec.AddMensagem("Não foi possível realizar a exclusão do risco do ambiente de trabalho pelo(s) seguinte(s) motivo(s):")

            'Validação para limpar o epi cadastrado para o risco q está sendo excluído.
            Using repEPI As New EPIAmbTrabalho
                With repEPI
                    ' An EPI belongs to a risk when all three values match: environment code,
                    ' table code and table type. The same filter is used in
                    ' ConsultarEPIDoRiscoDoAmbiente.
                    .Where.CodAmbTr_epiAmbTrab.Value = infoRiscoAmbiente.CodAmbTr_riscAmbTr
                    .Where.CodTes_epiAmbTrab.Operator = WhereParameter.Operand.Equal
                    .Where.CodTes_epiAmbTrab.Value = infoRiscoAmbiente.CodTes_riscAmbTr
                    .Where.TipoTabTes_epiAmbTrab.Operator = WhereParameter.Operand.Equal
                    .Where.TipoTabTes_epiAmbTrab.Value = infoRiscoAmbiente.TipoTabTes_riscAmbTr
                    .Query.AddOrderBy("CodTes_epiAmbTrab", WhereParameter.Dir.ASC)
                    .Query.Load()

                    If .RowCount > 0 Then
                        resExec.Sucesso = False
                        resExec.AddMensagem(" - O Risco do ambiente de trabalho, possui equipamento de protenção vinculado, verifique!")
                    End If
                End With
            End Using


            If resExec.Sucesso Then
                resExec.LimparMensagem()
            End If

            Return resExec

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Requires the environment code and the risk code to be filled and the table type to be
    ''' positive. It also adjusts UtilizEPC on the object passed in.
    ''' </summary>
    Private Function ValidarDadosRiscoAmbiente(infoRiscoAmbiente As RiscoAmbTrabInfo) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            resExec.Sucesso = True

            resExec.AddMensagem("Por favor verificar o preenchimento do(s) seguinte(s) campo(s):")

            With infoRiscoAmbiente
                If String.IsNullOrEmpty(.CodAmbTr_riscAmbTr) Then
                    resExec.AddMensagem("- O código do ambiente de trabalho não pode ficar em branco!")
                    resExec.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodTes_riscAmbTr) Then
                    resExec.AddMensagem("- O código do risco do ambiente não pode ficar em branco!")
                    resExec.Sucesso = False
                End If

                ' A table type of zero or less fails, so an object whose type was never set cannot
                ' be saved.
                If Not (infoRiscoAmbiente.TipoTabTes_riscAmbTr > 0) Then
                    resExec.AddMensagem("- O código referente ao tipo da tabela e inválido, verifique!")
                    resExec.Sucesso = False
                End If

                ' Values outside 0 to 3 are stored as 0, so 5 becomes 0 and -1 becomes 0, while 2
                ' is kept. This adjustment does not mark the result as failed.
                If infoRiscoAmbiente.UtilizEPC_riscAmbTr < 0 Or infoRiscoAmbiente.UtilizEPC_riscAmbTr > 3 Then
                    infoRiscoAmbiente.UtilizEPC_riscAmbTr = 0
                End If
            End With

            If resExec.Sucesso Then
                resExec.LimparMensagem()
            End If

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Exclusão"
    ''' <summary>
    ''' Deletes a risk after checking for linked EPIs and confirming the Exclusao permission.
    ''' </summary>
    Public Function ExcluirRiscoAmbienteTrabalho(infoRiscoAmbiente As RiscoAmbTrabInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim permissaoUsu As New GerPermissoes
            Dim valPermissao As New Seguranca.ValidadePermissao
            Dim resExec As New ResultadoExecucao

            resExec = ValidarExclusaoRiscoAmbiente(infoRiscoAmbiente)

            If resExec.Sucesso = False Then
                Return resExec
            End If

            valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)

            If valPermissao.TemPermissao Then

                ' The EPI check runs again after the permission check, and this second result
                ' replaces the first one. The delete only happens when it also succeeds.
                resExec = ValidarExclusaoRiscoAmbiente(infoRiscoAmbiente)
                If resExec.Sucesso Then
                    Using repRiscoAmbTrabalho As New RiscoAmbTrab
                        ' The row to delete is found by the same three-part key that
                        ' GravarRiscoDoAmbiente uses for its lookup.
                        repRiscoAmbTrabalho.Delete(infoRiscoAmbiente.CodAmbTr_riscAmbTr, infoRiscoAmbiente.CodTes_riscAmbTr, infoRiscoAmbiente.TipoTabTes_riscAmbTr)
                    End Using

                End If
            Else
                resExec.AddMensagem(valPermissao.MensValidacao)
                resExec.Sucesso = False
            End If

            Return resExec

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Inclusão e alteração"

#Region "Persitencia do risco do ambiente"
    ''' <summary>
    ''' Like the environment writes, each insert or update of a risk gets a repository of its own,
    ''' which Using releases on both normal exit and an exception.
    ''' </summary>
    Private Sub InserirRiscoAmbTrabalho(ByVal infoRiscoAmbiente As RiscoAmbTrabInfo)

        Try
            Using repAmbTrabGeral As New RiscoAmbTrab
                repAmbTrabGeral.Insert(infoRiscoAmbiente)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub AlterarRiscoAmbTrabalho(ByVal infoRiscoAmbiente As RiscoAmbTrabInfo)

        Try
            Using repAmbTrabGeral As New RiscoAmbTrab
                repAmbTrabGeral.Alter(infoRiscoAmbiente)
            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region

#Region "Operação de inclusão/Alteração"
    ''' <summary>
    ''' Works like GravarAmbGeralTrabalho, but for risks. The existence of the three-part key
    ''' decides whether an Inclusao or an Alteracao permission is required.
    ''' </summary>
    Public Function GravarRiscoDoAmbiente(ByVal infoRiscoAmbiente As RiscoAmbTrabInfo, ByVal usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            Dim permissaoUsu As New GerPermissoes
            Dim valPermissao As New Seguranca.ValidadePermissao

            resExec.Sucesso = True
            With infoRiscoAmbiente
                .DataAlt_riscAmbTr = System.DateTime.Now
                .UsrAlt_riscAmbTr = usuarioLogado
            End With

            resExec = ValidarDadosRiscoAmbiente(infoRiscoAmbiente)
            If resExec.Sucesso = False Then
                Return resExec
            End If

            Using repRiscoAmbTrabalho As New RiscoAmbTrab
            With repRiscoAmbTrabalho
                ' The key is the environment code, the risk code and the table type. Saving the
                ' same risk code under another table type therefore creates a new row.
                .LoadByPrimaryKey(infoRiscoAmbiente.CodAmbTr_riscAmbTr, infoRiscoAmbiente.CodTes_riscAmbTr, infoRiscoAmbiente.TipoTabTes_riscAmbTr)

                If .RowCount = 0 Then
                    valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                    If valPermissao.TemPermissao Then
                        InserirRiscoAmbTrabalho(infoRiscoAmbiente)
                    Else
                        resExec.AddMensagem(valPermissao.MensValidacao)
                        resExec.Sucesso = False
                    End If
                Else
                    valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                    If valPermissao.TemPermissao Then
                        AlterarRiscoAmbTrabalho(infoRiscoAmbiente)
                    Else
                        resExec.AddMensagem(valPermissao.MensValidacao)
                        resExec.Sucesso = False
                    End If
                End If
            End With
            End Using

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "Tratamento dos epis vinculado ao risco"
#Region "Consulta dos EPI's vinculado ao ambiente de trabalho"

    ''' <summary>
    ''' Returns the EPIs linked to one risk, ordered by equipment code. Each row also carries the
    ''' equipment columns and the description of the matching insumo.
    ''' </summary>
    Public Function ConsultarEPIDoRiscoDoAmbiente(infoRiscoAmbiente As RiscoAmbTrabInfo) As EPIAmbTrabalho
        Try
            Dim repEPIAmbTrab As New EPIAmbTrabalho

            MontarConsultaEPIRiscoAmbiente(repEPIAmbTrab)

            With repEPIAmbTrab
                .Where.CodAmbTr_epiAmbTrab.Value = infoRiscoAmbiente.CodAmbTr_riscAmbTr
                .Where.CodTes_epiAmbTrab.Operator = WhereParameter.Operand.Equal
                .Where.CodTes_epiAmbTrab.Value = infoRiscoAmbiente.CodTes_riscAmbTr
                .Where.TipoTabTes_epiAmbTrab.Operator = WhereParameter.Operand.Equal
                .Where.TipoTabTes_epiAmbTrab.Value = infoRiscoAmbiente.TipoTabTes_riscAmbTr
                .Query.AddOrderBy("CodEqiProtec_epiAmbTrab", WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return repEPIAmbTrab
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The joins chain from the EPI row to EquipamentoProtecao and from there to InsumosGeral.
    ''' Because both are left joins, rows with no matching equipment or insumo are kept.
    ''' </summary>
    Private Sub MontarConsultaEPIRiscoAmbiente(ByRef repEPI As EPIAmbTrabalho)
        Try
            Dim joinEquipProt As JoinCondition
            With repEPI
                .Query.AddResultExpression("EquipamentoProtecao.*, InsumosGeral.Descr_ins")
                .Joins.Add("EquipamentoProtecao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("EquipamentoProtecao").CodEqiProtec_epiAmbTrab.JoinColumn = "CodEqiProtec_ep"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                ' InsumosGeral is joined to EquipamentoProtecao rather than to the EPI row:
                ' CodEqiProtec_ep is matched against Cod_ins.
                joinEquipProt = .Joins("InsumosGeral").AddJoinCondition(.Joins("EquipamentoProtecao"), EquipamentoProtecao.Parameters.CodEqiProtec_ep, WhereParameter.Operand.Equal)
                joinEquipProt.JoinColumn = "Cod_ins"
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Validação dos EPI's"
    ''' <summary>
    ''' Inserts or updates an EPI link. Unlike the environment and risk saves, the same repository
    ''' that ran the lookup also performs the write.
    ''' </summary>
    Public Function GravarEPIRiscoAmbiente(infoEPI As EPIAmbTrabalhoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            Dim permissaoUsu As New GerPermissoes
            Dim valPermissao As New Seguranca.ValidadePermissao


            resExec.Sucesso = True

            With infoEPI
                .DataAlt_epiAmbTrab = System.DateTime.Now
                .UsrAlt_epiAmbTrab = usuarioLogado
            End With

            resExec = ValidarDadosDoEPI(infoEPI)
            If resExec.Sucesso = False Then
                Return resExec
            End If

            Using repEPIAmbTrabalho As New EPIAmbTrabalho
            With repEPIAmbTrabalho
                ' The key has four parts. The equipment code is added to the three-part risk key,
                ' so one risk can have many EPIs.
                .LoadByPrimaryKey(infoEPI.CodAmbTr_epiAmbTrab, infoEPI.CodEqiProtec_epiAmbTrab, infoEPI.CodTes_epiAmbTrab, infoEPI.TipoTabTes_epiAmbTrab)

                If .RowCount = 0 Then
                    valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Inclusao)
                    If valPermissao.TemPermissao Then
                        ' The lookup and the write share this repository. Any change to the
                        ' lookup, such as adding joins, must keep the repository usable for Insert
                        ' and Alter.
                        repEPIAmbTrabalho.Insert(infoEPI)
                    Else
                        resExec.AddMensagem(valPermissao.MensValidacao)
                        resExec.Sucesso = False
                    End If
                Else
                    valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Alteracao)
                    If valPermissao.TemPermissao Then
                        repEPIAmbTrabalho.Alter(infoEPI)
                    Else
                        resExec.AddMensagem(valPermissao.MensValidacao)
                        resExec.Sucesso = False
                    End If
                End If
            End With
            End Using

            Return resExec
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Requires the environment code, the risk code and the equipment code to be filled. The table
    ''' type is not checked here. This method is public, so callers can validate an EPI before
    ''' saving it.
    ''' </summary>
    Public Function ValidarDadosDoEPI(infoEpi As EPIAmbTrabalhoInfo) As ResultadoExecucao
        Try
            Dim resExec As New ResultadoExecucao
            resExec.Sucesso = True

            resExec.AddMensagem("Por favor verificar o preenchimento do(s) seguinte(s) campo(s):")

            With infoEpi
                If String.IsNullOrEmpty(.CodAmbTr_epiAmbTrab) Then
                    resExec.AddMensagem("O campo referente ao código do ambiente de trabalho deve ser preenchido.")
                    resExec.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodTes_epiAmbTrab) Then
                    resExec.AddMensagem("O campo referente ao código do risco do ambiente deve ser preenchido.")
                    resExec.Sucesso = False
                End If

                If String.IsNullOrEmpty(.CodEqiProtec_epiAmbTrab) Then
                    resExec.AddMensagem("O campo referente ao código do equipamento de proteção deve ser preenchido.")
                    resExec.Sucesso = False
                End If
            End With

            If resExec.Sucesso Then
                resExec.LimparMensagem()
            End If

            Return resExec
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Exclusão do EPI"

    ''' <summary>
    ''' The only check before the delete is the Exclusao permission. No data validation or
    ''' dependency check runs, so the delete goes ahead whenever the user has that permission.
    ''' </summary>
    Public Function ExcluirEPIDoRisco(infoEPI As EPIAmbTrabalhoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim permissaoUsu As New GerPermissoes
            Dim valPermissao As New Seguranca.ValidadePermissao
            Dim resExec As New ResultadoExecucao
            resExec.Sucesso = True

            valPermissao = permissaoUsu.UsuarioPossuiPermissao(usuarioLogado, "FLAMBTRABALHO", EnumPermissaoUAU.Exclusao)
            If valPermissao.TemPermissao Then
                Using repEPIAmbTrabalho As New EPIAmbTrabalho
                    'Removendo o EPI
                    repEPIAmbTrabalho.Delete(infoEPI)

                End Using
            Else
                resExec.AddMensagem(valPermissao.MensValidacao)
                resExec.Sucesso = False
            End If

            Return resExec

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#End Region

    ''' <summary>
    ''' The class holds no unmanaged resources. Dispose only suppresses finalization, so Using
    ''' blocks around this class release nothing else.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
