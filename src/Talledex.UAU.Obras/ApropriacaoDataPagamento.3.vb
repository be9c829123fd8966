' Validates a change to the monthly installments (parcelas) of a construction process before it is
' applied. It checks that value moved out of removed months into earlier months can be validated
' as transfers. Three public entry points turn their input into the shared _parcelasOrigem and
' _parcelasDestino lists, keyed by "01/MM/yyyy" month strings. They then hand these lists to
' ValidarAlteracaoLista, which validates each transfer through the nine-argument ValidarAlteracao
' overload. It then runs a monthly verba check over the SIs held by validarSIPendMntParcela, and
' the outcome comes back as a Comp.ResultadoExecucao whose Mensagem carries the failure text.
Imports Talledex.UAU.Comp.LogExecucao
Imports Talledex.UAU.Obras.ClassApropriacao
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Obras.ClassParcelasMesReforma
Imports Talledex.UAU.Obras.Contratos
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Obras.ProcessoConstrutivo
Imports Talledex.UAU.Repositorio
Imports uau_ser_adodb


Partial Public Class ApropriacaoDataPagamento


    ''' <summary>
    ''' Entry point for COM callers passing two-dimensional arrays, where column 0 of each row holds
    ''' a date. Origin rows keep the value in column 2, while destination rows keep the value in
    ''' column 3 and the desconto in column 4. Each row also calls
    ''' AddValoresDescontoNasSIsSemRegistroDescontoPorMes for the first day of its month before the
    ''' lists are validated.
    ''' </summary>
    Public Function ValidarAlteracao(parcelasOrigem As Object, parcelasDestino As Object, empresa As Short, obra As String, processo As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao

        Try

            ' Clearing the shared lists keeps a previous call's installments out of this run; the
            ' same list instances are then passed to ValidarAlteracaoLista.
            _parcelasOrigem.Clear()
            _parcelasDestino.Clear()
            For i As Int32 = 0 To parcelasOrigem.UpperBound(1)
                ' Any day of a month collapses to "01/MM/yyyy", so two rows in the same month
                ' share one key; later month matching relies on string equality with this form.
                _parcelasOrigem.Add(New parcela With {.mes = "01/" & DateTime.Parse(parcelasOrigem(i, 0)).ToString("MM/yyyy"), .valor = parcelasOrigem(i, 2)})
                AddValoresDescontoNasSIsSemRegistroDescontoPorMes(empresa, obra, processo, New DateTime(DateTime.Parse(parcelasOrigem(i, 0)).Year, DateTime.Parse(parcelasOrigem(i, 0)).Month, 1))
            Next

            For i As Int32 = 0 To parcelasDestino.UpperBound(1)
                _parcelasDestino.Add(New parcela With {.mes = "01/" & DateTime.Parse(parcelasDestino(i, 0)).ToString("MM/yyyy"), .valor = parcelasDestino(i, 3), .desconto = parcelasDestino(i, 4)})
                AddValoresDescontoNasSIsSemRegistroDescontoPorMes(empresa, obra, processo, New DateTime(DateTime.Parse(parcelasDestino(i, 0)).Year, DateTime.Parse(parcelasDestino(i, 0)).Month, 1))
            Next

            resultado = ValidarAlteracaoLista(_parcelasOrigem, _parcelasDestino, empresa, obra, processo)

        Catch ex As Exception
            Throw ex
        End Try

        Return resultado
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ValidarAlteracaoParcelas(parcelasOrigem As List(Of ParcelaOrigem), parcelasDestino As List(Of ParcelaDestino), empresa As Short, obra As String, processo As Integer) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao

        Try

            _parcelasOrigem.Clear()
            _parcelasDestino.Clear()
            For Each item As ParcelaOrigem In parcelasOrigem
                _parcelasOrigem.Add(New parcela With {.mes = "01/" & DateTime.Parse(item.mes).ToString("MM/yyyy"), .valor = item.valorBruto})
            Next

            For Each item As ParcelaDestino In parcelasDestino
                _parcelasDestino.Add(New parcela With {.mes = "01/" & DateTime.Parse(item.mes).ToString("MM/yyyy"), .valor = item.valorBruto, .desconto = item.valorDesconto})
            Next

            resultado = ValidarAlteracaoLista(_parcelasOrigem, _parcelasDestino, empresa, obra, processo)

        Catch ex As Exception
            Throw ex
        End Try

        Return resultado
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ValidarAlteracaoLista(parcelasOrigem As List(Of parcela), parcelasDestino As List(Of parcela), empresa As Short, obra As String, processo As Integer) As Comp.ResultadoExecucao

        Dim resultadoGeral As New Comp.ResultadoExecucao
        Dim resultadoValidacaoSINAPI As New Comp.ResultadoExecucao
        Dim existeRegistroDesconto As Boolean = False

        Try
            '' #654464 - SINAPI-Melhoria nas validações ao rateio e replanejamento de obras
            _manutencaoParcelas = True
            _anteciparCusto = True
            ' A fresh validator is created per run, so the grouping after the loop reads the SIs
            ' gathered by this run's validator rather than an earlier one.
            validarSIPendMntParcela = New SiPendente.SiPendenteValidacao
            For Each objOrigem As parcela In parcelasOrigem

                Dim diferenca As Double = 0
                ' FindIndex gives -1 when the destination has no parcela whose month matches the
                ' origin month according to mesIgual.
                Dim indice = parcelasDestino.FindIndex(AddressOf objOrigem.mesIgual)

                If indice <> -1 Then
                    diferenca = objOrigem.valor - parcelasDestino(indice).valor
                Else
                    diferenca = objOrigem.valor
                End If
                ' Executar caso a diferença unitária seja um valor positivo e exista parcela destino anterior a data de pagamento:
                ' Se for valor positivo verificar se a parcela existe e não foi transferida para outra parcela
                If (diferenca > 0 AndAlso Not (VerificarSeMesDeOrigemExisteComoMesDestinoJaTransferido(parcelasDestino, objOrigem.mes))) Then
                    ' Destination months up to the origin month can absorb the removed value.
                    ' Example: origin {Mar: 100} and destination {Jan: 30, Feb: 90}, with neither
                    ' Jan nor Feb in the origin. Jan takes 30, leaving 70, and Feb takes 70,
                    ' leaving Feb at 20.
                    For Each objDestino As parcela In parcelasDestino.FindAll(Function(x) CDate(x.mes) <= CDate(objOrigem.mes))
                        Dim valorOrigem As Double = 0, diferencaFinal As Double
                        Dim indiceOrigem As Int32 = parcelasOrigem.FindIndex(Function(x) x.mes = objDestino.mes)
                        If indiceOrigem <> -1 Then
                            valorOrigem = parcelasOrigem(indiceOrigem).valor
                        End If
                        ''Houve alteração para validar se o saldo do planejamento não eh negativo.
                        '' #672627 - Criar validação de verba no planejamento no módulo de obras
                        If (objDestino.valor > valorOrigem And objDestino.valor > 0 And diferenca > 0) Then
                            diferencaFinal = objDestino.valor - valorOrigem
                            '' #654464 - SINAPI-Melhoria nas validações ao rateio e replanejamento de obras
                            If diferenca >= diferencaFinal Then

                                '' Trabalho #667758 - Ajustar o método ValidarAlteracao para apenas retornar o resultado e não lançar a mensagem.
                                resultadoValidacaoSINAPI = ValidarAlteracao(empresa, obra, processo, objOrigem.mes, objDestino.mes, diferencaFinal, False, "", False)
                                If Not resultadoValidacaoSINAPI.Sucesso Then
                                    ' Each failing transfer overwrites Mensagem, so only the last
                                    ' failure text survives.
                                    resultadoGeral.Mensagem = resultadoValidacaoSINAPI.Mensagem
                                End If
                                diferenca -= diferencaFinal
                                ' This changes the shared parcela object, so a later origin month
                                ' cannot claim the same growth again.
                                objDestino.valor = 0
                            Else
                                '' Trabalho #667758 - Ajustar o método ValidarAlteracao para apenas retornar o resultado e não lançar a mensagem.
                                resultadoValidacaoSINAPI = ValidarAlteracao(empresa, obra, processo, objOrigem.mes, objDestino.mes, diferenca, False, "", False)
                                If Not resultadoValidacaoSINAPI.Sucesso Then
                                    resultadoGeral.Mensagem = resultadoValidacaoSINAPI.Mensagem
                                End If

                                objDestino.valor -= diferenca
                                diferenca = 0
                            End If
                            ' Keeps the value _existeDescontoVinculado holds after the latest
                            ' transfer validation.
                            existeRegistroDesconto = _existeDescontoVinculado
                        End If
                    Next
                End If
            Next

            ''' Validação de SINAPI sem registro de desconto
            If _listaOrigem.Count = 0 Then
                For Each objDestino As parcela In parcelasDestino
                    '' Trabalho #667758 - Ajustar o método ValidarAlteracao para apenas retornar o resultado e não lançar a mensagem.
                    resultadoValidacaoSINAPI = ValidarAlteracao(empresa, obra, processo, objDestino.mes, objDestino.mes, 0, False, "", False)
                    If Not resultadoValidacaoSINAPI.Sucesso Then
                        resultadoGeral.Mensagem = resultadoValidacaoSINAPI.Mensagem
                    End If
                Next
            End If
            ' Trabalho: #252471 - Apropriação por data de pagamento - Permitir alteração de parcelas
            Dim existeDesconto As Boolean
            ' SIs are grouped by month, and the flag turns true at the first month whose summed
            ' Preco_si exceeds that month's destination desconto.
            For Each grupo As IGrouping(Of DateTime, SiPendInfo) In validarSIPendMntParcela.ListaSIGerar.GroupBy(Function(x) x.PlMes_si).ToList()
                existeDesconto = grupo.Sum(Function(x) x.Preco_si) > parcelasDestino.Find(Function(p) CDate(p.mes) = grupo.Key).desconto
                If existeDesconto Then
                    Exit For
                End If
            Next
            ' Holds the flag from the last validated transfer, or False if no transfer was
            ' validated.
            _existeDescontoVinculado = existeRegistroDesconto
            If (existeDesconto) Then
                _EventosAcoesValue.onExecutarAcao("Apropriação por data de pagamento: validando saldo no planejamento ... ")
                ' The verba check by month runs only when some month exceeded its desconto. Its
                ' message is returned at once without setting Sucesso here.
                validarSIPendMntParcela.Validar(True, True, False, Obras.SiPendente.SiPendenteValidacao.EnUtilizacaoVerba.mes)
                If validarSIPendMntParcela.MensagemValidacao.Trim <> "" Then
                    resultadoGeral.Mensagem = validarSIPendMntParcela.MensagemValidacao

                    Return resultadoGeral

                End If
            End If
            ' Success means no transfer or SINAPI check left a message.
            resultadoGeral.Sucesso = (resultadoGeral.Mensagem.Trim = "")
            Return resultadoGeral

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function VerificarSeMesDeOrigemExisteComoMesDestinoJaTransferido(ByVal parcelasDestino As List(Of parcela), ByVal mes As String)

        Try

            ' Exact string match, so both sides must use the "01/MM/yyyy" form built by the entry
            ' points.
            Return (parcelasDestino.FindIndex(Function(v) v.mes = mes) <> -1)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the index of the first item in the chosen list with Inutilizado = 0 that matches all
    ''' five planning keys of info, or -1 when none matches.
    ''' </summary>
    Private Function IndiceItemProcSi(tipoLista As TpLista, info As ItemProcSIInfo, Optional mes As DateTime = #12:00:00 AM#) As Int32

        Try
            Select Case tipoLista
                Case TpLista.origem
                    Return _listaOrigem.FindIndex(Function(n) n.Inutilizado = 0 And
                                                                    n.PlCodNat = info.PlCodNat And
                                                                    n.PlCodRec = info.PlCodRec And
                                                                    n.PlCod_item_proc = info.PlCod_item_proc And
                                                                    n.PlCod_proc = info.PlCod_proc And
                                                                    n.PlNum_ver = info.PlNum_ver)
                Case TpLista.destino
                    Return _listaDestino.FindIndex(Function(n) n.Inutilizado = 0 And
                                                                    n.PlCodNat = info.PlCodNat And
                                                                    n.PlCodRec = info.PlCodRec And
                                                                    n.PlCod_item_proc = info.PlCod_item_proc And
                                                                    n.PlCod_proc = info.PlCod_proc And
                                                                    n.PlNum_ver = info.PlNum_ver)
            End Select

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
