' Builds the receipt list of the current installment from the database, one Recebimento per
' division row that matches the sale and installment. Each division row leads to a payment record,
' found by company, receipt number, type and counter. A deposit is then looked up by bank,
' account, company and deposit number. A bank-statement entry follows, found by the deposit's
' bank, account, date, company and number, with a final argument of 1. Later lookups overwrite
' fields set by earlier ones, so the deepest record found wins. The method reads NumeroParcela,
' NumeroParcelaGeral and TipoParcela from the instance, so these must be set before it is called.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda

Namespace ObjetosDeNegocio.Venda
    Partial Public Class Parcela
        Implements IDisposable

        ''' <summary>
        ''' Appends receipts to Me.Recebimentos without clearing it first, so calling it twice for
        ''' the same installment adds the same receipts again.
        ''' </summary>
        Public Sub CarregarDadosRecebimento(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer)

            ' The deposit and statement objects are created once and reused for every row, with
            ' LoadByPrimaryKey reloading them each time.
            Dim depositos As New Depositos
            Dim dados_depositos As New DepositosInfo

            Dim extratos As New Extrato
            Dim dados_extrato As New ExtratoInfo

            Dim recebimentos_pagamentos As New RecebePgto
            Dim dados_recebimentos_pagamentos As RecebePgtoInfo

            Dim recebimento_pagamento_divisao As New RecebePgtoDiv
            Try


                recebimento_pagamento_divisao.Where.Empresa_Rpd.Value = empresa
                recebimento_pagamento_divisao.Where.Obra_Rpd.Value = obra
                recebimento_pagamento_divisao.Where.NumVend_Rpd.Value = numeroDaVenda
                recebimento_pagamento_divisao.Where.NumParc_Rpd.Value = NumeroParcela
                recebimento_pagamento_divisao.Where.NumParcGer_Rpd.Value = NumeroParcelaGeral
                recebimento_pagamento_divisao.Where.Tipo_Rpd.Value = TipoParcela
                recebimento_pagamento_divisao.Query.Load("AND")


                ' A receipt is produced for every division row, whether or not the payment record,
                ' deposit or statement lookups succeed.
                Do While Not recebimento_pagamento_divisao.DefaultView.EOF


                    Dim dados_recebimento_pagamento_divisao As RecebePgtoDivInfo
                    Dim recebimento As New Recebimento


                    dados_recebimento_pagamento_divisao = New RecebePgtoDivInfo
                    dados_recebimento_pagamento_divisao = recebimento_pagamento_divisao.GetInfoData

                    recebimento.Contador = dados_recebimento_pagamento_divisao.NumCont_Rpd
                    recebimento.Numero = dados_recebimento_pagamento_divisao.NumReceb_Rpd
                    recebimento.Tipo = dados_recebimento_pagamento_divisao.TipoRpg_Rpd

                    ' These percentages are copied from the division row and are not changed by
                    ' any later lookup in this method.
                    recebimento.ValorPercentualDoPrincipal = dados_recebimento_pagamento_divisao.PercentPrinc_Rpd
                    recebimento.ValorPercentualDeCorrecao = dados_recebimento_pagamento_divisao.PercentCorr_Rpd
                    recebimento.ValorPercentualDeCorrecaoEmbutido = dados_recebimento_pagamento_divisao.PercentCorrEmb_Rpd
                    recebimento.ValorPercentualDaCorrecaoPorAtraso = dados_recebimento_pagamento_divisao.PercentCorrAtr_Rpd
                    recebimento.ValorPercentualDoJuros = dados_recebimento_pagamento_divisao.PercentJurComp_Rpd
                    recebimento.ValorPercentualDoJurosEmbutido = dados_recebimento_pagamento_divisao.PercentJurCompEmb_Rpd
                    recebimento.ValorPercentualDoJurosAtraso = dados_recebimento_pagamento_divisao.PercentJurAtr_Rpd
                    recebimento.ValorPercentualDaMultaPorAtraso = dados_recebimento_pagamento_divisao.PercentMultaAtr_Rpd
                    recebimento.ValorPercentualDoAcrescimo = dados_recebimento_pagamento_divisao.PercentAcres_Rpd
                    recebimento.ValorPercentualDoDesconto = dados_recebimento_pagamento_divisao.PercentDesc_Rpd
                    recebimento.ValorPercentualDoDescontoPorAntecipacao = dados_recebimento_pagamento_divisao.PercentDescAntec_Rpd
                    recebimento.ValorPercentualDoDescontoDeCustas = dados_recebimento_pagamento_divisao.PercentDescontoCusta_Rpd
                    recebimento.ValorPercentualDoDescontoDeImposto = dados_recebimento_pagamento_divisao.PercentDescontoImposto_Rpd
                    recebimento.ValorPercentualDoDescontoCondicional = dados_recebimento_pagamento_divisao.PercentDescontoCondicional_rpd
                    recebimento.ValorPercentualDaTaxaBoleto = dados_recebimento_pagamento_divisao.PercentTaxaBol_Rpd

                    ' A null payment-method column defaults to 1, so a null NumMdr_Rpd gives
                    ' MeioRecebimento 1, while a stored 3 gives 3.
                    If dados_recebimento_pagamento_divisao.IsColumnNull(dados_recebimento_pagamento_divisao.ColumnNames.NumMdr_Rpd) Then
                        recebimento.MeioRecebimento = 1
                    Else
                        recebimento.MeioRecebimento = dados_recebimento_pagamento_divisao.NumMdr_Rpd
                    End If
                    ' Starts from a fresh payment object for each row, filtered by the identifiers
                    ' just taken from the division row.
                    recebimentos_pagamentos = New RecebePgto
                    recebimentos_pagamentos.Where.Empresa_rpg.Value = empresa
                    recebimentos_pagamentos.Where.NumReceb_Rpg.Value = recebimento.Numero
                    recebimentos_pagamentos.Where.Tipo_Rpg.Value = recebimento.Tipo
                    recebimentos_pagamentos.Where.NumCont_Rpg.Value = recebimento.Contador
                    recebimentos_pagamentos.Query.Load("AND")


                    ' Only the first matching payment row is read. If none matches, the receipt
                    ' keeps only the division-row data, and Depositado and Conciliado are never
                    ' assigned.
                    If Not recebimentos_pagamentos.DefaultView.EOF Then


                        dados_recebimentos_pagamentos = New RecebePgtoInfo
                        dados_recebimentos_pagamentos = recebimentos_pagamentos.GetInfoData

                        recebimento.Numero = dados_recebimentos_pagamentos.NumReceb_Rpg
                        recebimento.Tipo = dados_recebimentos_pagamentos.Tipo_Rpg
                        recebimento.ChequeBanco = dados_recebimentos_pagamentos.BancoChq_Rpg
                        recebimento.ChequeAgencia = dados_recebimentos_pagamentos.AgenciaChq_Rpg
                        recebimento.ChequeConta = dados_recebimentos_pagamentos.ContaChq_Rpg
                        recebimento.ChequeNumero = dados_recebimentos_pagamentos.Cheque_Rpg
                        ' Data is taken from the cheque extension column of the payment record.
                        recebimento.Data = dados_recebimentos_pagamentos.ProrrogaChq_Rpg
                        recebimento.DataCadastro = dados_recebimentos_pagamentos.DataCad_Rpg
                        recebimento.UsuarioResponsavel = dados_recebimentos_pagamentos.UserResp_Rpg
                        recebimento.UsuarioCadastro = dados_recebimentos_pagamentos.User_Rpg
                        recebimento.AgenciaDeposito = dados_recebimentos_pagamentos.AgenciaDep_Rpg
                        recebimento.ContaDeposito = dados_recebimentos_pagamentos.ContaDep_Rpg
                        If (dados_recebimentos_pagamentos.IsColumnNull(dados_recebimentos_pagamentos.ColumnNames.BancoDep_Rpg)) Then
                            recebimento.BancoDeposito = Nothing
                        Else
                            recebimento.BancoDeposito = dados_recebimentos_pagamentos.BancoDep_Rpg
                        End If
                        If (dados_recebimentos_pagamentos.IsColumnNull(dados_recebimentos_pagamentos.ColumnNames.DataDep_Rpg)) Then
                            recebimento.DataDeposito = Nothing
                        Else
                            recebimento.DataDeposito = dados_recebimentos_pagamentos.DataDep_Rpg
                        End If
                        If (dados_recebimentos_pagamentos.IsColumnNull(dados_recebimentos_pagamentos.ColumnNames.NumDep_Rpg)) Then
                            recebimento.NumeroDeposito = Nothing
                        Else
                            recebimento.NumeroDeposito = dados_recebimentos_pagamentos.NumDep_Rpg
                        End If
                        If (dados_recebimentos_pagamentos.IsColumnNull(dados_recebimentos_pagamentos.ColumnNames.DataDev_Rpg)) Then
                            recebimento.DataDevolucao = Nothing
                        Else
                            recebimento.DataDevolucao = dados_recebimentos_pagamentos.DataDev_Rpg
                        End If

                        ' The deposit lookup runs only when both bank and deposit number are
                        ' present. ContaDeposito is not checked here and is passed to the lookup
                        ' as is.
                        If Not IsNothing(recebimento.BancoDeposito) AndAlso Not IsNothing(recebimento.NumeroDeposito) Then

                            ' When the deposit exists, its own values replace the deposit fields
                            ' read from the payment record, and its user replaces UsuarioCadastro.
                            If depositos.LoadByPrimaryKey(recebimento.BancoDeposito.Value, recebimento.ContaDeposito, empresa, recebimento.NumeroDeposito.Value) Then
                                dados_depositos = depositos.GetInfoData
                                recebimento.Depositado = SimNao.Sim
                                recebimento.NumeroDeposito = dados_depositos.Numero_Dep
                                recebimento.BancoDeposito = dados_depositos.Banco_Dep
                                recebimento.ContaDeposito = dados_depositos.Conta_Dep
                                recebimento.AgenciaDeposito = dados_depositos.Agencia_Dep
                                recebimento.DataDeposito = dados_depositos.Data_Dep
                                recebimento.Conciliado = dados_depositos.Conciliado_Dep
                                recebimento.UsuarioCadastro = dados_depositos.UsrCad_dep
                                ' The accounting history is filled only on this path, so receipts
                                ' without a found deposit never get it.
                                recebimento.HistoricoContabil = dados_recebimento_pagamento_divisao.HistLancRec_Rpd

                                ' The statement lookup uses the values just read from the deposit,
                                ' with the deposit number passed as text. A hit forces Conciliado
                                ' to Sim whatever Conciliado_Dep said.
                                If extratos.LoadByPrimaryKey(recebimento.BancoDeposito.Value, recebimento.ContaDeposito, recebimento.DataDeposito.Value, empresa, recebimento.NumeroDeposito.ToString, 1) Then
                                    dados_extrato = extratos.GetInfoData
                                    recebimento.Conciliado = SimNao.Sim
                                    recebimento.DataConciliacao = dados_extrato.Data_doc
                                    recebimento.BancoDeposito = dados_extrato.Banco_doc
                                    recebimento.ContaDeposito = dados_extrato.Conta_doc
                                    ' The statement's document number is converted back to Integer
                                    ' to fit NumeroDeposito.
                                    recebimento.NumeroDeposito = CInt(dados_extrato.Numero_doc)
                                    recebimento.UsuarioCadastro = dados_extrato.UsrCad_doc
                                Else
                                    recebimento.Conciliado = SimNao.Nao
                                End If

                            Else
                                ' The receipt names a bank and number, but no deposit row exists
                                ' under that key.
                                recebimento.Depositado = SimNao.Nao
                            End If
                        Else
                            recebimento.Depositado = SimNao.Nao
                        End If
                    End If
                    ' Every receipt is appended here, including those whose payment record was not
                    ' found.
                    Me.Recebimentos.Add(recebimento)
                    recebimento_pagamento_divisao.MoveNext()
                Loop


            Catch ex As Exception
                ' The bare Throw rethrows the original exception with its stack trace, so the
                ' catch block adds no handling of its own.
                Throw
            End Try
        End Sub
    End Class
End Namespace
