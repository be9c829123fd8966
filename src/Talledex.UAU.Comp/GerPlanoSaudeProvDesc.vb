' Checks, saves and deletes the links between a health plan and its payroll rubrics (one for
' payroll or termination, an optional one for vacation, and a launch type), and answers related
' queries about those links. Saving runs ValidarGravacaoPlanoSaudeRubricas first. That method
' gathers every rule violation into one ResultadoExecucao, stopping early only when a required
' field is missing. When validation passes, the record is inserted if no stored row matches it.
' Otherwise an audit note comparing the stored row with the new values is written to the parent
' plan, and then the row is updated. Other methods check whether a rubric or employee already
' appears in payroll, termination, 13th-salary or vacation calculations, so that links in use are
' not removed.
Imports UAU.UAUPadrao
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Comp.Helper

''' <summary>
''' The class is exposed to COM. Apart from the dispose flag it keeps no state: each method creates
''' its own entity and manager objects, loads them, and discards them, so calls can be made in any
''' order.
''' </summary>
<ComClass()>
Public Class GerPlanoSaudeProvDesc
    Implements IDisposable

    ''' <summary>
    ''' Exclui um registro de plano de saude provdesc
    ''' </summary>
    ''' <remarks>Rotina que faz a exclusao do registro</remarks>
    Public Function ExcluirPlanoSaudeProvDesc(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As ResultadoExecucao
        ' The result starts as a success. Each check that fails sets Sucesso to False and adds its
        ' message, so the caller receives every reason at once.
        Dim result As New ResultadoExecucao()
        Dim planoSaudeDescontos As New PlanoSaudeDescontos
        Dim gerPlanoSaudeDesconto As New GerPlanoSaudeDesconto
        Dim gerPlanoSaude As New GerPlanoSaude
        result.Sucesso = True

        Try

            ' A closed plan is the only case that returns at once. None of the usage checks below
            ' run for it.
            If (gerPlanoSaude.VerificarSePlanoSaudeEncerrado(infoPlanoSaude.CodPls_PlsPd)) Then
                result.Sucesso = False
                result.AddMensagem("Não será possível excluir rubrica(s), pois o plano de saúde está encerrado!")
                Return result
            End If

            ' This check does not return. Its message is kept and the remaining checks still run,
            ' so all blocking reasons are reported together.
            If Me.VerificarExistenciaPlanoSaudeNoCalculo(infoPlanoSaude) Then
                result.Sucesso = False
                result.AddMensagem("Rubrica utilizada em cálculos da folha. Não será possível excluir o registro. Verifique!")
            End If

            ' This looks for discount entries of this plan that reference the payroll or
            ' termination rubric of the record being deleted.
            planoSaudeDescontos = gerPlanoSaudeDesconto.ConsultarPlanoSaudeDescontoPorRubricaFolhaRescisao(infoPlanoSaude.CodPls_PlsPd, infoPlanoSaude.CodProvDescPD_PlsPd)
            If planoSaudeDescontos.RowCount > 0 Then
                result.Sucesso = False
                result.AddMensagem("Rubrica de folha/rescisão utilizada nos lançamentos do plano de saúde!" & vbCrLf)
            End If

            ' The vacation checks run only when the record carries a vacation rubric. A null
            ' column means the link has none, and there is nothing to check.
            If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.CodProvDescFer_PlsPd) Then
                If Me.VerificarExistenciaPlanoSaudeFerNoCalculo(infoPlanoSaude) Then
                    result.Sucesso = False
                    result.AddMensagem("Rubrica de férias utilizada em cálculos da folha. Não será possível excluir o registro. Verifique!")
                End If
                planoSaudeDescontos = gerPlanoSaudeDesconto.ConsultarPlanoSaudeDescontoPorRubricaFerias(infoPlanoSaude.CodPls_PlsPd, infoPlanoSaude.CodProvDescFer_PlsPd)
                If planoSaudeDescontos.RowCount > 0 AndAlso planoSaudeDescontos.RowCount > 0 Then
                    result.Sucesso = False
                    result.AddMensagem("Rubrica de férias utilizada nos lançamentos do plano de saúde!")
                End If
            End If

            ' The row is deleted only when every check above passed. DeletePlanoSaudeProvDesc
            ' removes it by NumEvento_PlsPd, so the event number must be filled in.
            If result.Sucesso Then
                Me.DeletePlanoSaudeProvDesc(infoPlanoSaude)
            End If
            Return result

        Catch error_ As Exception
            ' A bare Throw rethrows the original exception with its stack intact. The Try block
            ' adds no handling of its own.
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Grava rubricas do plano de saude
    ''' </summary>
    ''' <remarks>Valida e grava as informações do rubricas do plano de saude</remarks>
    Public Function GravarPlanoSaudeRubricas(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As ResultadoExecucao
        Dim result As New ResultadoExecucao()
        result.Sucesso = True
        Try
            ' Nothing is written unless validation succeeds. The validation result, with all of
            ' its messages, is what the caller gets back.
            Dim resultValidado As ResultadoExecucao = Me.ValidarGravacaoPlanoSaudeRubricas(infoPlanoSaude)
            If resultValidado.Sucesso Then
                ' An existing row is found by event number when one is given, or else by plan,
                ' payroll rubric and type. Finding none means this is a new link.
                If Not Me.VerificarExisteRegistroPlanoSaudeProvDesc(infoPlanoSaude) Then
                    Me.InsertPlanoSaudeProvDesc(infoPlanoSaude)
                Else
                    ' The audit note must be written before the update. It compares the stored row
                    ' with the incoming values, and after Alter those would be the same, which
                    ' would leave the note empty.
                    Me.GravandoAnexoPlanoSaudeProvDescEmPlanoSaude(infoPlanoSaude)
                    Me.UpdatePlanoSaudeProvDesc(infoPlanoSaude)
                End If
            End If

            ' The local result is never returned. The caller sees only the validation outcome,
            ' whether or not a write took place.
            Return resultValidado
        Catch error_ As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Valida as regras de negócio para gravação de rubricas de um plano de saude
    ''' </summary>
    Public Function ValidarGravacaoPlanoSaudeRubricas(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As ResultadoExecucao
        Dim result As New ResultadoExecucao()
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Dim auxPlano As New PlanoSaudeProvDesc
        Dim planoSaudeDescontos As New PlanoSaudeDescontos()
        Dim gerPlanoSaudeDesconto As New GerPlanoSaudeDesconto()
        Dim gerProvDesc As New GerProventoDesconto()
        Dim provDesc As New ProvDesc()
        Dim resultado As New ResultadoExecucao
        ' CampoValidado is filled in only by the two required-field checks, so the caller can put
        ' focus on the missing field.
        result.Sucesso = True
        result.CampoValidado = ""
        Dim temFerias As Boolean
        Try
            ' A non-null vacation column turns on the whole vacation validation block further
            ' down.
            If Not infoPlanoSaude.IsColumnNull(infoPlanoSaude.ColumnNames.CodProvDescFer_PlsPd) Then
                temFerias = True
            End If
            ' Trim turns the type into text, which VB then compares with 0 through implicit
            ' conversion. A type that is missing or zero fails, and the method returns at once
            ' because later checks rely on the type.
            If infoPlanoSaude.IsColumnNull("Tipo_PlsPd") OrElse Trim(infoPlanoSaude.Tipo_PlsPd) = 0 Then
                result.Sucesso = False
                result.CampoValidado = "Tipo lançamento"
                result.AddMensagem("O tipo de lançamento do plano de saúde deve ser informado!" & vbCrLf)
                Return result
            End If
            ' A plan may hold only one row per launch type. When editing, the row's own event
            ' number is left out of the search so that it does not count against itself.
            If Me.VerificarSeExisteRegistroPlanoSaudeProvDescPorTipo(infoPlanoSaude) Then
                result.Sucesso = False
                result.AddMensagem("Tipo de lançamento já cadastrado para este plano de saúde!" & vbCrLf)
            End If
            ' The payroll or termination rubric is required in the same way as the type. Its
            ' absence stops validation, because every rubric check below needs this code.
            If infoPlanoSaude.IsColumnNull("CodProvDescPD_PlsPd") OrElse Trim(infoPlanoSaude.CodProvDescPD_PlsPd) = 0 Then
                result.Sucesso = False
                result.CampoValidado = "Folha/Rescisão"
                result.AddMensagem("A rubrica de folha/rescisão deve ser informada!" & vbCrLf)
                Return result
            End If
            ' A rubric already linked to another plan, in either the payroll or the vacation
            ' column, cannot be reused here.
            If Me.VerificarExisteRegistroPSProvDescOutroPlano(infoPlanoSaude) Then
                result.Sucesso = False
                result.AddMensagem("Rubrica de folha/rescisão cadastrada para outro plano de saúde!" & vbCrLf)

            End If

            ' The calculation-usage check applies only when this plan does not yet have this
            ' rubric. For example, if the plan uses rubric 100 and the user switches to 200, no
            ' row with 200 exists, so calculations using 200 block the change. Keeping 100 skips
            ' the check.
            auxPlano = Me.ConsultarPlanoSaudeProvDescPorRubricaFolhaRescisao(infoPlanoSaude.CodPls_PlsPd, infoPlanoSaude.CodProvDescPD_PlsPd)

            If auxPlano.RowCount = 0 Then
                If Me.VerificarExistenciaPlanoSaudeNoCalculo(infoPlanoSaude) Then
                    result.Sucesso = False
                    result.AddMensagem("Rubrica de folha/rescisão utilizada em cálculos da folha!" & vbCrLf)
                End If
            End If

            ' A rubric that appears in other registries of the system is refused as a plan rubric.
            If gerProvDesc.VerificarSeExisteRubricaNosCadastros(infoPlanoSaude.CodProvDescPD_PlsPd).RowCount > 0 Then
                result.Sucesso = False
                result.AddMensagem("Rubrica de folha/rescisão utilizada nos cadastros do sistema!" & vbCrLf)
            End If


            ' ExisteTipoLanc searches every plan for the type. The plan-specific lookup follows
            ' only when some row anywhere has that type.
            If Me.ExisteTipoLanc(infoPlanoSaude.Tipo_PlsPd) Then
                planoSaudeProvDesc = Me.ConsultarPlanoSaudeProvDescPorTipo(infoPlanoSaude.CodPls_PlsPd, infoPlanoSaude.Tipo_PlsPd)
                If planoSaudeProvDesc.RowCount > 0 Then
                    ' The check uses the payroll rubric currently stored for this plan and type,
                    ' not the incoming one. This row is the one being replaced, and discount
                    ' entries that use it block the change.
                    planoSaudeDescontos = gerPlanoSaudeDesconto.ConsultarPlanoSaudeDescontoPorRubricaFolhaRescisao(infoPlanoSaude.CodPls_PlsPd, planoSaudeProvDesc.CodProvDescPD_PlsPd)
                    If planoSaudeDescontos.RowCount > 0 Then
                        result.Sucesso = False
                        result.AddMensagem("Rubrica de folha/rescisão utilizada nos lançamentos do plano de saúde!" & vbCrLf)
                    End If
                End If
            End If

            ' When the plan is set to discount during vacation calculation, a vacation rubric
            ' becomes mandatory.
            resultado = Me.ValideSeOpcaoDescontarFeriasESemRubricaFerias(infoPlanoSaude.CodPls_PlsPd, temFerias)
            If Not resultado.Sucesso Then
                result.Sucesso = False
                result.AddMensagem(resultado.Mensagem & vbCrLf)
            End If
            ' The parametrization check runs for the payroll rubric here (False) and for the
            ' vacation rubric later (True). Its messages are appended as they come.
            resultado = Me.ValidarParametrizacaoRubrica(infoPlanoSaude, False)
            If Not resultado.Sucesso Then
                result.Sucesso = False
                result.AddMensagem(resultado.Mensagem)
            End If

            If temFerias Then
                ' The two rubric columns of a link must hold different codes.
                If infoPlanoSaude.CodProvDescFer_PlsPd = infoPlanoSaude.CodProvDescPD_PlsPd Then
                    result.Sucesso = False
                    result.AddMensagem("A rubrica de férias não pode ser a mesma que a de cálculo/rescisão." & vbCrLf)
                End If
                If Me.VerificarExisteRegistroPSProvDescFerOutroPlano(infoPlanoSaude) Then
                    result.Sucesso = False
                    result.AddMensagem("Rubrica de férias já cadastrado para outro plano de saúde! " & vbCrLf)
                End If

                ' As with the payroll rubric, usage in calculations matters only when this plan
                ' does not already hold this vacation rubric.
                auxPlano = Me.ConsultarPlanoSaudeProvDescPorRubricaFerias(infoPlanoSaude.CodPls_PlsPd, infoPlanoSaude.CodProvDescFer_PlsPd)

                If auxPlano.RowCount = 0 Then
                    If Me.VerificarExistenciaPlanoSaudeFerNoCalculo(infoPlanoSaude) Then
                        result.Sucesso = False
                        result.AddMensagem("Rubrica de férias utilizada em cálculos da folha!" & vbCrLf)
                    End If
                End If

                If gerProvDesc.VerificarSeExisteRubricaNosCadastros(infoPlanoSaude.CodProvDescFer_PlsPd).RowCount > 0 Then
                    result.Sucesso = False
                    result.AddMensagem("Rubrica de férias utilizada nos cadastros do sistema!" & vbCrLf)
                End If
                planoSaudeDescontos = gerPlanoSaudeDesconto.ConsultarPlanoSaudeDescontoPorRubricaFerias(infoPlanoSaude.CodPls_PlsPd, infoPlanoSaude.CodProvDescFer_PlsPd)
                If planoSaudeDescontos.RowCount > 0 AndAlso planoSaudeDescontos.RowCount > 0 Then
                    result.Sucesso = False
                    result.AddMensagem("Rubrica de férias utilizada nos lançamentos do plano de saúde!" & vbCrLf)
                End If
                resultado = Me.ValidarParametrizacaoRubrica(infoPlanoSaude, True)
                If Not resultado.Sucesso Then
                    result.Sucesso = False
                    result.AddMensagem(resultado.Mensagem)
                End If
                ' The grouping rule is checked with the incoming record included, so a new link
                ' that breaks the one-to-one pairing of folha and férias rubrics is caught before
                ' saving.
                If Not Me.ValidarAgrupamentoRubricasFolhaFerias(infoPlanoSaude) Then
                    result.Sucesso = False
                    result.AddMensagem("O agrupamento das rubricas de folha/rescisão não estão equivalentes com as rubricas de férias!" & vbCrLf)
                End If

                ' This message is added only when no other message has been collected. The check
                ' searches the payroll column of every plan, this one included.
                resultado = Me.ValideSeRubricaFeriasUsadaEmCalcRescisao(infoPlanoSaude.CodProvDescFer_PlsPd)
                If Not resultado.Sucesso AndAlso result.Mensagem = "" Then
                    result.Sucesso = False
                    result.AddMensagem(resultado.Mensagem)
                End If
            End If
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The lookup filters on type alone, with no plan condition. It answers whether any link in the
    ''' table uses this type.
    ''' </summary>
    Private Function ExisteTipoLanc(ByVal tipoLanc As Byte) As Boolean
        Try
            Dim result As Boolean = False
            Dim planoSaudeProvDesc As New PlanoSaudeProvDesc
            With planoSaudeProvDesc
                .Where.Tipo_PlsPd.Value = tipoLanc
                .Query.Load()
            End With
            If planoSaudeProvDesc.RowCount > 0 Then
                result = True
            End If

            Return result
        Catch error_ As Exception
            Throw error_
        End Try
    End Function
    ''' <summary>
    ''' Verifica se as rubricas de Folha x Férias para um determinado plano de saúde
    ''' estão relacionadas na mesma proporção de lançamentos do tipo Empresa(5)
    ''' </summary>
    Public Function ValidarAgrupamentoRubricasFolhaFerias(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        ' The method returns True when, across this plan's type 5 links plus the incoming record,
        ' each payroll rubric always pairs with the same vacation rubric and the reverse. The two
        ' lists record codes in order of first appearance. A pair whose codes were both seen
        ' before must sit at matching positions in the two lists.
        Try
            Dim result As Boolean
            Dim planoProvDesc As New PlanoSaudeProvDesc
            Dim planoLista As New List(Of PlanoSaudeProvDescInfo)
            Dim validarRubFolha As New List(Of Integer)
            Dim validarRubFerias As New List(Of Integer)
            result = True

            ' Only stored rows of type 5 are loaded. RetornaListaProvDescPlano appends the
            ' incoming record whatever its type.
            planoProvDesc.Where.CodPls_PlsPd.Value = infoPlanoSaude.CodPls_PlsPd
            planoProvDesc.Where.Tipo_PlsPd.Operator = WhereParameter.Operand.Equal
            planoProvDesc.Where.Tipo_PlsPd.Value = 5
            ' When editing, the record's own stored row is left out, since its new version is
            ' appended below.
            If infoPlanoSaude.NumEvento_PlsPd > 0 Then
                planoProvDesc.Where.NumEvento_PlsPd.Operator = WhereParameter.Operand.Different
                planoProvDesc.Where.NumEvento_PlsPd.Value = infoPlanoSaude.NumEvento_PlsPd
            End If
            ' The event-number exclusion set above must be in place before Load. Otherwise the
            ' record's stored row would be checked together with its new version.
            planoProvDesc.Query.Load()
            planoLista = RetornaListaProvDescPlano(planoProvDesc, infoPlanoSaude)

            For Each provDesc As PlanoSaudeProvDescInfo In planoLista
                ' Example: stored (100,200) and (101,201), incoming (100,201). Both codes are
                ' already known, but 100 sits at index 0 and 201 at index 1, so the result is
                ' False.
                If validarRubFolha.Contains(provDesc.CodProvDescPD_PlsPd) AndAlso validarRubFerias.Contains(provDesc.CodProvDescFer_PlsPd) Then
                    If validarRubFolha.FindIndex(Function(p) p = provDesc.CodProvDescPD_PlsPd) <> validarRubFerias.FindIndex(Function(p) p = provDesc.CodProvDescFer_PlsPd) Then
                        Return False
                    End If
                Else
                    ' When only one code of the pair is new, only that code is added. For
                    ' (100,200) followed by (100,201), the lists become [100] and [200,201], and
                    ' the count check below fails.
                    If Not validarRubFolha.Contains(provDesc.CodProvDescPD_PlsPd) Then
                        validarRubFolha.Add(provDesc.CodProvDescPD_PlsPd)
                    End If
                    If Not validarRubFerias.Contains(provDesc.CodProvDescFer_PlsPd) Then
                        validarRubFerias.Add(provDesc.CodProvDescFer_PlsPd)
                    End If
                End If
            Next
            ' Different counts mean that one rubric on one side is paired with several on the
            ' other. For example, (100,200) and (101,200) give two payroll codes but one vacation
            ' code.
            If validarRubFolha.Count <> validarRubFerias.Count Then
                result = False
            End If
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The method reads from the current cursor position to EOF, so the entity must be freshly
    ''' loaded. The view is left at EOF afterwards.
    ''' </summary>
    Private Function RetornaListaProvDescPlano(planoSaudeProvDesc As PlanoSaudeProvDesc, infoPlanoSaude As PlanoSaudeProvDescInfo) As IEnumerable(Of PlanoSaudeProvDescInfo)
        Try
            Dim result As New List(Of PlanoSaudeProvDescInfo)
            Dim provDescInfo As New PlanoSaudeProvDescInfo
            While Not planoSaudeProvDesc.DefaultView.EOF
                ' GetInfoData takes a snapshot of the current row. MoveNext is needed so the loop
                ' reaches EOF and ends.
                provDescInfo = planoSaudeProvDesc.GetInfoData()
                result.Add(provDescInfo)
                planoSaudeProvDesc.MoveNext()
            End While
            ' The incoming record goes last, so the grouping check sees it after all stored rows.
            result.Add(infoPlanoSaude)
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Verifica se a rubrica de férias está sendo utilizada
    ''' como rubrica de cálculo/rescisão
    ''' </summary>
    Public Function ValideSeRubricaFeriasUsadaEmCalcRescisao(ByVal rubricaFerias As Integer) As ResultadoExecucao
        ' The method fails when the given vacation rubric is stored as the payroll or termination
        ' rubric of any link in any plan.
        Dim strSQL As New StringBuilder
        Dim planoProvDesc As New PlanoSaudeProvDesc
        Dim result As New ResultadoExecucao
        Try
            result.Sucesso = True
            With strSQL
                .AppendLine(" SELECT * FROM PlanoSaudeProvDesc ")
                ' The rubric is an Integer, so only its digits are formatted into the query text.
                .AppendLine(String.Format(" WHERE CodProvDescPD_PlsPd = {0}", rubricaFerias))
            End With
            planoProvDesc.LoadDefaultView(strSQL.ToString)
            If planoProvDesc.RowCount > 0 Then
                ' Mensagem is assigned instead of appended because this result carries exactly one
                ' message.
                result.Sucesso = False
                result.Mensagem = "A rubrica de férias já está sendo utilizada como rubrica de cálculo/rescisão."
            End If
            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Valida se a opção para descontar férias na rubrica de
    ''' cálculo/rescisão está marcada e não há rubrica de férias
    ''' </summary>
    ''' <param name="codPlano">Codigo do plano</param>
    ''' <param name="temRubricaFerias">Se possui rubrica de férias</param>
    ''' <remarks>Verificação</remarks>
    Public Function ValideSeOpcaoDescontarFeriasESemRubricaFerias(ByVal codPlano As Integer, ByVal temRubricaFerias As Boolean) As ResultadoExecucao
        Try
            Dim result As New ResultadoExecucao()
            Dim planoSaude As New PlanoSaude()
            result.Sucesso = True
            ' The plan is loaded by primary key only to read its CalcFerias_pls flag.
            planoSaude.LoadByPrimaryKey(codPlano)
            ' The check fails only when the flag is on and no vacation rubric was given. With the
            ' flag off, the rubric stays optional.
            If planoSaude.CalcFerias_pls AndAlso Not temRubricaFerias Then
                result.Sucesso = False
                result.Mensagem = "Caso a opção 'Descontar plano de saúde no cálculo das férias' esteja marcada, é obrigatório inserir rubrica de férias."
            End If
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Grava anexoPlanoSaudeProvDesc
    ''' </summary>
    ''' <remarks>Responsável pela gravação do anexo da movimentação de plano de saúde, para isso gravando as mensagens no registro de tabela pai</remarks>
    Private Sub GravandoAnexoPlanoSaudeProvDescEmPlanoSaude(ByVal infoPlanoSaudeProvDesc As PlanoSaudeProvDescInfo)

        Dim gerProventoDesconto As New GerProventoDesconto
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc
        Dim auxInfoProvDesc As New PlanoSaudeProvDescInfo
        Dim infoPlanoSaude As PlanoSaudeInfo
        Dim descricao As String = ""
        ' "VAZIO" stands for a missing vacation rubric. It lets a null be compared with a code as
        ' text and shown in the audit note.
        Dim provDescFer As String = "VAZIO"
        Dim provDescFerNovo As String = "VAZIO"
        Dim gerPlanoSaude As New GerPlanoSaude
        Try
            ' The parent plan record is needed because the audit note is stored against the plan,
            ' not against the link.
            infoPlanoSaude = gerPlanoSaude.ConsultarPlanoSaude(infoPlanoSaudeProvDesc.CodPls_PlsPd).GetInfoData()
            descricao = ""
            With planoSaudeProvDesc
                ' The stored row is found in the same way as in
                ' VerificarExisteRegistroPlanoSaudeProvDesc, so the note describes the same row
                ' that UpdatePlanoSaudeProvDesc will change.
                .Where.CodPls_PlsPd.Value = infoPlanoSaudeProvDesc.CodPls_PlsPd
                'Verificar o número do evento, caso esteja sendo excluído
                If infoPlanoSaudeProvDesc.NumEvento_PlsPd > 0 Then
                    .Where.NumEvento_PlsPd.Value = infoPlanoSaudeProvDesc.NumEvento_PlsPd
                Else
                    .Where.CodProvDescPD_PlsPd.Value = infoPlanoSaudeProvDesc.CodProvDescPD_PlsPd
                    .Where.Tipo_PlsPd.Value = infoPlanoSaudeProvDesc.Tipo_PlsPd
                End If

                .Query.Load()

                ' With no stored row found, descricao stays empty, and GravarAnexoPlanoSaude still
                ' receives that empty text.
                If .RowCount > 0 Then
                    descricao = "Alteração Plano Saúde ProvDesc" & vbCrLf

                    ' A changed payroll rubric yields two lines, each with code and description.
                    ' For example: "Rubrica Folha/Rescisão anterior: 100 - <description>" and then
                    ' the new code in the same form.
                    If Convert.ToString(.GetColumn("CodProvDescPD_PlsPd")) <> infoPlanoSaudeProvDesc.CodProvDescPD_PlsPd Then
                        descricao = descricao & "Rubrica Folha/Rescisão anterior: " & Convert.ToString(.GetColumn("CodProvDescPD_PlsPd")) & " - " & gerProventoDesconto.ConsultarProvDescGeraisPorChave(Convert.ToString(.GetColumn("CodProvDescPD_PlsPd"))).Descricao_PD & vbCrLf
                        descricao = descricao & "Rubrica Folha/Rescisão novo: " & infoPlanoSaudeProvDesc.CodProvDescPD_PlsPd & " - " & gerProventoDesconto.ConsultarProvDescGeraisPorChave(infoPlanoSaudeProvDesc.CodProvDescPD_PlsPd).Descricao_PD & vbCrLf
                    End If

                    provDescFer = "VAZIO"
                    provDescFerNovo = "VAZIO"
                    ' A database null is tested before Convert.ToString is used, so that only real
                    ' codes replace the sentinel.
                    If Not TypeOf (.GetColumn("CodProvDescFer_PlsPd")) Is System.DBNull Then provDescFer = Convert.ToString(.GetColumn("CodProvDescFer_PlsPd"))

                    If Not infoPlanoSaudeProvDesc.IsColumnNull(infoPlanoSaudeProvDesc.ColumnNames.CodProvDescFer_PlsPd) Then provDescFerNovo = infoPlanoSaudeProvDesc.CodProvDescFer_PlsPd

                    ' Example: stored null and new 250 make "VAZIO" differ from "250". The note
                    ' then shows "anterior: VAZIO" and "novo: 250 - <description>". If both are
                    ' null, both stay "VAZIO" and no line is written.
                    If provDescFer <> provDescFerNovo Then
                        ' Descriptions are looked up only for real codes. A "VAZIO" side is
                        ' printed as it is.
                        If provDescFer <> "VAZIO" Then provDescFer = Convert.ToString(.GetColumn("CodProvDescFer_PlsPd")) & " - " & gerProventoDesconto.ConsultarProvDescGeraisPorChave(Convert.ToString(.GetColumn("CodProvDescFer_PlsPd"))).Descricao_PD
                        If provDescFerNovo <> "VAZIO" Then provDescFerNovo = infoPlanoSaudeProvDesc.CodProvDescFer_PlsPd & " - " & gerProventoDesconto.ConsultarProvDescGeraisPorChave(infoPlanoSaudeProvDesc.CodProvDescFer_PlsPd).Descricao_PD
                        descricao = descricao & "Rubrica Férias anterior: " & provDescFer & vbCrLf
                        descricao = descricao & "Rubrica Férias novo: " & provDescFerNovo & vbCrLf
                    End If

                    ' The type is compared as a Byte, the same width that ExisteTipoLanc takes for
                    ' its parameter.
                    If Convert.ToByte(.GetColumn("Tipo_PlsPd")) <> infoPlanoSaudeProvDesc.Tipo_PlsPd Then
                        descricao = descricao & "Tipo anterior: " & Convert.ToByte(.GetColumn("Tipo_PlsPd")) & vbCrLf
                        descricao = descricao & "Tipo novo: " & infoPlanoSaudeProvDesc.Tipo_PlsPd & vbCrLf
                    End If

                End If

            End With

            ' The note is written whether or not any field changed. An unchanged row still
            ' produces the header line "Alteração Plano Saúde ProvDesc".
            gerPlanoSaude.GravarAnexoPlanoSaude(infoPlanoSaude, descricao)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub InsertPlanoSaudeProvDesc(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo)
        Dim PlanoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            ' Insert receives the whole info object. Which columns it writes is decided by the
            ' entity class.
            PlanoSaudeProvDesc.Insert(infoPlanoSaude)
        Catch error_ As Exception
            Throw
        End Try
    End Sub

    Private Sub UpdatePlanoSaudeProvDesc(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo)
        Dim PlanoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            ' Alter is called only after the audit note has been written from the stored row.
            PlanoSaudeProvDesc.Alter(infoPlanoSaude)
        Catch error_ As Exception
            Throw
        End Try
    End Sub

    Private Sub DeletePlanoSaudeProvDesc(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo)
        Dim PlanoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            ' Deletion is by event number alone, so the other fields of the info object are not
            ' used here.
            PlanoSaudeProvDesc.Delete(infoPlanoSaude.NumEvento_PlsPd)
        Catch error_ As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The method returns True when a stored row matches. The event number, when it is positive,
    ''' takes priority over the combination of plan, payroll rubric and type.
    ''' </summary>
    Private Function VerificarExisteRegistroPlanoSaudeProvDesc(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        Try
            Dim result As Boolean = True
            Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = infoPlanoSaude.CodPls_PlsPd
                'Verificar o número do evento, caso esteja sendo excluído
                If infoPlanoSaude.NumEvento_PlsPd > 0 Then
                    .Where.NumEvento_PlsPd.Value = infoPlanoSaude.NumEvento_PlsPd
                Else
                    .Where.CodProvDescPD_PlsPd.Value = infoPlanoSaude.CodProvDescPD_PlsPd
                    .Where.Tipo_PlsPd.Value = infoPlanoSaude.Tipo_PlsPd
                End If

                .Query.Load()

                ' The result starts as True and is cleared only when nothing loads.
                If .RowCount = 0 Then
                    result = False
                End If
            End With
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The method looks for another row of the same plan with the same type. A positive event
    ''' number excludes the record itself, so editing a row without changing its type does not fail.
    ''' </summary>
    Private Function VerificarSeExisteRegistroPlanoSaudeProvDescPorTipo(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        Try
            Dim result As Boolean = True
            Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = infoPlanoSaude.CodPls_PlsPd
                .Where.Tipo_PlsPd.Value = infoPlanoSaude.Tipo_PlsPd
                If infoPlanoSaude.NumEvento_PlsPd > 0 Then
                    .Where.NumEvento_PlsPd.Operator = WhereParameter.Operand.Different
                    .Where.NumEvento_PlsPd.Value = infoPlanoSaude.NumEvento_PlsPd
                End If
                .Query.Load()

                If .RowCount = 0 Then
                    result = False
                End If
            End With
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The method looks for links of other plans that use the given payroll rubric in either rubric
    ''' column.
    ''' </summary>
    Private Function VerificarExisteRegistroPSProvDescOutroPlano(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        Try
            Dim result As Boolean = True
            Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Operator = WhereParameter.Operand.Different
                .Where.CodPls_PlsPd.Value = infoPlanoSaude.CodPls_PlsPd
                .Where.CodProvDescPD_PlsPd.Value = infoPlanoSaude.CodProvDescPD_PlsPd
                'Verificação obrigatória para cadastros exclusivos
                .Where.CodProvDescFer_PlsPd.Conjuction = WhereParameter.Conj.OR
                .Where.CodProvDescFer_PlsPd.Value = infoPlanoSaude.CodProvDescPD_PlsPd

                .Query.Load()

                If .RowCount = 0 Then
                    result = False
                End If
            End With
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This mirrors VerificarExisteRegistroPSProvDescOutroPlano for the vacation rubric. It looks
    ''' in other plans for that code in the vacation column, or, through OR, in the payroll column.
    ''' </summary>
    Private Function VerificarExisteRegistroPSProvDescFerOutroPlano(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        Try
            Dim result As Boolean = True
            Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Operator = WhereParameter.Operand.Different
                .Where.CodPls_PlsPd.Value = infoPlanoSaude.CodPls_PlsPd
                .Where.CodProvDescFer_PlsPd.Value = infoPlanoSaude.CodProvDescFer_PlsPd
                'Verificação obrigatória para cadastros exclusivos
                .Where.CodProvDescPD_PlsPd.Conjuction = WhereParameter.Conj.OR
                .Where.CodProvDescPD_PlsPd.Value = infoPlanoSaude.CodProvDescFer_PlsPd

                .Query.Load()

                If .RowCount = 0 Then
                    result = False
                End If
            End With
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The method returns True when this plan already links the given code as its vacation rubric.
    ''' </summary>
    Public Function VerificarPlanoSaudeProvDescDeFerias(ByVal codigoPlano As Integer, ByVal codigoDescontoFerias As Integer) As Boolean

        Try
            Dim result As Boolean = False
            Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = codigoPlano
                .Where.CodProvDescFer_PlsPd.Value = codigoDescontoFerias
                .Query.Load()

                If .RowCount > 0 Then
                    result = True
                End If
            End With
            Return result
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The method fails when any link of the plan has a vacation rubric. It is meant to block
    ''' changes to the plan's vacation-discount setting while such links exist.
    ''' </summary>
    Public Function ConsultaPlanoSaudeProvDescComDescontoFerias(ByVal codigoPlano As Integer) As ResultadoExecucao

        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Dim resultado As New ResultadoExecucao()
        resultado.Sucesso = True


        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = codigoPlano
                .Where.CodProvDescFer_PlsPd.Operator = WhereParameter.Operand.IsNot_Null
                .Query.Load()

                If planoSaudeProvDesc.RowCount > 0 Then
                    resultado.AddMensagem("Existem registros de desconto de férias, portanto não será possível a mudança dessa parametrização!")
                    resultado.Sucesso = False
                End If

                ' The entity is disposed once RowCount has been read. The result no longer depends
                ' on it.
                planoSaudeProvDesc.Dispose()
            End With


            Return resultado
        Catch error_ As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This is the opposite check: it fails when any link of the plan has no vacation rubric.
    ''' </summary>
    Public Function ConsultaPlanoSaudeProvDescSemDescontoFerias(ByVal codigoPlano As Integer) As ResultadoExecucao

        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Dim resultado As New ResultadoExecucao()
        resultado.Sucesso = True


        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = codigoPlano
                .Where.CodProvDescFer_PlsPd.Operator = WhereParameter.Operand.Is_Null
                .Query.Load()

                If planoSaudeProvDesc.RowCount > 0 Then
                    resultado.AddMensagem("Existem rubricas sem parametrização para descontar férias, portanto não será possível a mudança dessa parametrização!")
                    resultado.Sucesso = False
                End If

                planoSaudeProvDesc.Dispose()
            End With


            Return resultado
        Catch error_ As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The method returns True as soon as the payroll rubric is found in one of five calculation
    ''' sources: open month, closed month, 13th salary, termination and vacation. The order only
    ''' affects how many queries run before the first hit.
    ''' </summary>
    Public Function VerificarExistenciaPlanoSaudeNoCalculo(infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        Dim gerCalculo As New GerCalculoFolha()
        Dim calcResc As New GerCalculoRescisao
        Dim provDescCalc As New ProvDescCalc()
        Dim provDescCalcMes As New ProvDescCalcMes()
        Dim provDescDTer As New ProvDescDTer()
        Dim provDescRescisao As New ProvDescRescisao()
        Dim provDescFerias As New ProvDescFerias()

        Try
            If gerCalculo.ConsultaProvDescCalcMesPorCodigo(infoPlanoSaude.CodProvDescPD_PlsPd).RowCount > 0 Then Return True
            If gerCalculo.ConsultaProvDescCalcPorCodigo(infoPlanoSaude.CodProvDescPD_PlsPd).RowCount > 0 Then Return True
            If gerCalculo.ConsultaProvDescDTerPorCodigo(infoPlanoSaude.CodProvDescPD_PlsPd).RowCount > 0 Then Return True
            If calcResc.ConsultaProvDescRescisaoPorCodigo(infoPlanoSaude.CodProvDescPD_PlsPd).RowCount > 0 Then Return True
            If gerCalculo.ConsultaProvDescFeriasPorCodigo(infoPlanoSaude.CodProvDescPD_PlsPd).RowCount > 0 Then Return True
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same short-circuit search is run for the vacation rubric. Four calculation sources are
    ''' consulted.
    ''' </summary>
    Public Function VerificarExistenciaPlanoSaudeFerNoCalculo(infoPlanoSaude As PlanoSaudeProvDescInfo) As Boolean
        Dim gerCalculo As New GerCalculoFolha()
        Dim calcResc As New GerCalculoRescisao
        Dim provDescCalc As New ProvDescCalc()
        Dim provDescCalcMes As New ProvDescCalcMes()
        Dim provDescDTer As New ProvDescDTer()
        Dim provDescRescisao As New ProvDescRescisao()
        Dim provDescFerias As New ProvDescFerias()
        Try
            If gerCalculo.ConsultaProvDescCalcPorCodigo(infoPlanoSaude.CodProvDescFer_PlsPd).RowCount > 0 Then Return True
            If gerCalculo.ConsultaProvDescCalcMesPorCodigo(infoPlanoSaude.CodProvDescFer_PlsPd).RowCount > 0 Then Return True
            If calcResc.ConsultaProvDescRescisaoPorCodigo(infoPlanoSaude.CodProvDescFer_PlsPd).RowCount > 0 Then Return True
            If gerCalculo.ConsultaProvDescFeriasPorCodigo(infoPlanoSaude.CodProvDescFer_PlsPd).RowCount > 0 Then Return True
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result is inverted compared with the methods above: True means the employee has no
    ''' calculations in the period. False comes with a list of the calculation kinds found, written
    ''' into mensagemCalculo.
    ''' </summary>
    Public Function VerificarExistenciaNoCalculoNoPeriodoPorFuncionario(codigoFuncionario As Integer, dataInicial As DateTime, dataFinal As DateTime, Optional ByRef mensagemCalculo As String = "") As Boolean
        Dim gerCalculo As New GerCalculoFolha()
        Dim calcResc As New GerCalculoRescisao
        Dim provDescCalc As New ProvDescCalc()
        Dim provDescCalcMes As New ProvDescCalcMes()
        Dim provDescDTer As New ProvDescDTer()
        Dim provDescRescisao As New ProvDescRescisao()
        Dim provDescFerias As New ProvDescFerias()
        Dim _result As Boolean
        Dim msgCalculo As New StringBuilder
        Try
            _result = True
            If calcResc.VerificarExisteRescisao(dataInicial, dataFinal, codigoFuncionario) Then
                msgCalculo.Append("Rescisão,")
                _result = False
            End If
            If gerCalculo.ConsultaProvDescCalcNoPeriodo(codigoFuncionario, dataInicial, dataFinal).RowCount > 0 Then
                msgCalculo.Append("Folha,")
                _result = False
            End If
            ' Open-month and closed-month payroll share the label "Folha", so it is appended only
            ' once even when both exist.
            If gerCalculo.ConsultaProvDescCalcMesNoPeriodo(codigoFuncionario, dataInicial, dataFinal).RowCount > 0 Then
                If Not msgCalculo.ToString().Contains("Folha") Then
                    msgCalculo.Append("Folha,")
                End If
                _result = False
            End If
            If gerCalculo.ConsultaProvDescDTerNoPeriodo(codigoFuncionario, dataInicial, dataFinal).RowCount > 0 Then
                msgCalculo.Append("Décimo terceiro,")
                _result = False
            End If
            If gerCalculo.ConsultaProvDescFeriasNoPeriodo(codigoFuncionario, dataInicial, dataFinal).RowCount > 0 Then
                msgCalculo.Append("Férias,")
                _result = False
            End If

            ' The trailing comma is removed and the list is wrapped in parentheses. For example,
            ' "Rescisão,Férias," becomes "(Rescisão,Férias)". When nothing is found,
            ' mensagemCalculo keeps whatever value the caller passed in.
            If msgCalculo.Length > 0 Then
                mensagemCalculo = msgCalculo.ToString()
                mensagemCalculo = mensagemCalculo.Substring(0, mensagemCalculo.Length - 1)
                mensagemCalculo = String.Format("({0})", mensagemCalculo)
            End If

            Return _result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every calculation kind is checked, and each kind found after dataFinal adds its own message.
    ''' The caller gets the full list instead of only the first hit.
    ''' </summary>
    Public Function VerificarExistenciaNoCalculoDataSuperiorPorFuncionario(codigoFuncionario As Integer, dataFinal As DateTime) As ResultadoExecucao
        Dim gerCalculo As New GerCalculoFolha()
        Dim calcResc As New GerCalculoRescisao
        Dim provDescCalc As New ProvDescCalc()
        Dim provDescCalcMes As New ProvDescCalcMes()
        Dim provDescDTer As New ProvDescDTer()
        Dim provDescRescisao As New ProvDescRescisao()
        Dim provDescFerias As New ProvDescFerias()
        Dim resultado As New ResultadoExecucao()
        Try
            resultado.Sucesso = True
            If calcResc.VerificarExisteRescisaoDataSUperior(dataFinal, codigoFuncionario) Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existem cálculos de rescisão em data superior. Verifique!")
            End If
            If gerCalculo.ConsultaProvDescCalcDataSuperior(codigoFuncionario, dataFinal).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existem cálculos de folha mensal (mês fechado) em data superior. Verifique!")
            End If
            If gerCalculo.ConsultaProvDescCalcMesDataSuperior(codigoFuncionario, dataFinal).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existem cálculos de folha mensal (mês aberto) em data superior. Verifique!")
            End If
            If gerCalculo.ConsultaProvDescDTerDataSuperior(codigoFuncionario, dataFinal).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existem cálculos de décimo terceiro em data superior. Verifique!")
            End If
            If gerCalculo.ConsultaProvDescFeriasDataSuperior(codigoFuncionario, dataFinal).RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Existem cálculos de férias em data superior. Verifique!")
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarExistenciaNoCalculoNoPeriodoPorPlano(codigoPlano As Integer, dataInicial As Date, dataFinal As Date) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim planoSaudeBeneficiarios As New PlanoSaudeBeneficiarios()
        Dim gerPlanoSaudeBeneficiarios As New GerPlanoSaudeBeneficiarios()
        Dim infoPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiariosInfo()

        Try
            resultado.Sucesso = True

            ' Beneficiaries of the plan are loaded with 0 as the second argument, and each one is
            ' checked with the per-employee period test.
            planoSaudeBeneficiarios = gerPlanoSaudeBeneficiarios.ConsultarPlanoSaudeBeneficiarios(codigoPlano, 0)
            For i As Integer = 0 To planoSaudeBeneficiarios.RowCount - 1
                infoPlanoSaudeBeneficiarios = planoSaudeBeneficiarios.GetInfoData

                ' The loop stops at the first beneficiary who has calculations in the period. Only
                ' Sucesso is set; no message or employee detail is returned.
                If Not VerificarExistenciaNoCalculoNoPeriodoPorFuncionario(infoPlanoSaudeBeneficiarios.NumCapRh_psb, dataInicial, dataFinal) Then
                    resultado.Sucesso = False
                    Exit For
                End If

                ' GetInfoData reads the current row, so the view must move forward on each pass.
                ' The For bound from RowCount limits the number of passes.
                planoSaudeBeneficiarios.DefaultView.MoveNext()
            Next

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function VerificarExistenciaNoCalculoDataSuperiorPorPlano(codigoPlano As Integer, dataFinal As Date) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao()
        Dim planoSaudeBeneficiarios As New PlanoSaudeBeneficiarios()
        Dim gerPlanoSaudeBeneficiarios As New GerPlanoSaudeBeneficiarios()
        Dim infoPlanoSaudeBeneficiarios As New PlanoSaudeBeneficiariosInfo()
        Dim rs As New UAUADODB.Recordset

        Try
            resultado.Sucesso = True

            planoSaudeBeneficiarios = gerPlanoSaudeBeneficiarios.ConsultarPlanoSaudeBeneficiarios(codigoPlano, 0)

            While Not planoSaudeBeneficiarios.DefaultView.EOF
                infoPlanoSaudeBeneficiarios = planoSaudeBeneficiarios.GetInfoData

                ' Each pass replaces the result. On success the last employee's result is
                ' returned, and on failure the messages of the first blocked employee are
                ' returned. A plan with no beneficiaries yields the initial success.
                resultado = Me.VerificarExistenciaNoCalculoDataSuperiorPorFuncionario(infoPlanoSaudeBeneficiarios.NumCapRh_psb, dataFinal)
                If resultado.Sucesso = False Then
                    Exit While
                End If

                planoSaudeBeneficiarios.DefaultView.MoveNext()
            End While

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ValidarParametrizacaoRubrica(ByVal infoPlanoSaude As PlanoSaudeProvDescInfo, ferias As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim rs As New UAUADODB.Recordset

        Dim descricao As String
        Dim filtros As String
        Dim gerProvDesc As New GerProventoDesconto
        Dim gerPlanoSaudeEmpresas As New GerPlanoSaudeEmpresa
        Dim planoSaudeEmpresas As New PlanoSaudeEmpresa
        Dim provDescFuncs As New ProvDescFunc

        Try
            resultado.Sucesso = True

            Dim msgEmpresas As String = ""
            Dim msgFuncs As String = ""

            descricao = ""
            Dim provDescPD As Integer
            Dim termMsg As String
            ' The ferias flag chooses which of the record's rubrics is checked and which wording
            ' the messages use.
            If ferias Then
                provDescPD = infoPlanoSaude.CodProvDescFer_PlsPd
                termMsg = " de férias"
            Else
                provDescPD = infoPlanoSaude.CodProvDescPD_PlsPd
                termMsg = " de folha/rescisão"
            End If

            ' Type 5 is the "Empresa" type, as labelled in ConsultarPlanoSaudeProvDesc. It
            ' requires an informative rubric of medical-assistance nature. All other types require
            ' a discount rubric of medical-assistance-discount nature. Both must be value-based.
            If infoPlanoSaude.Tipo_PlsPd = 5 Then
                filtros = String.Format(" Natureza_PD = '{0}' AND QtdeValor_PD = '{1}'", gerProvDesc.RubricaAssistenciaMedica, gerProvDesc.TipoCalculoRubricaValor)
                descricao = gerProvDesc.RubricaInformativa
            Else
                descricao = gerProvDesc.RubricaDesconto
                filtros = String.Format(" Natureza_PD = '{0}' AND QtdeValor_PD = '{1}'", gerProvDesc.RubricaDescontoAssistenciaMedica, gerProvDesc.TipoCalculoRubricaValor)
            End If
            'carrega recordset e verifica se está vazio, se estiver é porque não tem parametrização
            rs = gerProvDesc.CarregaBuscaProvDescGeralTotal(Talledex.UAU.Repositorio.Enums.tiTipoProvDesc.piProvDesc,
                                                                    rs,
                                                                    0,
                                                                    0,
                                                                    provDescPD,
                                                                    True,
                                                                    True,
                                                                    True,
                                                                    True,
                                                                    descricao,
                                                                    False,
                                                                    filtros,
                                                                    True
                                                                )
            ' An empty recordset means the rubric has no general parametrization that meets the
            ' nature and calculation-type filter.
            If rs.EOF AndAlso rs.EOF Then
                resultado.Sucesso = False
                resultado.AddMensagem("Verifique a parametrização geral da rubrica " & provDescPD.ToString & termMsg.ToString & "!" & vbCrLf)
            End If

            planoSaudeEmpresas = gerPlanoSaudeEmpresas.ConsultarPlanoSaudeEmpresaPorPlano(infoPlanoSaude.CodPls_PlsPd)
            ' The header lines are added whenever the plan has companies. Each company is then
            ' searched with its code, and only the companies that fail add their codes to the
            ' list.
            If planoSaudeEmpresas.RowCount > 0 Then
                resultado.AddMensagem("Verifique a parametrização por empresa da rubrica " & provDescPD.ToString & termMsg.ToString & "!")
                resultado.AddMensagem("Empresas:")
                While Not planoSaudeEmpresas.DefaultView.EOF
                    rs = gerProvDesc.CarregaBuscaProvDescGeralTotal(Talledex.UAU.Repositorio.Enums.tiTipoProvDesc.piProvDesc,
                                                                    rs,
                                                                    0,
                                                                    planoSaudeEmpresas.CodEmp_PlsEmp,
                                                                    provDescPD,
                                                                    True,
                                                                    True,
                                                                    True,
                                                                    True,
                                                                    descricao,
                                                                    False,
                                                                    filtros,
                                                                    True
                                                                )
                    If rs.EOF Then
                        resultado.Sucesso = False

                        msgEmpresas = msgEmpresas & planoSaudeEmpresas.CodEmp_PlsEmp.ToString() & vbCrLf
                    End If

                    planoSaudeEmpresas.DefaultView.MoveNext()
                End While
                ' Trim removes the trailing line break after the last company code before the list
                ' is appended.
                msgEmpresas = msgEmpresas.Trim()
                resultado.AddMensagem(msgEmpresas & vbCrLf)
            End If

            ' Employee-specific parametrizations of the rubric are loaded. Each one is rechecked
            ' with the same filter, this time using the employee's code.
            provDescFuncs = gerProvDesc.ConsultarProventosDescontosFuncionarioPorChave(provDescPD, 0, 0)
            If provDescFuncs.RowCount > 0 Then
                resultado.AddMensagem("Verifique a parametrização por funcionário da rubrica " & provDescPD.ToString & termMsg.ToString & "!")
                resultado.AddMensagem("Funcionários:")
                While Not provDescFuncs.DefaultView.EOF
                    rs = gerProvDesc.CarregaBuscaProvDescGeralTotal(Talledex.UAU.Repositorio.Enums.tiTipoProvDesc.piProvDesc,
                                                                    rs,
                                                                    provDescFuncs.NumCapRH_PDFunc,
                                                                    0,
                                                                    provDescPD,
                                                                    True,
                                                                    True,
                                                                    True,
                                                                    True,
                                                                    descricao,
                                                                    False,
                                                                    filtros,
                                                                    True
                                                                )

                    If rs.EOF Then
                        resultado.Sucesso = False

                        ' Failing employees are listed as "code-name", one per line.
                        msgFuncs = msgFuncs & provDescFuncs.GetColumn("Codigo_Funcionario").ToString() & "-" & provDescFuncs.GetColumn("Nome_Funcionario").ToString() & vbCrLf
                    End If

                    provDescFuncs.DefaultView.MoveNext()
                End While
                msgFuncs = msgFuncs.Trim()
                resultado.AddMensagem(msgFuncs & vbCrLf)

                ' If every check passed, the header lines collected in the company and employee
                ' sections are cleared. This step happens only inside the employee branch.
                If resultado.Sucesso Then
                    resultado.LimparMensagem()
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The lookup is by the combination of plan, payroll rubric and type, the same fields that
    ''' VerificarExisteRegistroPlanoSaudeProvDesc uses when no event number is known.
    ''' </summary>
    Public Function ConsultarPlanoSaudeProvDescPorChave(ByVal CodigoPlano As Integer, CodigoProvDesc As Integer, Tipo As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = CodigoPlano
                .Where.CodProvDescPD_PlsPd.Value = CodigoProvDesc
                .Where.Tipo_PlsPd.Value = Tipo
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The lookup is by event number, which is the key that Delete uses.
    ''' </summary>
    Public Function ConsultarPlanoSaudeProvDescPorCodigo(ByVal Numero As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Where.NumEvento_PlsPd.Value = Numero
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPlanoSaudeProvDescPorPlano(ByVal CodigoPlano As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = CodigoPlano
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This returns the plan's rows of one type. ValidarGravacaoPlanoSaudeRubricas reads the
    ''' payroll rubric of the first loaded row.
    ''' </summary>
    Public Function ConsultarPlanoSaudeProvDescPorTipo(ByVal CodigoPlano As Integer, Tipo As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = CodigoPlano
                .Where.Tipo_PlsPd.Value = Tipo
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' These are the plan's links whose payroll column holds the rubric. An empty result tells the
    ''' validation that the link is new to this plan.
    ''' </summary>
    Public Function ConsultarPlanoSaudeProvDescPorRubricaFolhaRescisao(ByVal CodigoPlano As Integer, Rubrica As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = CodigoPlano
                .Where.CodProvDescPD_PlsPd.Value = Rubrica
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' This is the vacation-column counterpart, used in the same way for the vacation rubric.
    ''' </summary>
    Public Function ConsultarPlanoSaudeProvDescPorRubricaFerias(ByVal CodigoPlano As Integer, Rubrica As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Where.CodPls_PlsPd.Value = CodigoPlano
                .Where.CodProvDescFer_PlsPd.Value = Rubrica
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' This builds a display query that joins each link to its plan and its rubric descriptions. It
    ''' also produces "code - description" text columns and a readable type label.
    ''' </summary>
    Public Function ConsultarPlanoSaudeProvDesc(ByVal CodigoPlano As Integer, CodigoProvDesc As Integer, Tipo As Integer) As PlanoSaudeProvDesc
        Dim planoSaudeProvDesc As New PlanoSaudeProvDesc()
        Try
            With planoSaudeProvDesc
                .Query.AddResultExpression("CAST(PlanoSaude.Cod_pls AS NVARCHAR)", "Cod_pls")
                .Query.AddResultExpression("PlanoSaude.Descricao_pls", "Descricao_pls")
                .Query.AddResultExpression("CAST(PlanoSaude.Cod_pls AS NVARCHAR) + ' - ' + planosaude.Descricao_pls", "descPlanoSaude")
                .Query.AddResultExpression("CAST(ProvDesc.CodProvDesc_PD As NVARCHAR)", "CodProvDesc_PD")
                .Query.AddResultExpression("ProvDesc.Descricao_PD", "Descricao_PD")
                .Query.AddResultExpression("CAST(ProvDesc.CodProvDesc_PD AS NVARCHAR) + ' - ' + ProvDesc.Descricao_PD", "descProvDesc")
                .Query.AddResultExpression("CAST(ProvDescFer.CodProvDesc_PD AS NVARCHAR) ", "CodProvDesc_PDFer")
                .Query.AddResultExpression(" ProvDescFer.Descricao_PD", "Descricao_PDFer")
                .Query.AddResultExpression("CAST(ProvDescFer.CodProvDesc_PD AS NVARCHAR) + ' - ' + ProvDescFer.Descricao_PD", "descProvDescFer")
                .Query.AddResultExpression("(CASE PlanoSaudeProvDesc.Tipo_PlsPd WHEN 1 THEN '1 - Titular' WHEN 2 THEN '2 - Dependente' WHEN 3 THEN '3 - Coparticipação titular' WHEN 4 THEN '4 - Coparticipação dependente' WHEN 5 THEN '5 - Empresa' END ) ", "Tipo")
                .Query.AddResultExpression("ProvDesc.Tipo_PD", "TipoEvento")
                .Query.AddResultExpression("ProvDescFer.Tipo_PD", "TipoEventoFerias")
                ' The payroll rubric is joined with an inner join, so links without a matching
                ' ProvDesc row do not appear.
                .Joins.Add("ProvDesc", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ProvDesc").CodProvDescPD_PlsPd.JoinColumn = "CodProvDesc_PD"
                ' The vacation rubric uses a second ProvDesc join under the alias ProvDescFer. It
                ' is a left join, so links without a vacation rubric still appear, with null
                ' vacation columns.
                .Joins.Add("ProvDesc", "ProvDescFer", JoinParameter.enumJoinType.LeftJoin, False)
                .Joins("ProvDescFer").CodProvDescFer_PlsPd.JoinColumn = "CodProvDesc_PD"
                .Joins.Add("PlanoSaude", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PlanoSaude").CodPls_PlsPd.JoinColumn = "Cod_pls"
                .Where.CodPls_PlsPd.Value = CodigoPlano
                ' UseParameter False puts the values straight into the query text instead of
                ' binding them as parameters.
                .Where.CodPls_PlsPd.UseParameter = False
                ' A zero rubric or type means no filter on that column, so passing 0 and 0 lists
                ' every link of the plan.
                If CodigoProvDesc > 0 Then
                    .Where.CodProvDescPD_PlsPd.Value = CodigoProvDesc
                    .Where.CodProvDescPD_PlsPd.UseParameter = False
                End If
                If Tipo > 0 Then
                    .Where.Tipo_PlsPd.Value = Tipo
                    .Where.Tipo_PlsPd.UseParameter = False
                End If
                .Query.Load()
            End With
            Return planoSaudeProvDesc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarPlanoSaudePorProvDesc(codProvDesc As Integer) As PlanoSaudeProvDesc
        Dim result As New PlanoSaudeProvDesc()
        Dim sql As New StringBuilder

        Try
            ' The same code is formatted twice, so a link matches when the code appears as either
            ' its vacation or its payroll rubric.
            sql.Append(String.Format("SELECT * 
                           FROM PlanoSaudeProvDesc
                          WHERE (CodProvDescFer_PlsPd = {0}) OR  (CodProvDescPD_PlsPd = {1})", codProvDesc, codProvDesc))
            result.LoadDefaultView(sql.ToString())
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Dispose"
    ' Para detectar chamadas redundantes
    Private disposedValue As Boolean

    ' This code was added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only the flag is updated. The class holds no resources to release.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean) acima.
        Dispose(True)
    End Sub

#End Region

End Class
