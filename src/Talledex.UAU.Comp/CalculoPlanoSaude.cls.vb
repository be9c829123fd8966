' Computes an employee's monthly health-plan charges and turns them into payroll rubric totals.
' CalculaValoresPlanoSaude drives the flow: it fixes the company and site for the date and loads
' the employee's plan beneficiaries from SQL. It then validates each beneficiary against its age
' band and rubrics, writes employee-share and company-share records through GerPlanoSaudeDesconto,
' gathers coparticipation records and sums everything per rubric. CalculoFuncionario wraps this in
' the thread's transaction and offers each total to RegistrarCalculoPlanoSaude handlers, while
' CalculaFuncionarioAutomatico returns the totals directly. _Resultado is recreated for each
' calculation, but the rubric cache, the error report and the error flag persist across calls on
' the same instance.
Imports Talledex.UAU.DAL

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema
Imports System.Text

''' <summary>
''' The ComClass attribute exposes the public members, including the RegistrarCalculoPlanoSaude
''' event, to COM clients.
''' </summary>
<ComClass()>
Public Class CalculoPlanoSaude

#Region "Structs"
    ''' <summary>
    ''' One payroll total: the rubric to post and the amount CalculaValoresPlanoSaude summed for it.
    ''' </summary>
    Public Structure DescontoMes
        ''' <summary>
        ''' Rubrica que será gerada no cálculo
        ''' </summary>
        Public Property Evento As Integer
        ''' <summary>
        ''' Valor total do desconto/provento
        ''' </summary>
        Public Property Valor As Decimal
    End Structure

    ''' <summary>
    ''' One entry of the error report; the report lines built in this class print every field except
    ''' Funcionario.
    ''' </summary>
    Private Structure ErroFuncionario


        Public Property CodigoFuncionario As Integer

        Public Property Funcionario As String

        Public Property Beneficiario As String

        Public Property Mensagem As String

        Public Property EmpresaObra As String

        Public Sub New(_CodigoFuncionario As Integer, _Mensagem As String)
            Me.CodigoFuncionario = _CodigoFuncionario
            Me.Mensagem = _Mensagem
        End Sub

    End Structure
#End Region

#Region "Eventos"
    ''' <summary>
    ''' Raised once per rubric total by CalculoFuncionario; atualizouCalculo arrives True and a
    ''' handler sets it False to stop the loop and roll the transaction back. Valor is the Decimal
    ''' total converted to Double.
    ''' </summary>
    Public Event RegistrarCalculoPlanoSaude(NumCapRH As Integer, CodigoProvDesc As Integer, Valor As Double, MesFolha As Date, ByRef atualizouCalculo As Boolean)
#End Region

