' Manages the daily log entries of a piece of equipment: it loads entries with the patrimony,
' equipment and operator data joined in, saves them after permission and field checks, and deletes
' them after a permission check. Entries for one equipment number are numbered 1, 2, 3… and the
' next number is always the current MAX plus one. The departure odometer reading of each entry is
' tied to the arrival reading of the entry before it. GravarDados runs the checks, then
' PreencherGravacaoDados, then the insert or update. GerarProximoHodometroInicial suggests a
' starting reading for a new entry.
Imports System

''' <summary>
''' ComClass exposes the class and its public members to COM clients, using the implicit
''' parameterless constructor.
''' </summary>
<ComClass()>
Public Class GerDiarioEquipamento
    ''' <summary>
    ''' Loads through the repository object and returns it still holding the rows, and callers read
    ''' the current row with GetInfoData. With numeroSequencia 0 or below there is no sequence
    ''' filter, so every entry of the equipment is loaded.
    ''' </summary>
    Public Function ConsultarDadosPorCodigoESequencia(ByVal codigo As Integer, ByVal numeroSequencia As Integer) As UAU.Repositorio.DiarioEquipamento
        Try
            Dim oDados As New UAU.Repositorio.DiarioEquipamento
            MontarRelacionamentos(oDados)
            With oDados
                If numeroSequencia > 0 Then .Where.NumSeq_DiaEqu.Value = numeroSequencia
                .Where.NumPatEqu_DiaEqu.Value = codigo
                .Query.Load()
            End With
            Return oDados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the entries of one equipment whose departure falls in a whole-day range. An operador
    ''' of -1 or below loads all operators, while 0 still filters on operator 0.
    ''' </summary>
    Public Function ConsultarDadosPorCodigoEPeriodo(ByVal codigo As Integer, ByVal periodoDe As Date, ByVal periodoAte As Date, ByVal operador As Integer) As UAU.Repositorio.DiarioEquipamento
        Try
            Dim oDados As New UAU.Repositorio.DiarioEquipamento
            MontarRelacionamentos(oDados)
            With oDados
                ' CDate(Nothing) is Date.MinValue, so an unset bound on either side drops the date
                ' filter entirely rather than leaving the range open on one side.
                If Not periodoDe = CDate(Nothing) AndAlso Not periodoAte = CDate(Nothing) Then
                    .Where.DataSaida_DiaEqu.Operator = DAL.WhereParameter.Operand.Ge
                    .Where.DataSaida_DiaEqu.Value = periodoDe
                    ' TearOff adds a second condition on the same column, so together with the one
                    ' above the filter reads DataSaida >= periodoDe AND DataSaida < periodoAte + 1
                    ' day.
                    With .Where.TearOff.DataSaida_DiaEqu
                        .Operator = DAL.WhereParameter.Operand.LessThan
                        ' The upper bound is moved one day forward so entries later on the last
                        ' day still count. For example, periodoAte on the 10th keeps entries
                        ' before the 11th at 00:00.
                        .Value = periodoAte.AddDays(1)
                    End With
                End If

                If operador > -1 Then .Where.CodOperador_DiaEqu.Value = operador
                .Where.NumPatEqu_DiaEqu.Value = codigo
                .Query.Load()
            End With
            Return oDados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Must run before any Where or Load on the same object, because it sets the selected columns
    ''' and joins that the query builds on. The joins are inner joins, so an entry with no matching
    ''' patrimony, equipment or person row is left out of every result.
    ''' </summary>
    Private Sub MontarRelacionamentos(ByVal oDados As UAU.Repositorio.DiarioEquipamento)
        Try
            With oDados
                .Query.AddResultExpression("Patrimonio.*,Equipamento.*, Operador.Nome_pes as NomeOperador")
                .Joins.Add("Patrimonio", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Patrimonio").NumPatEqu_DiaEqu.JoinColumn = "Num_Pat"
                .Joins.Add("Equipamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Equipamento").NumPatEqu_DiaEqu.JoinColumn = "NumPat_Equ"
                ' The person table joins under the alias "Operador", which the result expression
                ' above and the join lookup below both use to expose Nome_pes as NomeOperador.
                .Joins.Add("Pessoas", "Operador", DAL.JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("Operador").CodOperador_DiaEqu.JoinColumn = "Cod_pes"
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each write uses its own repository object, which the Using block disposes of even when
    ''' Insert throws.
    ''' </summary>
    Private Sub InserirDados(ByVal infoDados As UAU.Repositorio.DiarioEquipamentoInfo)
        Try
            Using oDadosAcess As New UAU.Repositorio.DiarioEquipamento()
                Call oDadosAcess.Insert(infoDados)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alter takes the whole info object, so the audit and null fields set by
    ''' PreencherGravacaoDados go to the update too.
    ''' </summary>
    Private Sub AlterarDados(ByVal infoDados As UAU.Repositorio.DiarioEquipamentoInfo)
        Try
            Using oDadosAcess As New UAU.Repositorio.DiarioEquipamento()
                Call oDadosAcess.Alter(infoDados)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Steps run in order: field and permission checks, the check against the previous odometer
    ''' reading, filling of defaults and stamps, and then an insert or an update. Any failing step
    ''' returns its messages and nothing is written. For a new entry the assigned sequence is passed
    ''' back through infoDados, which is ByRef, and is also added as a message.
    ''' </summary>
    Public Function GravarDados(ByRef infoDados As UAU.Repositorio.DiarioEquipamentoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim oRet As New ResultadoExecucao
            Dim novoRegistro As Boolean = False

            ' New-entry status has to be read here, because PreencherGravacaoDados gives a zero
            ' sequence a number, and after that this test would no longer see 0.
            If infoDados.NumSeq_DiaEqu = 0 Then novoRegistro = True

            oRet = ValidarGravacaoDados(infoDados, usuarioLogado, novoRegistro)

            If oRet.Sucesso Then
                ' This runs while a new entry still has sequence 0, which makes
                ' ValidarDadosHodometroInicialAnterior compare it with the equipment's last entry.
                oRet = ValidarDadosHodometroInicialAnterior(infoDados, usuarioLogado)
                If Not oRet.Sucesso Then Return oRet
                ' The result of filling replaces the validation result, so on the insert path oRet
                ' is the object returned by PreencherGravacaoDados.
                oRet = PreencherGravacaoDados(infoDados, usuarioLogado)

                If novoRegistro Then
                    ' The number is computed again just before the insert, as MAX(NumSeq) + 1 for
                    ' this equipment. For example, if entries 1 to 4 exist the new entry becomes
                    ' 5.
                    infoDados.NumSeq_DiaEqu = GerarProximoCodigo(infoDados.NumPatEqu_DiaEqu)
                    InserirDados(infoDados)
                    oRet.AddMensagem(infoDados.NumSeq_DiaEqu)
                Else
                    ' Only updates are checked against the stored row, since a new entry has no
                    ' stored row yet and no later entry.
                    oRet = ValidarDadosChegada(infoDados)
                    If oRet.Sucesso Then AlterarDados(infoDados)
                End If
            End If

            Return oRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletion needs only the Exclusao permission on PTAPONTAMENTODIARIO. When the permission is
    ''' missing, its message is returned and Delete is not called.
    ''' </summary>
    Public Function ExcluirDados(ByVal codigo As Integer, ByVal numeroSequencia As Integer, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim oRet As New ResultadoExecucao
            oRet.Sucesso = False

            oRet = ValidarExclusaoDados(usuarioLogado)

            If oRet.Sucesso Then
                Using oDadosAcess As New UAU.Repositorio.DiarioEquipamento()
                    Call oDadosAcess.Delete(codigo, numeroSequencia)
                End Using
            End If

            Return oRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns "empty" values sent by the caller into database NULLs, and stamps approval and audit
    ''' fields with the logged user and the current time. It only throws; it never adds a message to
    ''' the result.
    ''' </summary>
    Private Function PreencherGravacaoDados(ByVal infoDados As UAU.Repositorio.DiarioEquipamentoInfo, usuarioLogado As String) As ResultadoExecucao
        Dim oRet As New ResultadoExecucao
        Try
            'atribuindo o valor null para os campos padrões que estão sendo enviados incorretos
            If infoDados.DataRetorno_DiaEqu.Equals(Date.MinValue) OrElse CDate(infoDados.DataRetorno_DiaEqu) = #12:00:00 AM# Then infoDados.SetColumnNull(infoDados.ColumnNames.DataRetorno_DiaEqu)
            ' An arrival reading of 0 counts as not entered and is saved as NULL, matching the
            ' checks in ValidarGravacaoDados that treat 0 as missing.
            If infoDados.HorimetroRetorno_DiaEqu = 0 Then infoDados.SetColumnNull(infoDados.ColumnNames.HorimetroRetorno_DiaEqu)
            If infoDados.Destino_DiaEqu = "" Then infoDados.SetColumnNull(infoDados.ColumnNames.Destino_DiaEqu)

            ' Approving stamps the current user and time each time the entry is saved while the
            ' flag is set. Clearing the flag also clears both stamps.
            If infoDados.AprovDesap_DiaEqu Then
                infoDados.UsrAprov_DiaEqu = usuarioLogado
                infoDados.DataAprov_DiaEqu = Date.Now
            Else
                'ajusta os campos de aprovação do diário
                infoDados.SetColumnNull(infoDados.ColumnNames.UsrAprov_DiaEqu)
                infoDados.SetColumnNull(infoDados.ColumnNames.DataAprov_DiaEqu)
            End If

            'se a sequencial estiver nulo, considera como nova inclusão
            If infoDados.NumSeq_DiaEqu = 0 Then
                infoDados.NumSeq_DiaEqu = GerarProximoCodigo(infoDados.NumPatEqu_DiaEqu)
                infoDados.UsrCad_DiaEqu = usuarioLogado
                infoDados.DataCad_DiaEqu = Date.Now
            Else
                infoDados.UsrAlt_DiaEqu = usuarioLogado
                infoDados.DataAlt_DiaEqu = Date.Now
            End If

        Catch ex As Exception
            Throw
        End Try
        Return oRet
    End Function

    ''' <summary>
    ''' The permission asked for on PTAPONTAMENTODIARIO depends on inclusao: Inclusao for new
    ''' entries and Alteracao otherwise. The required fields are checked in an ElseIf chain, so only
    ''' the first missing field is reported. The cross-field checks on arrival run only when all of
    ''' those pass.
    ''' </summary>
    Public Function ValidarGravacaoDados(ByVal infoDados As UAU.Repositorio.DiarioEquipamentoInfo, usuarioLogado As String, inclusao As Boolean) As ResultadoExecucao
        Try
            Dim oRet As New ResultadoExecucao
            Dim validadorPermissao As New Seguranca.ValidadePermissao
            Dim cls As New GerPermissoes
            oRet.Sucesso = True

            validadorPermissao = cls.UsuarioPossuiPermissao(usuarioLogado, "PTAPONTAMENTODIARIO", If(inclusao = True, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))

            If validadorPermissao.TemPermissao Then
                ' The cleaned text is written back into infoDados before the emptiness checks, so
                ' the checks see the text as it will be saved.
                infoDados.Origem_DiaEqu = MetodosGerais.TrocarCaracteresEspeciais(infoDados.Origem_DiaEqu)
                If Not String.IsNullOrEmpty(infoDados.Destino_DiaEqu) Then infoDados.Destino_DiaEqu = MetodosGerais.TrocarCaracteresEspeciais(infoDados.Destino_DiaEqu)
                infoDados.DescServ_DiaEqu = MetodosGerais.TrocarCaracteresEspeciais(infoDados.DescServ_DiaEqu)

                If infoDados.NumPatEqu_DiaEqu = 0 Then
                    oRet.AddMensagem("O veículo ou equipamento deve ser informado. Verifique!")
                    oRet.Sucesso = False
                ElseIf infoDados.DataSaida_DiaEqu.Equals(Date.MinValue) OrElse CDate(infoDados.DataSaida_DiaEqu) = #12:00:00 AM# Then
                    oRet.AddMensagem("A data de saída deve ser informada. Verifique!")
                    oRet.Sucesso = False
                ElseIf infoDados.IsColumnNull("HorimetroSaida_DiaEqu") OrElse (infoDados.HorimetroSaida_DiaEqu = 0 AndAlso infoDados.NumSeq_DiaEqu > 1) Then
                    oRet.AddMensagem("O KM/hodômetro de saída deve ser informado. Verifique!")
                    oRet.Sucesso = False
                ElseIf String.IsNullOrEmpty(infoDados.Origem_DiaEqu) OrElse infoDados.Origem_DiaEqu = "" Then
                    oRet.AddMensagem("A origem do serviço deve ser informada. Verifique!")
                    oRet.Sucesso = False
                ElseIf String.IsNullOrEmpty(infoDados.DescServ_DiaEqu) OrElse infoDados.DescServ_DiaEqu = "" Then
                    oRet.AddMensagem("A descrição do serviço deve ser informada. Verifique!")
                    oRet.Sucesso = False
                ElseIf infoDados.IsColumnNull("CodOperador_DiaEqu") Then
                    oRet.AddMensagem("O código do motorista/operador deve ser informado. Verifique!")
                    oRet.Sucesso = False
                ElseIf infoDados.IsColumnNull("EmpObrLotacao_DiaEqu") Then
                    oRet.AddMensagem("A empresa de lotação deve ser informada. Verifique!")
                    oRet.Sucesso = False
                ElseIf infoDados.IsColumnNull("CodObrLotacao_DiaEqu") Then
                    oRet.AddMensagem("A obra de lotação deve ser informada. Verifique!")
                    oRet.Sucesso = False
                End If

                ' Once an arrival date is given, it must not come before the departure and an
                ' arrival reading must exist. For example, leaving on the 10th and arriving on the
                ' 9th fails.
                If oRet.Sucesso And (Not infoDados.DataRetorno_DiaEqu.Equals(Date.MinValue) AndAlso CDate(infoDados.DataRetorno_DiaEqu) <> #12:00:00 AM#) Then
                    If infoDados.DataSaida_DiaEqu > infoDados.DataRetorno_DiaEqu Then
                        oRet.AddMensagem("Data de saída '" & infoDados.DataSaida_DiaEqu.ToString() & "' maior que a data de chegada '" & infoDados.DataRetorno_DiaEqu.ToString() & "'.")
                        oRet.Sucesso = False
                    End If

                    If oRet.Sucesso Then
                        If infoDados.IsColumnNull("HorimetroRetorno_DiaEqu") OrElse infoDados.HorimetroRetorno_DiaEqu = 0 Then
                            oRet.AddMensagem("O KM/hodômetro de chegada deve ser informado. Verifique!")
                            oRet.Sucesso = False
                        End If
                    End If
                End If

                ' The reverse rule: once an arrival reading is given, the departure reading must
                ' not exceed it and an arrival date must exist. Together with the block above,
                ' this makes the arrival date and the arrival reading required as a pair.
                If oRet.Sucesso And (Not infoDados.IsColumnNull("HorimetroRetorno_DiaEqu") AndAlso infoDados.HorimetroRetorno_DiaEqu <> 0) Then
                    ' Equal readings pass, e.g. 1500 out and 1500 in.
                    If infoDados.HorimetroSaida_DiaEqu > infoDados.HorimetroRetorno_DiaEqu Then
                        oRet.AddMensagem("KM/hodômetro de saída '" & infoDados.HorimetroSaida_DiaEqu.ToString() & "' maior que a KM/hodômetro de chegada '" & infoDados.HorimetroRetorno_DiaEqu.ToString() & "'.")
                        oRet.Sucesso = False
                    End If

                    If oRet.Sucesso Then
                        If infoDados.DataRetorno_DiaEqu.Equals(Date.MinValue) OrElse CDate(infoDados.DataRetorno_DiaEqu) = #12:00:00 AM# Then
                            oRet.AddMensagem("A data de chegada deve ser informada. Verifique!")
                            oRet.Sucesso = False
                        End If
                    End If
                End If
            Else
                ' On a missing permission, no field is checked and the validator's own message is
                ' the only one returned.
                oRet.AddMensagem(validadorPermissao.MensValidacao)
                oRet.Sucesso = False
                Return oRet
            End If

            Return oRet

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reports success only when the user has the Exclusao permission; otherwise it returns the
    ''' validator's message.
    ''' </summary>
    Public Function ValidarExclusaoDados(usuarioLogado As String) As ResultadoExecucao
        Try
            Dim oRet As New ResultadoExecucao
            Dim validadorPermissao As New Seguranca.ValidadePermissao
            Dim cls As New GerPermissoes
            oRet.Sucesso = False

            validadorPermissao = cls.UsuarioPossuiPermissao(usuarioLogado, "PTAPONTAMENTODIARIO", EnumPermissaoUAU.Exclusao)
            If validadorPermissao.TemPermissao Then
                oRet.Sucesso = True
            Else
                oRet.AddMensagem(validadorPermissao.MensValidacao)
                oRet.Sucesso = False
            End If

            Return oRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Suggests a starting reading equal to the arrival reading of the entry before
    ''' numeroSequencia. For example, with numeroSequencia 5 and entry 4 arriving at 1500, the
    ''' result is 1500. It needs the Alteracao permission and a sequence above 1, and otherwise
    ''' returns 0. mensagemRetorno is set only when the previous entry has no arrival reading.
    ''' </summary>
    Private Function ValidarDadosHodometroInicial(ByVal codigo As Integer, ByVal numeroSequencia As Integer, usuarioLogado As String, ByRef mensagemRetorno As String) As Double
        Try
            Dim infoDados As New UAU.Repositorio.DiarioEquipamentoInfo
            Dim validadorPermissao As New Seguranca.ValidadePermissao
            Dim cls As New GerPermissoes
            validadorPermissao = cls.UsuarioPossuiPermissao(usuarioLogado, "PTAPONTAMENTODIARIO", EnumPermissaoUAU.Alteracao)
            infoDados.HorimetroSaida_DiaEqu = 0
            If validadorPermissao.TemPermissao AndAlso numeroSequencia > 1 Then
                infoDados = ConsultarDadosPorCodigoESequencia(codigo, numeroSequencia - 1).GetInfoData
                ' A NumSeq of 0 on the loaded row means no previous entry was found.
                If infoDados.NumSeq_DiaEqu <> 0 Then
                    If Not infoDados.IsColumnNull("HorimetroRetorno_DiaEqu") Then
                        infoDados.HorimetroSaida_DiaEqu = infoDados.HorimetroRetorno_DiaEqu
                    Else
                        mensagemRetorno = "O registro anterior do diário do veículo/equipamento se encontra com o campo KM - chegada não preenchido. Verifique!"
                    End If
                End If
            End If
            Return infoDados.HorimetroSaida_DiaEqu
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rejects a departure reading lower than the previous entry's arrival reading. For example, a
    ''' departure of 1400 after an arrival of 1500 fails, while 1500 passes.
    ''' </summary>
    Private Function ValidarDadosHodometroInicialAnterior(infoDados As UAU.Repositorio.DiarioEquipamentoInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim oRet As New ResultadoExecucao
            Dim msg As String = String.Empty
            oRet.Sucesso = True
            ' A new entry (sequence 0) follows the equipment's last one, as GerarProximoHodometroInicial reads it;
            ' the first entry has no previous one (sequence 0 would read all the entries).
            Dim sequenciaAnterior As Integer = If(infoDados.NumSeq_DiaEqu = 0, GerarProximoCodigo(infoDados.NumPatEqu_DiaEqu), infoDados.NumSeq_DiaEqu) - 1
            Dim infoDadosAnterior As UAU.Repositorio.DiarioEquipamentoInfo = ConsultarDadosPorCodigoESequencia(infoDados.NumPatEqu_DiaEqu, sequenciaAnterior).GetInfoData
            ' When sequenciaAnterior is 0 the lookup still runs but its row is ignored. A previous
            ' entry with no arrival reading imposes no lower bound.
            If sequenciaAnterior > 0 AndAlso Not infoDadosAnterior.IsColumnNull("HorimetroRetorno_DiaEqu") Then
                If infoDados.HorimetroSaida_DiaEqu < infoDadosAnterior.HorimetroRetorno_DiaEqu Then
                    oRet.AddMensagem("O valor do hodômetro de saída do diário do veículo/equipamento é menor que o valor do hodômetro final do registro anterior. Verifique!")
                    oRet.Sucesso = False
                End If
            End If
            Return oRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reloads the stored version of the entry, so changes to the arrival fields are judged against
    ''' what is saved and not against what the caller sent.
    ''' </summary>
    Private Function ValidarDadosChegada(infoDados As UAU.Repositorio.DiarioEquipamentoInfo) As ResultadoExecucao
        Try
            Dim oRet As New ResultadoExecucao
            oRet.Sucesso = True
            Dim infoDadosSalvo As UAU.Repositorio.DiarioEquipamentoInfo = ConsultarDadosPorCodigoESequencia(infoDados.NumPatEqu_DiaEqu, infoDados.NumSeq_DiaEqu).GetInfoData
            If Not infoDadosSalvo.IsColumnNull("HorimetroRetorno_DiaEqu") Then
                ' A changed or removed arrival date or arrival reading is blocked once the next sequence
                ' exists, because that entry's proposed starting reading was copied from this
                ' arrival. An entry saved without an arrival reading can still be edited
                ' freely.
                If infoDados.IsColumnNull("DataRetorno_DiaEqu") OrElse infoDados.IsColumnNull("HorimetroRetorno_DiaEqu") OrElse infoDados.DataRetorno_DiaEqu <> infoDadosSalvo.DataRetorno_DiaEqu OrElse infoDadosSalvo.HorimetroRetorno_DiaEqu <> infoDados.HorimetroRetorno_DiaEqu Then
                    'retorno alterado, verificar se existe registro posterior
                    infoDados = ConsultarDadosPorCodigoESequencia(infoDados.NumPatEqu_DiaEqu, infoDados.NumSeq_DiaEqu + 1).GetInfoData
                    ' A nonzero sequence on the loaded row means entry N + 1 exists, so the
                    ' arrival change is refused.
                    If infoDados.NumSeq_DiaEqu <> 0 Then
                        oRet.AddMensagem("Existe registro de diário do veículo/equipamento posterior ao mesmo. Verifique!")
                        oRet.Sucesso = False
                    End If
                End If
            End If
            Return oRet
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns MAX(NumSeq) + 1 for the equipment, or 1 when it has no entries yet, because MAX over
    ''' no rows gives DBNull. For example, a stored maximum of 7 gives 8.
    ''' </summary>
    Public Function GerarProximoCodigo(ByVal codigo As Integer) As Integer
        Try
            Dim oDados As New UAU.Repositorio.DiarioEquipamento
            Dim novoCodigo As Integer = 0
            With oDados
                .Aggregate.NumSeq_DiaEqu.Function = DAL.AggregateParameter.Func.Max
                .Aggregate.NumSeq_DiaEqu.Alias = "ProximoCodigo"
                .Where.NumPatEqu_DiaEqu.Value = codigo
                .Query.Load()
                If TypeOf .GetColumn("ProximoCodigo") Is DBNull Then
                    novoCodigo = 1
                Else
                    ' The aggregate comes back as an object and is converted through its string
                    ' form before the increment.
                    novoCodigo = Integer.Parse(.GetColumn("ProximoCodigo")) + 1
                End If
            End With
            Return novoCodigo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Suggests the departure reading for the next new entry of an equipment. When it has no
    ''' entries, the next sequence is 1 and the function falls through to the Double default of 0.
    ''' Otherwise it returns the last entry's arrival reading, as worked out by
    ''' ValidarDadosHodometroInicial.
    ''' </summary>
    Public Function GerarProximoHodometroInicial(ByVal codigo As Integer, usuarioLogado As String, ByRef mensagemRetorno As String) As Double
        Try
            Dim infoDados As New UAU.Repositorio.DiarioEquipamentoInfo
            infoDados.HorimetroSaida_DiaEqu = 0
            infoDados.NumSeq_DiaEqu = GerarProximoCodigo(codigo)
            If infoDados.NumSeq_DiaEqu > 1 Then
                Return ValidarDadosHodometroInicial(codigo, infoDados.NumSeq_DiaEqu, usuarioLogado, mensagemRetorno)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
