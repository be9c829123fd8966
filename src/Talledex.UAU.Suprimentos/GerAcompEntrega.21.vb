' Validates edits made while following up purchase deliveries, and checks whether purchase
' processes may be regrouped. The two tolerance methods compare a new price or quantity against
' the original. They take a tolerance percentage from the item's own record or, failing that, from
' the obra record. They reject the change when there is no tolerance, the process is
' measurement-based, the user lacks ALACOMPTOLERANCIA, or the difference is too large; otherwise
' they return success typed as a confirmation. The regroup validators run independent checks and
' join their messages, succeeding only when nothing was reported, and ListaNumerosProcesso
' reshapes each comma-separated process list before it reaches an IN filter.
Imports Microsoft.VisualBasic
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Partial Public Class GerAcompEntrega


    ''' <summary>
    ''' Returns Sucesso True with no message when the rounded difference is zero. Returns Sucesso
    ''' True with Tipo Confirmacao and a prompt when the change is within tolerance. Every rejection
    ''' path only sets Mensagem and returns without setting Sucesso to True. Increases and
    ''' reductions are both limited, each by its own percentage.
    ''' </summary>
    Public Function ValidarToleranciaPreco(ByVal empresa As Short, ByVal obra As String, ByVal codigoInsumo As String,
                                           ByVal codMedicao As Integer, ByVal usuario As String, ByVal dblNovoValor As Double,
                                           ByVal dblValorOriginal As Double, ByVal FrmtPrecoProc As String, ByVal bytTipoItem As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim sql As String
        Dim rsChaves As Recordset

        Dim rsPercentualCadastrado As Recordset
        Dim repObra As New Repositorio.Obras
        Dim lista As ListDictionary
        Dim mensagemPercentualExcedido As String


        Dim repPermissoes As New GerPermissoes

        ' Signed, rounded price difference; its sign chooses which percentage field is read and
        ' which wording the messages use.
        Dim valorDiferencaPrecoOrig As Double

        ' Largest absolute price difference allowed, in price units, rounded with the same format
        ' as the difference.
        Dim valorPercDiferencaPrecoOrig As Double

        ' The difference is rounded through FrmtPrecoProc before comparing, so a change below the
        ' displayed precision counts as no change; e.g. with "0.00", 10.004 against 10.00 formats
        ' to 0.00 and returns success at once.
        Try
            'Obtém o valor da diferença entre os preços
            valorDiferencaPrecoOrig = CDbl(Format(dblNovoValor - dblValorOriginal, FrmtPrecoProc))

            'Caso o preço seja o mesmo então poderá prosseguir normalmente, pois não está querendo alterar o preço
            If valorDiferencaPrecoOrig = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If


            'Caso o preço tenha sido alterado então vai verificar é o valor digitado é maior que a tolerância de preco de entrega cadastrado

            Dim percentualExcedido As Double = 0


            ' Verificar o percentual previsto para o preço do item.
            rsPercentualCadastrado = ConsultarPercentualToleranciaEntregaItem(codigoInsumo, bytTipoItem)
            ' VB evaluates And before Or, so the item's own percentage is used when
            ' PorcPrecoExcedido is filled and the price went up, or PorcPrecoReduzido is filled
            ' and the price went down; otherwise the obra's percentages are used.
            If rsPercentualCadastrado("PorcPrecoExcedido").Value & "" <> "" And valorDiferencaPrecoOrig > 0 Or rsPercentualCadastrado("PorcPrecoReduzido").Value & "" <> "" And valorDiferencaPrecoOrig < 0 Then ' validação tem que ser feita da tolerância do titem
                ' Only the field matching the direction is read, and the guard above has just
                ' checked that this field is not empty.
                percentualExcedido = If(valorDiferencaPrecoOrig > 0, Dbl(rsPercentualCadastrado("PorcPrecoExcedido").Value), Dbl(rsPercentualCadastrado("PorcPrecoReduzido").Value))
                ' bytTipoItem 0 words the message for an insumo; any other value words it for a
                ' composição.
                mensagemPercentualExcedido = "de preço " & If(valorDiferencaPrecoOrig > 0, "excedido ", "reduzido ") & "cadastrado para " & If(bytTipoItem = 0, "o insumo. ", "a composição.")
            Else
                ' Buscar o percentual excedido da obra
                sql = " SELECT PorcTotPrecoUnit_Obr, PorcTotPrecoUnitReducao_obr" &
                  "    FROM Obras " &
                  " WHERE Empresa_obr = " & empresa &
                  "    AND Cod_obr = '" & Replace(obra, "'", "''") & "'"

                rsChaves = repObra.LoadSqlRecordset(sql, lista, CommandTypeEnum.adCmdStoredProc)
                ' The obra also keeps separate percentages: PorcTotPrecoUnit_Obr limits increases
                ' and PorcTotPrecoUnitReducao_obr limits reductions.
                percentualExcedido = If(valorDiferencaPrecoOrig > 0, Dbl(rsChaves("PorcTotPrecoUnit_Obr").Value), Dbl(rsChaves("PorcTotPrecoUnitReducao_obr").Value))
                mensagemPercentualExcedido = "de preço " & If(valorDiferencaPrecoOrig > 0, "excedido ", "reduzido ") & "cadastrado para a obra."
            End If

            ' Possui percentual excedido?
            If Not percentualExcedido > 0 Then
                ' A percentage of zero or below means no tolerance exists, so any price change is
                ' refused with a message naming where the percentage was looked up.
                resultado.Mensagem = String.Format("O preço do item {0} não pode ser alterado, pois não há tolerância ", codigoInsumo) &
                                     mensagemPercentualExcedido
                Return resultado
            End If


            ' Verificar se o processo tem também relação com medição. Se possuir então deve fazer a validação.
            If codMedicao > 0 Then

                ' Se for processo vinculado aquiição baseada em medição então não pode alterar quantidade
                resultado.Mensagem = String.Format("O preço do item {0} não pode ser alterado, pois o processo ao qual ele pertence trata-se de um processo de medição.", codigoInsumo)
                Return resultado

            End If

            'Caso o usuário não possua a permissão para alterar a tolerância então não pode alterar o preco e qtd
            Dim validacao = repPermissoes.UsuarioPossuiPermissao(usuario, "ALACOMPTOLERANCIA", EnumPermissaoUAU.Executar)
            ' These refusals come only after a tolerance exists. Measurement processes (codMedicao
            ' above zero) and users without execute permission on ALACOMPTOLERANCIA are refused
            ' whatever the amount.
            If Not validacao.TemPermissao Then
                resultado.Mensagem = validacao.MensValidacao
                Return resultado

            End If

            'Caso o preço tenha sido alterado então vai verificar é o valor digitado é maior que a tolerância de preço de entrega cadastrado

            valorPercDiferencaPrecoOrig = CDbl(Format(dblValorOriginal * (percentualExcedido / 100), FrmtPrecoProc))

            ' Example: original 10.00, new 10.80, tolerance 5%. The allowed amount is 0.50 and
            ' |0.80| > 0.50, so the change is rejected with a message showing 5.00% and 0.5. At
            ' 10% the allowed 1.00 covers it and the confirmation below is returned. Abs lets one
            ' comparison serve reductions too.
            If Math.Abs(valorDiferencaPrecoOrig) > valorPercDiferencaPrecoOrig Then
                sql = String.Format("Não foi possível alterar o preço do item {0}.", codigoInsumo) & vbCrLf &
                      "O preço informado está fora do limite de tolerância " & mensagemPercentualExcedido & vbCrLf &
                      "A tolerância cadastrada é de [" & Format(percentualExcedido / 100, "Percent") & "], portanto é possível " & If(valorDiferencaPrecoOrig > 0, "aumentar", "diminuir") & " o preço do item em até [" & valorPercDiferencaPrecoOrig & "]."

                resultado.Mensagem = sql
                Return resultado
            End If

            sql = String.Format("O preço do item {0} que esta sendo entregue é diferente do previsto.", codigoInsumo) & vbCrLf &
                  vbCrLf &
                  "Confirmar entrega com preço diferente do previsto para este item?" & vbCrLf &
                  vbCrLf & "* Clique em <Sim>, para receber entrega com preço diferente do previsto (Obs: Será gravado o histórico com o preço antigo do item, e o VALOR DO PROCESSO e das SIs APROVADAS serão alterados). " & vbCrLf &
                  "* Clique em <Não>, para cancelar edição do preço."

            'Já possui tolerância de preço de entrega, então pode alterar o preco. Avisar que ao fazer isso gerada histórico e alterara valores de processo e SIs aprovadas
            resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Confirmacao
            ' Sucesso with the Confirmacao type means the price is within tolerance, but the
            ' caller must still ask the user to confirm, because the process value and approved
            ' SIs change.
            resultado.Mensagem = sql
            resultado.Sucesso = True
            Return resultado


        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace; no exception is turned into a
            ' ResultadoExecucao.
            Throw

        End Try

    End Function
    ''' <summary>
    ''' Same flow as ValidarToleranciaPreco with three differences. Only increases are limited, so
    ''' an unchanged or smaller quantity succeeds immediately. A single percentage applies:
    ''' PorcQtdeExcedida, else the obra's PorcTolEntrega_obr. The quantity difference is also
    ''' rounded with FrmtPrecoProc.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarToleranciaQuantidade(ByVal empresa As Short, ByVal obra As String, ByVal codigoInsumo As String,
                                                ByVal codMedicao As Integer, ByVal usuario As String, ByVal dblNovoValor As Double,
                                                ByVal dblValorOriginal As Double, ByVal FrmtPrecoProc As String, ByVal bytTipoItem As Byte) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim valorDiferencaQtdOrig As Double

        Dim sql As String
        Dim rsChaves As Recordset
        Dim rsPercentualCadastrado As Recordset
        Dim repObra As New Repositorio.Obras
        Dim lista As ListDictionary
        Dim mensagemPercentualExcedido As String


        Dim repPermissoes As New GerPermissoes

        Dim valorPercDiferencaQtdOrig As Double

        Try
            'Obtém o valor da diferença entre as quantidades solicitada e entregue
            valorDiferencaQtdOrig = CDbl(Format(dblNovoValor - dblValorOriginal, FrmtPrecoProc))

            'Caso a quantidade não tenha sido aumentada então poderá prosseguir normalmente
            If valorDiferencaQtdOrig <= 0 Then
                resultado.Sucesso = True
                Return resultado
            End If


            'Caso a quantidade tenha sido alterada então vai verificar é o valor digitado é maior que a tolerância de qtd de entrega cadastrado
            Dim percentualExcedido As Double = 0


            ' A quantidade foi digitada maior que a original. Verificar o percentual previsto para a quantidade do item.
            rsPercentualCadastrado = ConsultarPercentualToleranciaEntregaItem(codigoInsumo, bytTipoItem)
            ' Unlike the price check, a zero item percentage counts as missing and falls back to
            ' the obra.
            If Dbl(rsPercentualCadastrado("PorcQtdeExcedida").Value) <> 0 Then
                percentualExcedido = Dbl(rsPercentualCadastrado("PorcQtdeExcedida").Value)
                mensagemPercentualExcedido = "de quantidade excedida cadastrada" & If(bytTipoItem = 0, " para o insumo. ", " para a composição.")
            Else
                ' Buscar o percentual excedido da obra
                sql = " SELECT PorcTolEntrega_obr " &
                  "  FROM Obras " &
                  " WHERE Empresa_obr = " & empresa &
                  "    AND Cod_obr = '" & Replace(obra, "'", "''") & "'"

                rsChaves = repObra.LoadSqlRecordset(sql, lista, CommandTypeEnum.adCmdStoredProc)
                percentualExcedido = Dbl(rsChaves("PorcTolEntrega_obr").Value)
                mensagemPercentualExcedido = "de quantidade excedida cadastrada para a obra."
            End If

            ' Possui percentual excedido?
            If Not percentualExcedido > 0 Then
                resultado.Mensagem = String.Format("A quantidade do item {0} não pode ser alterada, pois não há tolerância ", codigoInsumo) &
                                     mensagemPercentualExcedido
                Return resultado
            End If


            ' Verificar se o processo tem também relação com medição. Se possuir então deve fazer a validação.
            If codMedicao > 0 Then

                ' Se for processo vinculado aquiição baseada em medição então não pode alterar quantidade
                resultado.Mensagem = String.Format("A quantidade do item {0} não pode ser alterada, pois o processo ao qual ele pertence trata-se de um processo de medição.", codigoInsumo)
                Return resultado

            End If

            'Caso o usuário não possua a permissão para alterar a tolerância então não pode alterar o preco e qtd
            Dim validacao = repPermissoes.UsuarioPossuiPermissao(usuario, "ALACOMPTOLERANCIA", EnumPermissaoUAU.Executar)
            If Not validacao.TemPermissao Then
                resultado.Mensagem = validacao.MensValidacao
                Return resultado

            End If


            valorPercDiferencaQtdOrig = CDbl(Format(dblValorOriginal * (percentualExcedido / 100), FrmtPrecoProc))

            ' The difference is always positive here because decreases returned earlier. Example:
            ' original 100, new 112, tolerance 10%: allowed 10.00, the difference of 12 is
            ' rejected, while a new quantity of 108 passes and gets the confirmation prompt.
            If Math.Abs(valorDiferencaQtdOrig) > valorPercDiferencaQtdOrig Then
                sql = String.Format("Não foi possível alterar a quantidade do item {0}.", codigoInsumo) & vbCrLf &
                      "A quantidade informada está fora do limite de tolerância " & mensagemPercentualExcedido & vbCrLf &
                      "A tolerância cadastrada é de [" & Format(percentualExcedido / 100, "Percent") & "], portanto é possível aumentar a quantidade do item em até [" & valorPercDiferencaQtdOrig & "]."
                resultado.Mensagem = sql
                Return resultado
            End If

            sql = "A quantidade que está sendo entregue é maior que a prevista." & vbCrLf &
                      vbCrLf &
                      "Confirmar entrega maior que a prevista para este insumo?" & vbCrLf &
                      vbCrLf & "* Clique em <Sim>, para receber entrega maior do que a prevista (Obs: entrega a mais será registrada na ordem de compra, e o VALOR DO PROCESSO e das SIs APROVADAS serão alterados). " & vbCrLf &
                      "* Clique em <Não>, para cancelar edição da quantidade."

            'Já possui tolerância de qtd de entrega, então pode alterar a qtd. Avisar que ao fazer isso alterara valores de processo e SIs aprovadas
            resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Confirmacao
            resultado.Mensagem = sql
            resultado.Sucesso = True
            Return resultado


        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Empresa, obra and ordem de compra come from the first selected process, so the list must not
    ''' be empty (Item(0) throws otherwise); the other processes contribute only their Num_Proc.
    ''' </summary>
    Public Function ValidarReagruparProcessos(ByVal listaProcessosSel As List(Of Dados_ProcInfo),
                                              ByVal listaParcelas As List(Of ParcelasManutencao),
                                              ByVal usuarioLogado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim mensagem As String = ""
        ' Starting at "0" keeps the list non-empty and lets every entry be prefixed with a comma;
        ' e.g. processes 12 and 15 give "0,12,15".
        Dim listaProcessos As String = "0"
        Dim empresa As Integer
        Dim obra As String
        Dim ordemCompra As Integer
        Try
            empresa = listaProcessosSel.Item(0).Empresa_proc
            obra = listaProcessosSel.Item(0).Obra_Proc
            ordemCompra = listaProcessosSel.Item(0).OrdemCompra_Proc
            For Each processo In listaProcessosSel
                listaProcessos &= "," & processo.Num_Proc
            Next
            ' Every check runs even after one fails, and each reports only through Mensagem, which
            ' is appended in this order into one text.
            mensagem &= VerificarPermissaoUsuario(usuarioLogado, CStr(empresa), obra).Mensagem
            mensagem &= ValidarProcAlmoxarifadoCentralReagrupar(empresa, obra, listaProcessos).Mensagem
            mensagem &= VerificarSeExistemNotasFiscaisDiferentes(empresa, obra, listaProcessos).Mensagem
            mensagem &= VerificarSeExistemProcessosAntecipadosParaOC(empresa, obra, ordemCompra).Mensagem
            mensagem &= VerificarSeAdiantamentoEstaEmMedicao(empresa, listaProcessos, obra).Mensagem
            mensagem &= VerificarRelatorioAdmObra(listaProcessosSel).Mensagem
            mensagem &= VerificarVinculoAtendimentoProcesso(empresa, obra, listaProcessos).Mensagem
            mensagem &= ValidarDesembolso(listaParcelas, empresa, obra, listaProcessos, ordemCompra).Mensagem

            ' Success means the joined text is empty once line breaks are removed, so a check
            ' returning only vbCrLf is not a failure.
            resultado.Sucesso = mensagem.Replace(vbCrLf, "") = ""
            resultado.AddMensagem(mensagem)
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Walks the freight parcels found for the quotation processes and records at most one reason.
    ''' Checks run in this order: a parcel in payment emission (status 1) or already paid (status
    ''' 2), mixed anticipated processes, then processes with deliveries. When a reason is found,
    ''' empresa, obra and both process lists are appended.
    ''' </summary>
    Public Function ValidarReagruparProcessosFreteCotacao(empresa As Short, obra As String, processosCotacao As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim mensagem As String = ""
        Dim msgRetorno As String = ""
        Dim repParcProc As Repositorio.Parc_Proc
        Dim listaProcFrete As String = ""
        Dim repEmpresa As New Comp.GerEmpresas
        Dim repObra As New GerObras
        Try
            repParcProc = ConsultarDadosParcelaFretePorProcCotacao(empresa, obra, processosCotacao)

            While Not repParcProc.DefaultView.EOF
                ' One entry is added per returned row, so the text lists the freight processes
                ' exactly as the rows deliver them.
                listaProcFrete &= If(listaProcFrete <> "", ", ", "") & repParcProc.Num_Proc
                ' After a status message is recorded, the remaining rows are still walked to
                ' complete listaProcFrete, but their status is ignored. A status other than 1 or 2
                ' leaves msgRetorno empty.
                If mensagem = "" Then
                    If repParcProc.StatusParc_proc = 1 Then
                        msgRetorno = "Não será possível reagrupar os processos de frete, pois existe(em) parcela(s) localizada(s) na emissão de pagamento." & vbCrLf & vbCrLf
                    ElseIf repParcProc.StatusParc_proc = 2 Then
                        msgRetorno = "Não será possível reagrupar os processos de frete, pois existe(em) parcela(s) localizada(s) em contas pagas." & vbCrLf & vbCrLf
                    End If

                    mensagem &= msgRetorno
                End If
                repParcProc.MoveNext()
            End While

            ' With no freight rows, nothing else is checked and the result is success.
            If listaProcFrete <> "" Then
                ' The loop left the recordset at EOF, so it moves back to the first row before
                ' reading Empresa_proc, Obra_Proc and OrdemCompra_Proc. Those values are taken
                ' from that row for every later check.
                repParcProc.DefaultView.MoveFirst()
                If mensagem = "" Then
                    ' Any message from the shared check is replaced by freight-specific wording
                    ' rather than shown as returned.
                    msgRetorno = VerificarSeExistemProcessosAntecipadosParaOC(repParcProc.Empresa_proc, repParcProc.Obra_Proc, repParcProc.GetColumn("OrdemCompra_Proc")).Mensagem
                    If msgRetorno <> "" Then
                        msgRetorno = "Não será possível reagrupar os processos de frete, pois possuem processos 'antecipados' e 'não antecipados' simultaneamente. " & vbCrLf & vbCrLf &
                                         "Para prosseguir, é necessário que todos os processos sejam do mesmo tipo." & vbCrLf & vbCrLf
                        mensagem &= msgRetorno
                    End If
                End If
                If mensagem = "" Then
                    If ExistemProcessosComEntrega(repParcProc.Empresa_proc, repParcProc.Obra_Proc, listaProcFrete) Then
                        msgRetorno = "Não será possível reagrupar os processos de frete, pois possuem processos com entregas. " & vbCrLf & vbCrLf
                        mensagem &= msgRetorno
                    End If
                End If
                If Trim(mensagem) <> "" Then
                    mensagem &= "Empresa: " & repParcProc.Empresa_proc & " - " & repEmpresa.ConsultarDescricaoEmpresa(repParcProc.Empresa_proc) & vbCrLf &
                            "Obra: " & repParcProc.Obra_Proc & " - " & repObra.ConsultarDescricaoObra(repParcProc.Empresa_proc, repParcProc.Obra_Proc) & vbCrLf & vbCrLf &
                            "Processo(s) cotação: " & processosCotacao & vbCrLf &
                            "Processo(s) frete: " & listaProcFrete & vbCrLf
                End If

                ' The fiscal-document check runs only when nothing else was found, and it assigns
                ' its own message with the freight list instead of appending.
                If mensagem = "" Then
                    If ExisteProcessosComNotasDiferentes(repParcProc.Empresa_proc, repParcProc.Obra_Proc, listaProcFrete) Then
                        mensagem = "Foram selecionados processos cujos fretes vinculados possuem diferentes documentos fiscais, para prosseguir é necessário excluir os documentos fiscais, permitindo manter um apenas." & vbCrLf & vbCrLf &
                        "Processo(s) frete: " & listaProcFrete & vbCrLf
                    End If
                End If
            End If

            resultado.Sucesso = mensagem.Replace(vbCrLf, "") = ""
            resultado.AddMensagem(mensagem)
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts distinct NumNfe_Proc values across the given processes; more than one means they are
    ''' linked to different fiscal documents.
    ''' </summary>
    Private Function ExisteProcessosComNotasDiferentes(empresa As Short, obra As String, processos As String) As Boolean
        Dim repNotfiscProc As New Repositorio.Notfisc_Proc
        Dim sql As String
        Try
            sql = " SELECT DISTINCT NumNfe_Proc FROM Notfisc_Proc " &
                  "  WHERE Empresa_proc = " & empresa &
                  "    AND Obra_Proc    = '" & Replace(obra, "'", "''") & "'" &
                  "    AND Num_Proc in (" & ListaNumerosProcesso(processos) & ")"
            repNotfiscProc.loadDefaultView(sql)
            Return repNotfiscProc.RowCount > 1
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits on commas, drops empty entries, trims, parses each item as Long with the invariant
    ''' culture, then rejoins; e.g. "0, 12,,15" becomes "0,12,15". Non-numeric text throws
    ''' FormatException, too large a number throws OverflowException, and empty input yields an
    ''' empty string.
    ''' </summary>
    Private Function ListaNumerosProcesso(processos As String) As String
        Dim numeros As New List(Of String)
        For Each item As String In processos.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            numeros.Add(CStr(Long.Parse(item.Trim(), Globalization.CultureInfo.InvariantCulture)))
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Requires query permission on ALACOMPENT for the given empresa and obra. CodEmpresa goes
    ''' through CLng then CShort, so non-numeric text or a value outside the Short range throws.
    ''' Using disposes GerPermissoes before returning.
    ''' </summary>
    Public Function VerificarPermissaoUsuario(usuarioLogado As String, CodEmpresa As String, CodObra As String) As ResultadoExecucao
        Dim resultado As New Comp.Seguranca.ValidadePermissao
        Dim resultadoExec As New ResultadoExecucao
        Try
            resultadoExec.Sucesso = True
            Using repPermissoes As New GerPermissoes
                resultado = repPermissoes.UsuarioPossuiPermissao(usuarioLogado, CShort(CLng(CodEmpresa)), CodObra, "ALACOMPENT", EnumPermissaoUAU.Consulta)
                If Not resultado.TemPermissao Then
                    resultadoExec.Sucesso = False
                    resultadoExec.Mensagem = resultado.MensValidacao & vbCrLf & "Não será possível reagrupar os processos."
                End If
            End Using
            Return resultadoExec
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Any central-warehouse exit number found for the processes blocks regrouping; Sucesso is
    ''' derived only from whether a message was set.
    ''' </summary>
    Public Function ValidarProcAlmoxarifadoCentralReagrupar(codEmpresa As Integer, codObra As String, listaProcessos As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repVenda As New Comp.GerAlmoxCentral

        Try
            Dim existeNumSaidaAlmoxarifado = repVenda.ConsultarNumSaidaAlmoxarifadoCentral(codEmpresa, codObra, ListaNumerosProcesso(listaProcessos))

            If existeNumSaidaAlmoxarifado.RowCount > 0 Then
                resultado.Mensagem = "Os processos são originados de venda interna, não é possível realizar o reagrupamento, pois já existem vendas vinculadas aos mesmos."

            End If

            resultado.Sucesso = resultado.Mensagem = ""
            Return resultado
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the distinct-document rule of ExisteProcessosComNotasDiferentes, built through the
    ''' query object with an IN operator instead of SQL text.
    ''' </summary>
    Public Function VerificarSeExistemNotasFiscaisDiferentes(codEmpresa As Integer, codObra As String, listaProcessos As String) As ResultadoExecucao
        Dim rep As New Repositorio.Notfisc_Proc
        Dim result As New ResultadoExecucao
        Try
            With rep
                .Query.AddResultColumn("NumNfe_Proc")
                .Where.Empresa_proc.Value = codEmpresa
                .Where.Obra_Proc.Value = codObra
                .Where.Num_Proc.Operator = WhereParameter.Operand.IN
                .Where.Num_Proc.Value = ListaNumerosProcesso(listaProcessos)
                .Query.Distinct = True
                .Query.Load("AND")
            End With

            If rep.RowCount > 1 Then
                result.Mensagem = "Os processos selecionados para reagrupar possuem diferentes documentos fiscais vinculados." & vbCrLf &
                                  "Para prosseguir é necessário excluir os documentos fiscais, permitindo manter um apenas."
                result.Sucesso = False
            End If
            ' Sucesso is settled here from the message, so it ends False exactly when more than
            ' one distinct document was found.
            result.Sucesso = result.Mensagem = ""
            Return result

        Catch
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Joins the process parameters to Dados_Proc on empresa, obra and process number, filters by
    ''' the ordem de compra and loads distinct Adiantamento_ProcPar values. Two or more values mean
    ''' anticipated and non-anticipated processes coexist.
    ''' </summary>
    Public Function VerificarSeExistemProcessosAntecipadosParaOC(codEmpresa As Integer, codObra As String, codOrdemCompra As Integer) As ResultadoExecucao
        Dim rep As New Repositorio.DadosProcParam
        Dim repObras As New Comp.GerObras
        Dim repEmpresa As New Comp.GerEmpresas
        Dim result As New ResultadoExecucao

        Try
            With rep
                .Query.AddResultColumn("Adiantamento_ProcPar")
                .Query.Distinct = True
                .Joins.Add("Dados_Proc", JoinParameter.enumJoinType.INNERJOIN)
                .Joins("Dados_Proc").Empresa_ProcPar.JoinColumn = "Empresa_proc"
                .Joins("Dados_Proc").Obra_ProcPar.JoinColumn = "Obra_Proc"
                .Joins("Dados_Proc").NumProc_ProcPar.JoinColumn = "Num_Proc"

                .Where.Empresa_ProcPar.Value = codEmpresa
                .Where.Obra_ProcPar.Value = codObra

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, " OrdemCompra_Proc ", SqlDbType.Int, WhereParameter.Operand.EQUAL, codOrdemCompra)

                .Query.Load("AND")
            End With

            ' The message also looks up the empresa and obra descriptions, which converts
            ' codEmpresa to Short.
            If rep.RowCount > 1 Then
                result.Mensagem = "Não será possível reagrupar os processos, pois a ordem de compra possui processos 'antecipados' e 'não antecipados' simultaneamente. " & vbCrLf &
                                       "Para prosseguir, é necessário que todos os processos sejam do mesmo tipo." & vbCrLf &
                                       "Empresa: " & codEmpresa & " - " & repEmpresa.ConsultarEmpresaChave(CShort(codEmpresa)).Desc_emp & vbCrLf &
                          "Obra: " & codObra & " - " & repObras.ConsultarObraChave(CShort(codEmpresa), codObra).Descr_obr & vbCrLf &
                          "Ordem de compra: " & codOrdemCompra & vbCrLf
            End If

            result.Sucesso = result.Mensagem = ""
            Return result
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when any delivery history row exists for the processes with Qtde_Hen below
    ''' QtdeCancelada_Hen.
    ''' </summary>
    Public Function ExistemProcessosComEntrega(empresa As Short, obra As String, processos As String) As Boolean
        Dim repHistEntr As New Repositorio.HistoricoEntrega
        Try
            With repHistEntr
                .Where.Empresa_Hen.Value = empresa
                .Where.Obra_Hen.Value = obra
                .Where.NumProc_Hen.Operator = WhereParameter.Operand.IN
                .Where.NumProc_Hen.Value = ListaNumerosProcesso(processos)
                .Where.Qtde_Hen.Operator = WhereParameter.Operand.LESS_THAN
                ' The value is the column name QtdeCancelada_Hen, and with UseParameter off it is
                ' not bound as a string parameter, so the condition compares two columns of the
                ' same row.
                .Where.Qtde_Hen.Value = "QtdeCancelada_Hen"
                .Where.Qtde_Hen.UseParameter = False
                .Query.Load("AND")
            End With

            Return repHistEntr.RowCount <> 0
        Catch
            Throw
        End Try
    End Function
End Class