#Region "Campos"
    ''' <summary>
    ''' Caches rubric activity lookups; keys start with F| for employee checks and E| for company
    ''' checks, so both kinds share one dictionary without colliding.
    ''' </summary>
    Private _Rubricas As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' Errors keyed by error type 1 to 4; nothing in the class removes entries, so the report holds
    ''' every error recorded since the instance was created.
    ''' </summary>
    Private _RelatorioErros As Dictionary(Of Integer, List(Of ErroFuncionario)) = New Dictionary(Of Integer, List(Of ErroFuncionario))
    ''' <summary>
    ''' Set by PreencheEmpresaObraFuncionario at the start of each calculation; feeds the rubric
    ''' checks and the EmpresaObra text of every error recorded afterwards.
    ''' </summary>
    Private _Empresa As Integer
    Private _Obra As String
    ''' <summary>
    ''' Set True by any validation or coparticipation rubric failure and never reset in this class.
    ''' </summary>
    Private _ComErrors As Boolean
#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' CalculaValoresPlanoSaude replaces this with a fresh successful result; later steps only add
    ''' messages or turn Sucesso False.
    ''' </summary>
    Protected _Resultado As ResultadoExecucao
    ''' <summary>
    ''' Last name loaded by NomeFuncionario, kept together with the code it was loaded for.
    ''' </summary>
    Private _NomeFuncionario As String
    Private _CodigoNomeFuncionario As Integer

    ''' <summary>
    ''' Runs the calculation for plan codigoPlano (0 means every plan of the employee) with no
    ''' vacation days, then offers each rubric total to the event handlers within one transaction.
    ''' It commits only when at least one total exists and no handler cleared the flag; an empty
    ''' result or a refusal rolls back and marks _Resultado unsuccessful. The decision ignores
    ''' _Resultado.Sucesso, so validation errors alone do not cause a rollback.
    ''' </summary>
    Public Function CalculoFuncionario(capacitacao As CapacitacaoRH,
                                       mesFolha As Date,
                                       local As EnLocalCalculo, usuario As String, Optional codigoPlano As Integer = 00) As ResultadoExecucao
        ' Takes the transaction manager bound to the current thread; the calculation below, with
        ' its record writes, runs after BeginTransaction and before the commit or rollback.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        ' Starts False, which is what makes an empty result roll back.
        Dim registrou As Boolean

        Try
            tm.BeginTransaction()


            Dim valores As List(Of DescontoMes) = CalculaValoresPlanoSaude(capacitacao, mesFolha, local, usuario, 0, codigoPlano, 0, 0)

            If valores.Count > 0 Then

                registrou = True

                For Each desconto In valores
                    ' The handler receives registrou as True and sets it False to refuse the
                    ' value; the next line then stops offering further totals.
                    RaiseEvent RegistrarCalculoPlanoSaude(capacitacao.Num_CapRH, desconto.Evento, CDbl(desconto.Valor), mesFolha, registrou)

                    If registrou = False Then Exit For

                Next
            End If
            If Not registrou Then
                tm.RollbackTransaction()
                _Resultado.Sucesso = False
            Else
                tm.CommitTransaction()
            End If
            Return _Resultado
        Catch ex As Exception
            ' Any exception, including one thrown by a handler, rolls the transaction back before
            ' being rethrown.
            tm.RollbackTransaction()
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Calculates every plan of the employee with no vacation days and returns the totals in
    ''' ItensDescontoPlanoSaude, with no transaction and no event; numCapRH and NumRes are passed on
    ''' so termination coparticipation records are tied to them.
    ''' </summary>
    Public Function CalculaFuncionarioAutomatico(capacitacao As CapacitacaoRH,
                                                  mesFolha As Date, local As EnLocalCalculo, usuario As String, numCapRH As Integer, NumRes As Integer) As ItensDescontoPlanoSaude

        If Not IsNothing(_Resultado) Then
            _Resultado.LimparMensagem()
            _Resultado.Sucesso = False

        End If
        Dim valores As List(Of DescontoMes) = CalculaValoresPlanoSaude(capacitacao, mesFolha, local, usuario, 0, 0, numCapRH, NumRes)

        Return New ItensDescontoPlanoSaude(valores)
    End Function


    ''' <summary>
    ''' Returns one DescontoMes per rubric for the month. Entries other than type 3 are summed per
    ''' rubric; then each plan with a type 3 (company share) entry adds one total under that entry's
    ''' rubric, holding the sum of every entry of the plan. Example: a band value of 400 at 30
    ''' percent gives a type 1 entry of 120 and a type 3 entry of 280, so the result is 120 under
    ''' the employee rubric and 400 under the company rubric. An empty list comes back when no
    ''' entries were produced.
    ''' </summary>
    Protected Function CalculaValoresPlanoSaude(capacitacao As CapacitacaoRH,
                                             mesFolha As Date, local As EnLocalCalculo, usuario As String, quantidadeDiasFerias As Integer, codigoPlano As Integer, Optional numCapRH As Integer = 00, Optional NumRes As Integer = 00) As List(Of DescontoMes)
        Try
            Dim descontos As New List(Of DescontoMes)
            Dim planoSaudeDTO As List(Of PlanoSaudeFuncionarioDTO) = New List(Of PlanoSaudeFuncionarioDTO)()
            Dim lstPlanoSaudeDescontosInfo As New List(Of PlanoSaudeDescontosInfo)
            ' Every later step reads or updates _Resultado, so it must be created here before
            ' them.
            _Resultado = New ResultadoExecucao With {.Sucesso = True}

            ' Runs before the month is normalised and before any rubric check, because it fixes
            ' _Empresa and _Obra from the company assignment for the date passed in.
            PreencheEmpresaObraFuncionario(capacitacao, mesFolha)

            ' From here on mesFolha is the first day of its month, which the vigency filter and
            ' the written records use.
            mesFolha = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha)

            planoSaudeDTO = RetornaPlanosFuncionario(capacitacao.Num_CapRH, mesFolha, local, codigoPlano)

            lstPlanoSaudeDescontosInfo = RetornaLancamentosPlano(capacitacao.GetInfoData, planoSaudeDTO, mesFolha, usuario, local, quantidadeDiasFerias, numCapRH, NumRes)

            ' Distinct plan codes, so a plan with several beneficiaries gets a single company
            ' total covering all of them.
            Dim planos As List(Of Integer) = (From c In planoSaudeDTO
            Select c.Plano).Distinct.ToList

            If lstPlanoSaudeDescontosInfo.Count > 0 Then
                ' Type 3 entries are left out here because they are totalled per plan below;
                ' beneficiaries sharing a rubric add up into one DescontoMes.
                Dim descontosTemp = From lanc In lstPlanoSaudeDescontosInfo
                                    Where lanc.Tipo_psd <> 3
                                    Group lanc By Evento = lanc.CodProvDesc_psd
                                        Into grp = Group
                                    Select New DescontoMes With {
                                        .Evento = Evento,
                                        .Valor = CDec(grp.Sum(Function(i) i.Valor_psd))
                                    }

                descontos = descontosTemp.ToList
                For Each codigoPlanoSaude In planos
                    Dim _codigoPlano As Integer = codigoPlanoSaude

                    ' A plan without a type 3 entry gets no company total, its other entries
                    ' having been counted above. Two plans using the same company rubric each add
                    ' their own DescontoMes with that Evento.
                    If lstPlanoSaudeDescontosInfo.Exists(Function(i) i.Tipo_psd = 3 AndAlso i.CodPlano_psd = _codigoPlano) Then

                        Dim desconto As New DescontoMes

                        ' The rubric comes from the first type 3 entry found for the plan.
                        desconto.Evento = lstPlanoSaudeDescontosInfo.Find(Function(i) i.Tipo_psd = 3 AndAlso i.CodPlano_psd = _codigoPlano).CodProvDesc_psd

                        ' Sums every entry of the plan whatever its type, so the employee share
                        ' and coparticipation are counted again inside the company total.
                        desconto.Valor = CDec((From lanc In lstPlanoSaudeDescontosInfo
                                          Where lanc.CodPlano_psd = _codigoPlano).Sum(Function(i) i.Valor_psd))

                        descontos.Add(desconto)
                    End If
                Next
            End If

            Return descontos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Joins every recorded error, one line each, in the form " 12 -|beneficiary -|5 -|site
    ''' -|message ", because EmpresaObra already holds its own separator. Returns an empty string
    ''' when nothing was recorded.
    ''' </summary>
    Public Function RetornaRelatorioErros() As String
        Try
            Dim retorno As String
            If _RelatorioErros.Count = 0 Then
                Return String.Empty
            End If

            Dim stb As New StringBuilder
            For Each erros In _RelatorioErros.Values
                erros.ForEach(Sub(f) stb.AppendLine(String.Format(" {0} -|{1} -|{2} -|{3} ", f.CodigoFuncionario, f.Beneficiario, f.EmpresaObra, f.Mensagem)))
            Next
            retorno = stb.ToString

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True once any check failed on this instance, even if a later calculation succeeded.
    ''' </summary>
    Public ReadOnly Property PossuiErrors As Boolean
        Get
            Return _ComErrors
        End Get
    End Property

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' For each beneficiary row, looks up the age band for the month, validates it and gathers
    ''' coparticipation entries. For an active plan it then writes the company share (type 3, 100
    ''' minus the percentage, company rubric, dirf 0) and, when the percentage is positive, the
    ''' employee share (type 1, employee rubric, dirf 1). Returns every entry gathered or
    ''' successfully written, and relies on _Resultado having been created by
    ''' CalculaValoresPlanoSaude.
    ''' </summary>
    Protected Function RetornaLancamentosPlano(capacitacao As CapacitacaoRHInfo, lista As List(Of PlanoSaudeFuncionarioDTO), mesFolha As Date, usuario As String, local As EnLocalCalculo, quantidadeDiasFerias As Integer, Optional numCapRH As Integer = 0, Optional NumRes As Integer = 0) As IEnumerable(Of PlanoSaudeDescontosInfo)

        Dim GerPlano As GerPlanoSaudeTabela
        Dim GerenciadorCalculoPlanoSaude As GerPlanoSaudeDesconto
        Dim tabelaPlanoSaude As PlanoSaudeFaixas
        Dim Lancamentos As PlanoSaudeDescontosInfo
        Dim LancamentosNaoCop As PlanoSaudeDescontosInfo
        Dim descontosMes As List(Of PlanoSaudeDescontosInfo)
        Dim result As ResultadoExecucao
        Try
            GerPlano = New GerPlanoSaudeTabela
            GerenciadorCalculoPlanoSaude = New GerPlanoSaudeDesconto
            tabelaPlanoSaude = New PlanoSaudeFaixas
            Lancamentos = New PlanoSaudeDescontosInfo
            LancamentosNaoCop = New PlanoSaudeDescontosInfo
            descontosMes = New List(Of PlanoSaudeDescontosInfo)
            For Each item As PlanoSaudeFuncionarioDTO In lista
                ' Band and value for this beneficiary and month; an empty table or a zero value
                ' fails validation for an active plan.
                tabelaPlanoSaude = GerPlano.RetornarCodigoTabelaValor(item, mesFolha)

                ' A row that fails validation contributes nothing, not even coparticipation.
                If ValidaLancamentoPlano(item, tabelaPlanoSaude, capacitacao) Then
                    Dim LancamentosPlano = AtualizarProvDescCoparticipacaoNoCalculo(capacitacao, item.Plano, mesFolha, local, item, numCapRH, NumRes).ToList()
                    descontosMes.AddRange(LancamentosPlano)

                    ' _Resultado is shared by all items, so once any earlier item or
                    ' coparticipation row failed, every later item appends the whole error report
                    ' again and contributes only its coparticipation entries.
                    If Not _Resultado.Sucesso Then
                        _Resultado.AddMensagem(RetornaRelatorioErros())
                    Else
                        Dim sePossuiLancamentoCop = LancamentosPlano.Count > 0
                        ' The shares are written when the plan is in force and either local is 0,
                        ' or this is a termination and no type 1 or type 3 record exists yet for
                        ' the month (PlanoCalculado 0).
                        If Not item.SePlanoVencido And (local = 0 OrElse (local = EnLocalCalculo.Rescisao And Not item.PlanoCalculado)) Then
                            ' Employee share is the band value times the percentage: 400 at 30
                            ' percent gives 120.
                            Lancamentos = SetarInfoPlanoSaudeDescontos(capacitacao.Empresa_CapRH, item.Plano, tabelaPlanoSaude.CodPst_psf, tabelaPlanoSaude.Num_psf, item.CodigoBeneficiario, mesFolha, CDec(tabelaPlanoSaude.ValorFaixa_psf), item.PercentualDesconto, 1, usuario, item.CodigoRubrica, CByte(local), quantidadeDiasFerias, 1, numCapRH, NumRes)
                            ' Company share takes the complementary percentage: 400 at 70 percent
                            ' gives 280. It is written first and whatever the percentage is.
                            LancamentosNaoCop = SetarInfoPlanoSaudeDescontos(capacitacao.Empresa_CapRH, item.Plano, tabelaPlanoSaude.CodPst_psf, tabelaPlanoSaude.Num_psf, item.CodigoBeneficiario, mesFolha, CDec(tabelaPlanoSaude.ValorFaixa_psf), (100 - item.PercentualDesconto), 3, usuario, item.CodigoRubricaEmpresa, CByte(local), quantidadeDiasFerias, 0, numCapRH, NumRes)
                            result = GerenciadorCalculoPlanoSaude.GravarPlanoSaudeDesconto(LancamentosNaoCop, mesFolha, mesFolha, False)
                            If result.Sucesso Then
                                descontosMes.Add(LancamentosNaoCop)
                            Else
                                _Resultado.AddMensagem(result.Mensagem)
                                _Resultado.Sucesso = False
                            End If

                            ' A beneficiary at 0 percent gets only the company share, which then
                            ' holds the full band value.
                            If item.PercentualDesconto > 0 Then
                                result = GerenciadorCalculoPlanoSaude.GravarPlanoSaudeDesconto(Lancamentos, mesFolha, mesFolha, False)
                                If result.Sucesso Then
                                    descontosMes.Add(Lancamentos)
                                Else
                                    _Resultado.Sucesso = False
                                End If
                            End If

                        ElseIf sePossuiLancamentoCop And (item.SePlanoVencido OrElse local = EnLocalCalculo.Rescisao) Then
                            ' An expired plan, or a termination, that has coparticipation gets a
                            ' zero-valued type 3 entry under the company rubric with no table or
                            ' band. This lets CalculaValoresPlanoSaude still emit a company total,
                            ' which then equals the plan's coparticipation sum.
                            LancamentosNaoCop = SetarInfoPlanoSaudeDescontos(capacitacao.Empresa_CapRH, item.Plano, 0, 0, item.CodigoBeneficiario, mesFolha, Decimal.Zero, 0, 3, usuario, item.CodigoRubricaEmpresa, CByte(local), quantidadeDiasFerias, 0, numCapRH, NumRes)
                            result = GerenciadorCalculoPlanoSaude.GravarPlanoSaudeDesconto(LancamentosNaoCop, mesFolha, mesFolha, False)
                            If result.Sucesso Then
                                descontosMes.Add(LancamentosNaoCop)
                            Else
                                _Resultado.AddMensagem(result.Mensagem)
                                _Resultado.Sucesso = False
                            End If
                        End If
                    End If

                End If
            Next

            ' When anything failed, the error text kept by GerPlanoSaudeDesconto is appended as
            ' well.
            If Not _Resultado.Sucesso Then
                _Resultado.AddMensagem(GerenciadorCalculoPlanoSaude.RetornarMsgErroVB6())
            End If

            Return descontosMes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Assigns payroll rubrics to the beneficiary's coparticipation records for the month and
    ''' returns them. Titular rows (CodDep_psb null) take the plan's type 3 rubric and dependent
    ''' rows the type 4 rubric. A row whose rubric is not configured is skipped, recorded under
    ''' error key 4 (the key also used for the company-rubric validation message) and fails
    ''' _Resultado.
    ''' </summary>
    Private Function AtualizarProvDescCoparticipacaoNoCalculo(capacitacao As CapacitacaoRHInfo, codigoPlano As Integer, mesFolha As DateTime, local As EnLocalCalculo, planoSaudeFuncionario As PlanoSaudeFuncionarioDTO, Optional numCapRH As Integer = 00, Optional NumRes As Integer = 00) As IEnumerable(Of PlanoSaudeDescontosInfo)
        Dim codProvDescPDTitular As Integer
        Dim codProvDescPDDependente As Integer
        Try

            Dim planosDescontos As New PlanoSaudeDescontos
            Dim GerenciadorCalculoPlanoSaude As GerPlanoSaudeDesconto = New GerPlanoSaudeDesconto
            Dim rubricas As New PlanoSaudeProvDesc
            Dim descontos As New PlanoSaudeDescontosInfo
            Dim PlanoDescontosFiltrado As New PlanoSaudeDescontos
            Dim lista As New List(Of PlanoSaudeDescontosInfo)
            Dim sql As String
            Dim dependente As New Pessoas
            Dim dependenteSelecionado As Integer

            ' The person named in error messages is the dependent when one is set, otherwise the
            ' titular; the rubric for each row is chosen from CodDep_psb instead.
            If Not IsNothing(planoSaudeFuncionario.Dependente) AndAlso planoSaudeFuncionario.Dependente > 0 Then
                dependenteSelecionado = planoSaudeFuncionario.Dependente
            Else
                dependenteSelecionado = capacitacao.CodPes_CapRH
            End If

            dependente.LoadByPrimaryKey(dependenteSelecionado)

            ' A vacation calculation charges no coparticipation and always returns the empty list.
            If local = EnLocalCalculo.Ferias Then
                Return lista
            End If

            planosDescontos = GerenciadorCalculoPlanoSaude.ConsultarCoparticipacaoFuncionario(planoSaudeFuncionario.CodigoBeneficiario, codigoPlano, mesFolha, local)

            If planosDescontos.RowCount > 0 Then
                ' Loads the plan's coparticipation rubric rows with Tipo_PlsPd in 3 or 4; when a
                ' type appears in several rows the last one read wins, and a missing type leaves
                ' its code at 0, which is checked for each row below.
                rubricas.Where.CodPls_PlsPd.Value = codigoPlano
                rubricas.Where.Tipo_PlsPd.Operator = WhereParameter.Operand.In_
                sql = Convert.ToString(3) & "," & Convert.ToString(4)
                rubricas.Where.Tipo_PlsPd.Value = sql
                rubricas.Query.Load("AND")

                If rubricas.RowCount > 0 Then
                    While Not rubricas.DefaultView.EOF
                        Select Case rubricas.Tipo_PlsPd
                            Case 3
                                codProvDescPDTitular = rubricas.CodProvDescPD_PlsPd
                            Case 4
                                codProvDescPDDependente = rubricas.CodProvDescPD_PlsPd
                        End Select
                        rubricas.DefaultView.MoveNext()
                    End While
                End If
                While Not planosDescontos.DefaultView.EOF
                    descontos = planosDescontos.GetInfoData()
                    ' A null CodDep_psb marks the titular's own record.
                    If planosDescontos.IsColumnNull("CodDep_psb") Then
                        If codProvDescPDTitular = 0 Then
                            AdicionaErroFuncionario(4, capacitacao, "Rubrica de co-participação não parametrizada para titular.", dependente.Nome_pes)
                            _ComErrors = True
                            _Resultado.Sucesso = False
                            planosDescontos.DefaultView.MoveNext()
                            Continue While

                        End If
                        descontos.CodProvDesc_psd = CShort(codProvDescPDTitular)
                    Else
                        If codProvDescPDDependente = 0 Then
                            AdicionaErroFuncionario(4, capacitacao, "Rubrica de co-participação não parametrizada para dependente.", dependente.Nome_pes)
                            _ComErrors = True
                            _Resultado.Sucesso = False
                            planosDescontos.DefaultView.MoveNext()
                            Continue While
                        End If
                        descontos.CodProvDesc_psd = CShort(codProvDescPDDependente)
                    End If
                    ' On a termination with both identifiers given, the record is tied to that
                    ' termination; CByte throws an OverflowException when NumRes is above 255.
                    If (local = EnLocalCalculo.Rescisao And numCapRH <> 0 And NumRes <> 0) Then
                        descontos.NumCapRHRes_psd = numCapRH
                        descontos.NumRes_psd = CByte(NumRes)
                    End If
                    ' Stamps the changing user and time on each record before it is returned.
                    descontos.UsrAlt_psd = UAUInfra.ContextoSeguranca.UsuarioUAU
                    descontos.DataAlt_psd = Now()
                    PlanoDescontosFiltrado.Alter(descontos)
                    lista.Add(descontos)
                    planosDescontos.DefaultView.MoveNext()
                End While
            End If
            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one discount record worth valor times percentual percent. When localCalculo is 1 the
    ''' amount is prorated as days of a 30-day month, and ArredN rounds it to two places. Example:
    ''' 400 at 30 percent is 120; with localCalculo 1 and 10 days it becomes 40, and with the 0 days
    ''' that the public entry points here pass it becomes 0.
    ''' </summary>
    Private Function SetarInfoPlanoSaudeDescontos(codEmp As Integer,
                                                  codPlano As Integer,
                                               codTabela As Integer,
                                               codFaixa As Integer,
                                               codBeneficiario As Integer,
                                               mesFolha As Date,
                                               valor As Decimal,
                                               percentual As Double,
                                               tipo As Integer,
                                               login As String,
                                               codProvDesc As Integer,
                                               localCalculo As Byte,
                                               quantidadeDiasFerias As Integer,
                                               dirf As Byte, Optional numCapRH As Integer = 00, Optional NumRes As Integer = 00) As PlanoSaudeDescontosInfo
        Try
            Dim descontoInfo As PlanoSaudeDescontosInfo = New PlanoSaudeDescontosInfo
            Dim GerenciadorCalculoPlanoSaude As GerPlanoSaudeDesconto = New GerPlanoSaudeDesconto
            Dim valordesconto As Double

            valordesconto = CDbl(valor) * (percentual / 100)

            If localCalculo = 1 Then valordesconto = (valordesconto / 30 * quantidadeDiasFerias)

            descontoInfo = GerenciadorCalculoPlanoSaude.SetarInfoPlanoSaudeDesconto(codPlano,
                                                            codBeneficiario,
                                                            0,
                                                            CStr(codProvDesc),
                                                            dirf,
                                                            tipo,
                                            login,
                                            localCalculo,
                                                            MetodosGerais.ArredN(valordesconto, 2), Nothing, mesFolha, codEmp, mesFolha, codTabela, codFaixa, numCapRH, NumRes)

            Return descontoInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Queries one row per beneficiary of the employee's plans, with the rubric columns for the
    ''' calculation kind. It then drops rows whose vigency has not begun and flags expired ones
    ''' through FiltroPlanoSaude. A codigoPlano above 0 restricts the query to that plan.
    ''' </summary>
    Protected Function RetornaPlanosFuncionario(numeroCapacitacao As Integer, mesFolha As Date, local As EnLocalCalculo, codigoPlano As Integer) As List(Of PlanoSaudeFuncionarioDTO)
        Try
            Dim strb As New StringBuilder
            Dim planosaude As New PlanoSaudeBeneficiarios
            Dim planosSaudeFuncionario As New List(Of PlanoSaudeFuncionarioDTO)

            With strb
                .AppendLine("SELECT Tabela.* FROM ( ")
                .AppendLine("	SELECT DISTINCT ")
                .AppendLine("		   PlanoSaudeBeneficiarios.CodPlano_psb AS Plano, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.CodFunc_psb AS Titular, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.CodDep_psb AS Dependente, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.Perc_psb AS PercentualDesconto, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.NumCapRh_psb AS Funcionario, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.Cod_psb AS CodigoBeneficiario, ")
                ' TipoEvento is 1 for the titular and 2 for a dependent.
                .AppendLine("		   CASE WHEN CodDep_psb IS NULL THEN 1 ELSE 2 END AS TipoEvento, ")
                .AppendLine("		   Titular.dtnasc_pes AS TitularNascimento, ")
                .AppendLine("		   Dependente.dtnasc_pes AS DependenteNascimento, ")
                ' PlanoCalculado is 1 when the LEFT JOIN further down finds a type 1 or type 3
                ' record for this beneficiary and plan in the month of mesFolha;
                ' RetornaLancamentosPlano uses it so a termination does not write the shares
                ' twice.
                .AppendLine("		   CASE WHEN PlanoSaudeDes.LocalCalculo_psd IS NULL THEN 0 ELSE 1 END AS PlanoCalculado, ")
                ' Vacation calculations read the CodProvDescFer columns and all others the
                ' CodProvDescPD columns. A dependent falls back to the titular rubric (Tipo_PlsPd
                ' 1) when no dependent rubric (Tipo_PlsPd 2) is set, and the company rubric comes
                ' from Tipo_PlsPd 5.
                If local = EnLocalCalculo.Ferias Then
                    .AppendLine("		   CASE WHEN CodDep_psb IS NOT NULL AND RubricaDep.CodProvDescFer_PlsPd IS NOT NULL  ")
                    .AppendLine("		   THEN RubricaDep.CodProvDescFer_PlsPd ")
                    .AppendLine("		   ELSE RubricaTit.CodProvDescFer_PlsPd ")
                    .AppendLine("		   END AS CodigoRubrica, ")
                    .AppendLine("		   RubricaEmp.CodProvDescFer_PlsPd AS CodigoRubricaEmpresa, ")
                Else
                    .AppendLine("		   CASE WHEN CodDep_psb IS NOT NULL AND RubricaDep.CodProvDescPD_PlsPd IS NOT NULL  ")
                    .AppendLine("		   THEN RubricaDep.CodProvDescPD_PlsPd ")
                    .AppendLine("		   ELSE RubricaTit.CodProvDescPD_PlsPd ")
                    .AppendLine("		   END AS CodigoRubrica, ")
                    .AppendLine("		   RubricaEmp.CodProvDescPD_PlsPd AS CodigoRubricaEmpresa, ")
                End If

                .AppendLine("		   PlanoSaudeBeneficiarios.DataInicio_psb AS InicioVigencia, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.DataTermino_psb AS TerminoVigencia, ")
                .AppendLine("		   PlanoSaudeBeneficiarios.MudarFaixa_psb AS MudarFaixa, ")
                .AppendLine("		   Plano.CalcFerias_pls AS SeCalculaFerias, ")
                ' SePlanoVencido always comes back 0 from SQL; FiltroPlanoSaude sets it
                ' afterwards.
                .AppendLine("          0 SePlanoVencido ")
                .AppendLine("	FROM   PlanoSaudeBeneficiarios        ")
                ' The inner joins drop beneficiaries whose employee has no CapRhEmpresa row or
                ' whose plan has no PlanoSaudeEmpresa row; DISTINCT collapses the identical rows
                ' that several matches in those tables would produce.
                .AppendLine("		   INNER JOIN CapRhEmpresa ON PlanoSaudeBeneficiarios.NumCapRh_psb = CapRHEmpresa.NumCapRh_CapEmp ")
                .AppendLine("		   INNER JOIN CapacitacaoRH ON CapacitacaoRH.Num_CapRH = PlanoSaudeBeneficiarios.NumCapRh_psb ")
                .AppendLine("		   INNER JOIN Pessoas AS Titular ON Titular.cod_pes = CapacitacaoRH.CodPes_CapRH ")
                .AppendLine("		   INNER JOIN PlanoSaude AS Plano ON Cod_pls = PlanoSaudeBeneficiarios.CodPlano_psb  ")
                .AppendLine("          INNER JOIN PlanoSaudeEmpresa ON PlanoSaudeEmpresa.Codpls_PlsEmp = Plano.Cod_pls")
                .AppendLine("		   LEFT  JOIN PlanoSaudeProvDesc AS RubricaTit ON  RubricaTit.CodPls_PlsPd = PlanoSaudeBeneficiarios.CodPlano_psb AND RubricaTit.Tipo_PlsPd = 1 ")
                .AppendLine("		   LEFT  JOIN Pessoas AS Dependente ON CodDep_psb = Dependente.cod_pes  ")
                .AppendLine("		   LEFT  JOIN PlanoSaudeProvDesc    AS RubricaDep ON  RubricaDep.CodPls_PlsPd = PlanoSaudeBeneficiarios.CodPlano_psb AND RubricaDep.Tipo_PlsPd = 2 ")
                .AppendLine("          LEFT  JOIN PlanoSaudeProvDesc    AS RubricaEmp ON  RubricaEmp.CodPls_PlsPd = PlanoSaudeBeneficiarios.CodPlano_psb AND RubricaEmp.Tipo_PlsPd = 5")
                .AppendLine("         LEFT  JOIN PlanoSaudeDescontos   AS PlanoSaudeDes ON  PlanoSaudeBeneficiarios.Cod_psb = PlanoSaudeDes.CodBen_psd AND 
                                             PlanoSaudeBeneficiarios.CodPlano_psb = PlanoSaudeDes.CodPlano_psd AND PlanoSaudeDes.Tipo_psd IN (1,3) AND
                                             PlanoSaudeDes.MesFolha_psd = " & MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesFolha), False))
                .AppendLine(") AS Tabela ")
                ' Both filters act on the derived table and are integers formatted into the query
                ' text.
                .AppendLine(String.Format("WHERE Tabela.Funcionario = {0}  ", numeroCapacitacao))
                If codigoPlano > 0 Then
                    .AppendLine(String.Format("AND Tabela.Plano = {0}  ", codigoPlano))
                End If
            End With

            Dim resultadoQuery = planosaude.ToList(Of PlanoSaudeFuncionarioDTO)(strb.ToString)
            ' The RemoveAll predicate both removes rows and marks the expiry of the rows it keeps.
            resultadoQuery.RemoveAll(Function(obj) FiltroPlanoSaude(obj, mesFolha))
            Return resultadoQuery
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For an active plan, checks in a fixed order that a band exists, that its value is not zero,
    ''' that the employee rubric is active and that the company rubric is active. It stops at the
    ''' first failure, which becomes message type 1 to 4 and fails _Resultado. Expired plans skip
    ''' every check and pass, since they never get band-priced entries.
    ''' </summary>
    Private Function ValidaLancamentoPlano(item As PlanoSaudeFuncionarioDTO, tabela As PlanoSaudeFaixas, capacitacao As CapacitacaoRHInfo) As Boolean
        Try
            If Not item.SePlanoVencido Then
                If tabela.RowCount = 00 Then
                    _Resultado.AddMensagem(MontaMensagemErroValidacao(capacitacao, item, 1))
                    _ComErrors = True
                    _Resultado.Sucesso = False
                    Return False
                End If
                If tabela.ValorFaixa_psf = 00 Then
                    _Resultado.AddMensagem(MontaMensagemErroValidacao(capacitacao, item, 2))
                    _ComErrors = True
                    _Resultado.Sucesso = False
                    Return False
                End If

                If Not ProvDescAtivo(item.CodigoRubrica, item.Funcionario) Then
                    _Resultado.AddMensagem(MontaMensagemErroValidacao(capacitacao, item, 3))
                    _ComErrors = True
                    _Resultado.Sucesso = False
                    Return False
                End If

                If Not ProvDescAtivoEmpresa(item.CodigoRubricaEmpresa) Then
                    _Resultado.AddMensagem(MontaMensagemErroValidacao(capacitacao, item, 4))
                    _ComErrors = True
                    _Resultado.Sucesso = False
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True to remove a row whose vigency starts after the first day of the month: a plan
    ''' starting 15 March is left out for March and counted from April. A row whose end lies before
    ''' that first day stays but is marked expired: ending 10 March, it is active in March and
    ''' expired in April. DateTime.MinValue means no end date.
    ''' </summary>
    Private Function FiltroPlanoSaude(obj As PlanoSaudeFuncionarioDTO, mesFolha As Date) As Boolean
        If mesFolha.CompareTo(obj.InicioVigencia) < 00 Then
            Return True
        End If
        If obj.TerminoVigencia <> DateTime.MinValue Then
            If mesFolha.CompareTo(obj.TerminoVigencia) = 1 Then
                obj.SePlanoVencido = True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' True when the employee rubric is active for the current _Empresa and the given employee.
    ''' </summary>
    Private Function ProvDescAtivo(codigoRubrica As Integer, funcionario As Integer) As Boolean
        Try
            Dim provDesc As GerProventoDesconto = New GerProventoDesconto()
            ' Results are cached per instance by rubric code, _Empresa and funcionario, apart
            ' from ProvDescAtivoEmpresa.
            Dim chave As String = String.Format("F|{0}|{1}|{2}", codigoRubrica, _Empresa, funcionario)
            If Not _Rubricas.ContainsKey(chave) Then
                Dim ativa = provDesc.ExisteProvDescAtivo(codigoRubrica, _Empresa, funcionario)
                _Rubricas.Add(chave, CBool(ativa))
            End If
            Return _Rubricas(chave)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the employee's company assignment for the date when one exists, otherwise the company
    ''' and site stored on the employee record.
    ''' </summary>
    Private Sub PreencheEmpresaObraFuncionario(capacitacao As CapacitacaoRH, mesfolha As Date)
        Try
            Dim gerCap = New GerCapacitacao
            Dim empCaprh As CapRhEmpresa = gerCap.ConsultarCapRHEmpresaDoFuncionario(capacitacao.Num_CapRH, mesfolha)

            If empCaprh.RowCount = 0 Then
                _Empresa = capacitacao.Empresa_CapRH
                _Obra = capacitacao.Obra_CapRH

            Else

                _Empresa = empCaprh.Empresa_CapEmp
                _Obra = empCaprh.Obra_CapEmp
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the text for validation error tipoErro 1 to 4, records it in the report and returns
    ''' it as one formatted line. The beneficiary is the dependent when one is set, else the
    ''' titular; if that person cannot be loaded, nothing is recorded and an empty string is
    ''' returned.
    ''' </summary>
    Private Function MontaMensagemErroValidacao(capacitacao As CapacitacaoRHInfo, item As PlanoSaudeFuncionarioDTO, tipoErro As Byte) As String
        Try
            Dim dependente As New Pessoas
            Dim dependenteSelecionado As Integer
            Dim mensagem As String = ""
            Dim stb As New StringBuilder

            If Not IsNothing(item.Dependente) AndAlso item.Dependente > 0 Then
                dependenteSelecionado = item.Dependente
            Else
                dependenteSelecionado = capacitacao.CodPes_CapRH
            End If

            dependente.LoadByPrimaryKey(dependenteSelecionado)

            If dependente.RowCount = 0 Then Return ""

            Select Case tipoErro
                Case 1
                    mensagem = "Não encontrada faixa etária vigente no mês para o beneficiário"

                Case 2
                    mensagem = "Valor registrado para o mês na faixa etária está zerado para o beneficiário"

                Case 3
                    ' For types 3 and 4, a rubric code of 0 means none is configured; any other
                    ' code means it is inactive or not registered.
                    mensagem = CStr(IIf(item.CodigoRubrica = 0, "Não existe rubrica cadastrada para o beneficiário no plano de saúde", String.Format("A rubrica com o código {0} se encontra inativa ou não cadastrada para o beneficiário no plano de saúde.", item.CodigoRubrica)))
                Case 4
                    mensagem = CStr(IIf(item.CodigoRubricaEmpresa = 0, "Não existe rubrica cadastrada para a empresa no plano de saúde", String.Format("A rubrica com o código {0} se encontra inativa ou não cadastrada para a empresa no plano de saúde.", item.CodigoRubricaEmpresa)))
            End Select

            ' The returned text holds only this error, while the report keeps every error.
            Dim f = AdicionaErroFuncionario(tipoErro, capacitacao, mensagem, dependente.Nome_pes)
            stb.AppendLine(String.Format(" {0} -|{1} -|{2} -|{3} ", f.CodigoFuncionario, f.Beneficiario, f.EmpresaObra, f.Mensagem))

            Return stb.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Records an error under key tipoErro, naming the titular loaded by CodPes_CapRH and building
    ''' EmpresaObra from the current _Empresa and _Obra, as in "5 -|site". Returns the structure to
    ''' the caller for formatting.
    ''' </summary>
    Private Function AdicionaErroFuncionario(tipoErro As Byte, capacitacao As CapacitacaoRHInfo, motivo As String, beneficiario As String) As ErroFuncionario
        Dim erro As ErroFuncionario
        erro = New ErroFuncionario
        Dim pess As New Pessoas
        pess.LoadByPrimaryKey(capacitacao.CodPes_CapRH)

        erro.CodigoFuncionario = capacitacao.Num_CapRH
        ' Filled here, but neither report format in this class prints it.
        erro.Funcionario = pess.Cod_pes & " - " & pess.Nome_pes
        erro.Mensagem = motivo
        erro.Beneficiario = beneficiario
        erro.EmpresaObra = _Empresa & " -|" & _Obra

        If IsNothing(_RelatorioErros) Then
            _RelatorioErros = New Dictionary(Of Integer, List(Of ErroFuncionario))
        End If

        If Not _RelatorioErros.ContainsKey(tipoErro) Then
            _RelatorioErros.Add(tipoErro, New List(Of ErroFuncionario))
        End If

        _RelatorioErros(tipoErro).Add(erro)
        Return erro
    End Function

    Private Function ProvDescAtivoEmpresa(codigoRubrica As Integer) As Boolean
        Try
            Dim provDesc As GerProventoDesconto = New GerProventoDesconto()
            ' Results are cached per instance by rubric code and _Empresa, apart from
            ' ProvDescAtivo.
            Dim chave As String = String.Format("E|{0}|{1}", codigoRubrica, _Empresa)
            If Not _Rubricas.ContainsKey(chave) Then
                Dim ativa = provDesc.ExisteProvDescAtivoEmpresa(codigoRubrica, _Empresa)
                _Rubricas.Add(chave, CBool(ativa))
            End If
            Return _Rubricas(chave)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Nothing until the first calculation; afterwards, the outcome and messages of the latest one.
    ''' </summary>
    Public ReadOnly Property ResultadoCalculo As ResultadoExecucao
        Get
            Return _Resultado
        End Get

    End Property

    ''' <summary>
    ''' The name is loaded again whenever the codigo differs from the last one loaded.
    ''' </summary>
    Public ReadOnly Property NomeFuncionario(codigo As Integer) As String
        Get
            ' An empty name also forces a reload, so a code whose name comes back empty is queried
            ' again on every read.
            If String.IsNullOrEmpty(_NomeFuncionario) OrElse _CodigoNomeFuncionario <> codigo Then
                Dim gerFunc As GerCapacitacao = New GerCapacitacao()
                _NomeFuncionario = gerFunc.RetornaNomeFuncionario(codigo)
                _CodigoNomeFuncionario = codigo
            End If

            Return _NomeFuncionario
        End Get
    End Property

End Class
