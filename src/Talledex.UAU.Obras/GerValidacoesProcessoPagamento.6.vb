' Validates a payment process before it is saved. It checks parcel values against their discounts,
' the order and dates of parcel due dates, the service invoice municipality against the payment
' place, and linked discounts (supplier, item, fiscal work, CAP, accounting history, financial
' movement code, advance-notice date and total value). Each public check returns a
' ResultadoExecucao whose Sucesso flag and accumulated messages tell the caller what failed. Most
' checks keep collecting messages, while the advance-notice date checks return at the first
' violation. Both discount checks share ValidarCapDesconto, which loads the CAP through
' ConsultarCapPorChave. Missing accounting history on linked discounts is gathered into tuples and
' rendered as one grouped text by MontarMensagemValidacaoHistoricoContabilDesconto and
' MontarMensagemPorOrigem.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio

Partial Public Class GerValidacoesProcessoPagamento

#Region "DAL"

#Region "Validações de regras de gravação"

#Region "Aba: Valores do processo"

    ''' <summary>
    ''' Valida o valor do desconto da parcela
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarValoresDescontoParcela(ByVal parcelas As List(Of Parc_ProcInfo), ByVal descontos As List(Of AcrescDesc_ProcInfo), ByVal usuario As String) As ResultadoExecucao
        ' Works through every parcel and the whole discount list, adding one message per problem.
        ' The caller gets all value, CAP and history problems at once, unless the advance-notice
        ' date rule stops the run early.
        Dim resultado As New ResultadoExecucao
        Dim resultadoDescontoVinculado As New ResultadoExecucao
        Dim CAPDAL As New Repositorio.CAP
        Dim cfgUAU As New GerConfiguracoesUAU
        Dim strAntecipProc As String
        Dim permissao As New GerPermissoes
        Dim validaResp As New ValidadePermissao
        Try
            ' Starts as success, and each failing check flips it to False, so it never returns to
            ' True once a problem is found.
            resultado.Sucesso = True

            For Each parc In parcelas

                ' Rounding to two places means a value like 0.004 becomes 0 and is rejected. Only
                ' the zero case is tested here.
                If MetodosGerais.ArredN(parc.ValorParc_Proc, 2) = 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(String.Format("O valor da parcela <{0}> deve ser maior ou igual a 0.01.", parc.NumParc_Proc))
                End If

                If descontos.Count > 0 Then

                    Dim valorParcela = MetodosGerais.ArredN(parc.ValorParc_Proc, 2)
                    ' Only discounts whose NumParc_acd matches this parcel are summed. For
                    ' example, a parcel of 100.00 with discounts of 60.00 and 40.00 sums to
                    ' 100.00, and the <= test below rejects it because nothing would remain to
                    ' pay.
                    Dim somaDescontos = MetodosGerais.ArredN(descontos.FindAll(Function(x) x.NumParc_acd = parc.NumParc_Proc).Sum(Function(x) x.Valor_acd), 2)

                    If valorParcela <= somaDescontos Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(String.Format("O valor da parcela <{0}> está menor ou igual ao valor do desconto.", parc.NumParc_Proc))
                    End If
                End If

                ' Read per parcel because each parcel carries its own company. The value "Sim"
                ' makes a history text mandatory for that parcel's discounts.
                Dim configHistoricoContabil As Boolean = cfgUAU.ConsultaConfigEmpresa(parc.Empresa_proc, "WHistoricoContabil", "") = "Sim"

                ' Iterates all discounts, not only this parcel's. The CAP and history checks
                ' filter by parcel number, but the advance-date check further down runs for every
                ' discount on every parcel pass, using the current parcel's company and work.
                For Each item In descontos

                    If item.NumParc_acd = parc.NumParc_Proc Then
                        'Valida CAP utilizado para o desconto
                        resultadoDescontoVinculado = ValidarCapDesconto(item.Cap_acd, item.Modo_acd)
                        If Not resultadoDescontoVinculado.Sucesso Then
                            resultado.AddMensagem(String.Format("Para desconto normal {0}.", resultadoDescontoVinculado.Mensagem))
                            resultado.Sucesso = False
                        End If
                        If configHistoricoContabil AndAlso String.IsNullOrEmpty(item.HistLanc_acd) Then
                            resultado.AddMensagem("Histórico contábil para o desconto da parcela <" & parc.NumParc_Proc & "> é obrigatório, conforme configuração do sistema.")
                            resultado.AddMensagem("Configuração: Histórico contábil/complementar obrigatório.")
                            resultado.AddMensagem("Localizada em: Cadastro da empresa --> Config. Fiscais --> Fiscal geral.")
                            resultado.Sucesso = False
                        End If
                    End If

                    ' An empty setting disables the advance-notice rule. Users holding the
                    ' FIDATAPROC inclusion permission are also exempt. The setting and the
                    ' permission are re-queried for each discount/parcel pair.
                    strAntecipProc = cfgUAU.ConsultaConfigEmpresa(parc.Empresa_proc, "WNAntecipProc", "")
                    If strAntecipProc.Length > 0 AndAlso Not permissao.UsuarioPossuiPermissao(usuario, parc.Empresa_proc, parc.Obra_Proc, "FIDATAPROC", EnumPermissaoUAU.Inclusao).TemPermissao Then

                        ' The limit is today plus the configured days, cut to midnight by
                        ' formatting as dd/MM/yyyy and parsing back. For example, 3 days on the
                        ' 10th gives the 13th at 00:00, so a discount dated the 12th fails and one
                        ' dated the 13th passes. A non-numeric setting makes Double.Parse throw.
                        Dim dataLimitePermitida As DateTime = DateTime.Parse(DateAdd("d", Double.Parse(strAntecipProc), Date.Now).ToString("dd/MM/yyyy"))

                        If item.Data_acd < dataLimitePermitida Then

                            resultado.AddMensagem("Data de desconto da(s) parcela(s) não permitida!" & vbNewLine & vbNewLine & _
                                                  "O Processo de Pagamento deve ser gerado com " & Trim(strAntecipProc) & " dia(s) de antecedência devido configuração da empresa " & parc.Empresa_proc & ".")

                            resultado.Sucesso = False

                            ' Returns at once, so remaining parcels and discounts are not examined
                            ' and their messages are not added.
                            Return resultado

                        End If

                    End If

                Next

            Next

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Passes when both codes are zero, meaning neither was informed. Otherwise the codes must be
    ''' equal, so (0, 5) fails because only the both-zero pair is exempt.
    ''' </summary>
    Public Function ValidarCodMunicipioNf(municipioNf As Integer, municipioProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True

            If municipioNf = 0 And municipioProcesso = 0 Then
                Return resultado
            End If

            If municipioNf <> municipioProcesso Then
                resultado.Sucesso = False
                resultado.AddMensagem("O município da empresa prestadora de serviço da nota fiscal está divergente da praça de pagamento informada para o processo de serviço.")
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Process type 29 skips the past-date rule but must still have non-decreasing due dates in
    ''' list order. An empty list passes both rules.
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarDataVencimentoParcela(parc As List(Of Parc_ProcInfo), tipoProcesso As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dataAnterior As Date

        Try
            resultado.Sucesso = True
            If tipoProcesso <> 29 Then
                ' Compares with Date.Today, so a parcel due today passes. A single earlier date
                ' fails the whole list, and the method returns without checking the order.
                If parc.Where(Function(x) x.DtVencParc_Proc < Date.Today).Count > 0 Then
                    resultado.AddMensagem("Data de vencimento da(s) parcela(s) não pode ser menor que a data atual.")
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            ' List position is taken as parcel order, and equal consecutive dates are allowed.
            For i = 0 To parc.Count - 1
                'Não é possível a data de vencimento ser menor que a data de vencimento da parcela anterior
                If i > 0 Then

                    ' For due dates on the 10th, 20th and 15th, at i = 2 the previous date (20th)
                    ' is later than the 15th, so the third parcel's NumParc_Proc is reported. The
                    ' loop then stops, so only the first out-of-order parcel is named.
                    If dataAnterior > parc(i).DtVencParc_Proc Then
                        resultado.AddMensagem(String.Format("A data de vencimento da parcela <{0}> não pode ser inferior a data de vencimento da parcela anterior.", parc(i).NumParc_Proc))
                        resultado.Sucesso = False
                        Exit For
                    End If

                End If

                dataAnterior = parc(i).DtVencParc_Proc
            Next

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Aba: Descontos vinculados"

    ''' <summary>
    ''' Valida os descontos vinculados
    ''' </summary>
    <ComVisible(False)>
    Public Function ValidarDescontoVinculado(ByVal descontoVinculado As List(Of ProcessoPagamento), ByVal usuario As String, ByVal valorLiqParcela As Double) As ResultadoExecucao

        ' Each linked discount is a full ProcessoPagamento. Unlike the parcel check, Sucesso is
        ' not set per failure: it is derived at the end from whether any message was added.
        Dim resultado As New ResultadoExecucao
        Dim resultadoDescontoVinculado As New ResultadoExecucao
        Dim insumosGeralDal As New GerInsumosGeral
        Dim fornecedoresDAL As New GerFornecedores
        Dim itemDal As New Repositorio.Pessoas
        Dim itemDalObra As New GerObras
        Dim itemInsumosDal As New Repositorio.InsumosGeral
        Dim itemObrasDAL As New Repositorio.Obras
        Dim empresaProc As Short
        Dim obraProc As String
        Dim cfgUAU As New GerConfiguracoesUAU
        Dim strAntecipProc As String = String.Empty
        Dim permissao As New GerPermissoes
        Dim validaResp As New ValidadePermissao
        Dim dataLimitePermitida As DateTime
        Dim validacoesHistContabil As New List(Of Tuple(Of String, Integer, Byte))
        Dim totalValorDescontoVinculado As Double

        Try
            'Inicializar mensagens
            resultado.Sucesso = True
            resultado.LimparMensagem()

            ' The company, work, advance-days setting and permission come only from the first
            ' discount and are reused for every discount. If the first has no Dados_proc,
            ' strAntecipProc stays empty and the date rule is skipped for all of them.
            If descontoVinculado.Count > 0 AndAlso Not IsNothing(descontoVinculado(0).Dados_proc) Then
                empresaProc = descontoVinculado(0).Dados_proc.Empresa_proc
                obraProc = descontoVinculado(0).Dados_proc.Obra_Proc

                strAntecipProc = cfgUAU.ConsultaConfigEmpresa(empresaProc, "WNAntecipProc", "")
                validaResp = permissao.UsuarioPossuiPermissao(usuario, empresaProc, obraProc, "FIDATAPROC", EnumPermissaoUAU.Inclusao)

            End If

            For Each itemDescontoVinculado In descontoVinculado

                ' Discounts without Dados_proc are skipped entirely. They add no messages and add
                ' nothing to the total compared at the end.
                If Not IsNothing(itemDescontoVinculado.Dados_proc) Then

                    'Validações do processo
                    Dim custoFornecedor = fornecedoresDAL.ConsultarFornecedorProcPagamento(itemDescontoVinculado.Dados_proc.Empresa_proc, itemDescontoVinculado.Dados_proc.CodForn_Proc)

                    'Fornecedor não cadastrado na tabela FORN ou não está qualificado
                    If custoFornecedor.RowCount.Equals(0) Then
                        ' Adds a message without touching Sucesso. The final IsNullOrEmpty test
                        ' still turns the result into a failure.
                        resultado.AddMensagem(String.Format("Fornecedor <{0}> do desconto vinculado não cadastrado, inativo ou não está qualificado. Verifique.", itemDescontoVinculado.Dados_proc.CodForn_Proc))
                    End If

                    ''Validações do primeiro item do processo
                    If itemDescontoVinculado.ListaItensProcesso.Count > 0 Then

                        ' Only the first process item is checked for an active input record and
                        ' for its CAP.
                        Dim custoInsumo = insumosGeralDal.ConsultarInsumosGeralAtivoPorChave(itemDescontoVinculado.ListaItensProcesso(0).Itens_proc.CodInsProc_Item)

                        'Item do processo não possui cadastro
                        If custoInsumo.RowCount.Equals(0) Then
                            resultado.AddMensagem(String.Format("Item do processo <{0}> do desconto vinculado não possui cadastro. Verifique.", itemDescontoVinculado.ListaItensProcesso(0).Itens_proc.CodInsProc_Item))
                        End If

                        ' Mode 1 is always used here, so a linked discount must have a CAP, and
                        ' that CAP must not be of type 1 - Acréscimo/Desconto.
                        resultadoDescontoVinculado = ValidarCapDesconto(itemDescontoVinculado.ListaItensProcesso(0).Itens_proc.CapInsProc_Item, 1)
                        ''Valida CAP utilizado para o desconto
                        If resultadoDescontoVinculado.Sucesso = False Then
                            ' A blank entry visually separates the CAP message from earlier ones.
                            If resultado.Mensagem.Length > 0 Then
                                resultado.AddMensagem(" ")
                            End If
                            resultado.AddMensagem(String.Format("Para desconto vinculado {0}.", resultadoDescontoVinculado.Mensagem))
                        End If

                    End If

                    If itemDalObra.BuscarObraFiscal(itemDescontoVinculado.Dados_proc.Empresa_proc, itemDescontoVinculado.Dados_proc.ObrFiscal_Proc, usuario).RowCount = 0 Then
                        resultado.AddMensagem("Obra fiscal do desconto vinculado não possui cadastro.")
                    End If

                    Dim tipoFonteDescontoVinculado As Byte
                    ''Validações dos grids de parcelas e de centro custo
                    resultadoDescontoVinculado = ValidarHistoricoContabil(itemDescontoVinculado.ListaParcProc, 3, tipoFonteDescontoVinculado)

                    If Not resultadoDescontoVinculado.Sucesso Then
                        ' Tuple layout: Item1 is the discount code shown to the user. Item2 is the
                        ' origin (0 = CSF, 2 = discount parameters; other values are dropped by
                        ' the builder). Item3 is the source type, which must be 1, 2 or 3.
                        validacoesHistContabil.Add(New Tuple(Of String, Integer, Byte)(itemDescontoVinculado.CodigoDescrDesconto, itemDescontoVinculado.OrigemDesconto, tipoFonteDescontoVinculado))
                    End If

                    If itemDescontoVinculado.ListaParcProc.Count > 0 Then
                        If Not String.IsNullOrEmpty(itemDescontoVinculado.ListaParcProc(0).CategMovFin_Proc) Then
                            resultadoDescontoVinculado = ValidarCodigoMovimentacaoFinanceira(itemDescontoVinculado.ListaParcProc(0).CategMovFin_Proc)

                            'Item do código de movimentação financeira não possui cadastro
                            If resultadoDescontoVinculado.Sucesso = False Then
                                resultado.AddMensagem(String.Format("Código de movimentação financeira <{0}> do desconto vinculado não possui cadastro. Verifique.", itemDescontoVinculado.ListaParcProc(0).CategMovFin_Proc))
                            End If
                        End If

                        ' Only the first parcel's due date is compared with the limit, using the
                        ' permission read from the first discount. Like the parcel check, this
                        ' returns at the first violation.
                        If strAntecipProc.Length > 0 AndAlso Not validaResp.TemPermissao Then

                            ' Same derivation as in the parcel check: today plus N days at
                            ' midnight, where N is the company's advance-notice setting.
                            dataLimitePermitida = DateTime.Parse(DateAdd("d", Double.Parse(strAntecipProc), Date.Now).ToString("dd/MM/yyyy"))

                            If itemDescontoVinculado.ListaParcProc(0).DtVencParc_Proc < dataLimitePermitida Then

                                resultado.AddMensagem("Data do desconto vinculado não permitida!" & vbNewLine & vbNewLine & _
                                                      "O Processo de Pagamento deve ser gerado com " & Trim(strAntecipProc) & " dia(s) de antecedência devido configuração da empresa " & itemDescontoVinculado.Dados_proc.Empresa_proc & ".")
                                resultado.Sucesso = False
                                Return resultado

                            End If

                        End If

                        ' Adds every parcel of this discount, unrounded, to the running total
                        ' checked after the loop.
                        totalValorDescontoVinculado += itemDescontoVinculado.ListaParcProc.Sum(Function(x) x.ValorParc_Proc)

                    End If

                End If

            Next

            ' The grouped history text is appended once, after a blank separator if other messages
            ' already exist.
            If validacoesHistContabil.Count > 0 Then
                If resultado.Mensagem.Length > 0 Then resultado.AddMensagem(" ")

                resultado.AddMensagem(MontarMensagemValidacaoHistoricoContabilDesconto(validacoesHistContabil))
            End If

            ' For example, linked discounts of 30.00 and 70.00 against a first parcel of 100.00
            ' give 100.00 >= 100.00 and are rejected. No rounding is applied on either side.
            If totalValorDescontoVinculado >= valorLiqParcela Then
                resultado.AddMensagem("O valor dos descontos vinculados está maior ou igual ao valor da primeira parcela do processo de pagamento.")
            End If

            ' Any message makes the result fail, including supplier, item and fiscal work messages
            ' that never set Sucesso themselves.
            resultado.Sucesso = String.IsNullOrEmpty(resultado.Mensagem)

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Splits the queued failures by origin (0 to "a pagar" buckets, 2 to "pago" buckets) and then
    ''' by source type. It renders a fixed header followed by one section per origin.
    ''' </summary>
    Private Function MontarMensagemValidacaoHistoricoContabilDesconto(listValidacaoHistContabil As List(Of Tuple(Of String, Integer, Byte))) As String
        Dim strBuilder As New StringBuilder

        Try
            Dim pendenteHistoricoPagar As New Dictionary(Of Byte, List(Of String)) From {
                {1, New List(Of String)}, {2, New List(Of String)}, {3, New List(Of String)}
            }
            Dim pendenteHistoricoPago As New Dictionary(Of Byte, List(Of String)) From {
                {1, New List(Of String)}, {2, New List(Of String)}, {3, New List(Of String)}
            }

            For Each tuplaHistContabil In listValidacaoHistContabil
                Dim descrDesconto As Object = tuplaHistContabil.Item1
                Dim origemDesconto As Object = tuplaHistContabil.Item2
                Dim tipoFonteDesconto As Object = tuplaHistContabil.Item3

                ' Tuple items were copied into Object variables, so this comparison and the
                ' dictionary lookups below convert the values at run time. A source type other
                ' than 1, 2 or 3 has no bucket.
                If origemDesconto = 0 Then
                    pendenteHistoricoPagar(tipoFonteDesconto).Add(descrDesconto)
                ElseIf origemDesconto = 2 Then
                    pendenteHistoricoPago(tipoFonteDesconto).Add(descrDesconto)
                End If
            Next

            ' The header and configuration path are always written, even if both origin sections
            ' come out empty.
            strBuilder.AppendLine("Há descontos sem o histórico contábil. O histórico contábil a pagar e pago são obrigatórios, conforme configuração do sistema.")
            strBuilder.AppendLine("Configuração: Histórico contábil/complementar obrigatório.")
            strBuilder.AppendLine("Localizada em: Cadastro da empresa --> Config. Fiscais --> Fiscal geral.")
            strBuilder.AppendLine()
            strBuilder.AppendLine(MontarMensagemPorOrigem(0, pendenteHistoricoPagar))
            strBuilder.AppendLine(MontarMensagemPorOrigem(2, pendenteHistoricoPago))

            Return strBuilder.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Function MontarMensagemPorOrigem(tipoOrigem As Byte, pendencias As Dictionary(Of Byte, List(Of String))) As String
        Dim strBuilder As New StringBuilder
        ' Origin 0 gets the CSF wording, and any other value gets the discount-parameter wording.
        Dim suffixOrigem = If(tipoOrigem = 0, "de CSF", "dos parâmetros de desconto")

        ' Source type 1 lists discounts missing only the payable history, type 2 lists those
        ' missing only the paid history, and type 3 lists those missing both.
        If pendencias(1).Any Then
            strBuilder.AppendLine($"    Segue os descontos originados {suffixOrigem} que estão sem o histórico a pagar:")
            For Each codigoDescHistContabil In pendencias(1)
                strBuilder.AppendLine($"        {codigoDescHistContabil}")
            Next
        End If

        If pendencias(2).Any Then
            strBuilder.AppendLine($"    Segue os descontos originados {suffixOrigem} que estão sem o histórico pago:")
            For Each codigoDescHistContabil In pendencias(2)
                strBuilder.AppendLine($"        {codigoDescHistContabil}")
            Next
        End If

        If pendencias(3).Any Then
            strBuilder.AppendLine($"    Segue os descontos originados {suffixOrigem} que estão sem o histórico a pagar e pago:")
            For Each codigoDescHistContabil In pendencias(3)
                strBuilder.AppendLine($"        {codigoDescHistContabil}")
            Next
        End If

        ' The path to a default history is appended only when at least one section was written. An
        ' origin with no pending discounts therefore returns an empty string.
        If strBuilder.Length > 0 Then
            If tipoOrigem = 0 Then
                strBuilder.AppendLine("    É possível adicionar um histórico padrão para o(s) desconto(s) originado(s) de CSF. Segue o caminho abaixo:")
                strBuilder.AppendLine("        Módulo Financeiro -> Geral -> Configuração fiscal de tributos -> Impostos -> Manutenção do Código do imposto -> Folder Histórico Padrão")
                strBuilder.AppendLine("        Ou")
                strBuilder.AppendLine("        Módulo Fiscal -> Fiscal -> Configuração fiscal de tributos -> Impostos -> Manutenção do Código do imposto -> Folder Histórico Padrão")
                strBuilder.AppendLine()
            Else
                strBuilder.AppendLine("    É possível adicionar um histórico padrão para o(s) desconto(s) originado(s) dos parâmetros de desconto. Segue os caminhos abaixo:")
                strBuilder.AppendLine("        Obras -> Geral -> Parâmetros de desconto -> Manutenção do desconto -> Folder Histórico Padrão")
                strBuilder.AppendLine()
            End If
        End If

        Return strBuilder.ToString
    End Function

#Region "CAP - Contas a pagar e receber"

    ''' <summary>
    ''' tipoDesconto 0 rejects a CAP of type 0 - Geral. Any other value rejects type 1 -
    ''' Acréscimo/Desconto, so other CAP types pass. An empty CAP is an error only when tipoDesconto
    ''' is 1. Messages start in lower case because callers embed them in "Para desconto ... {0}.".
    ''' </summary>
    Public Function ValidarCapDesconto(cap As String, tipoDesconto As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim dadosCAP As Repositorio.CAP

        Try
            resultado.Sucesso = True

            If String.IsNullOrEmpty(cap) Then
                If tipoDesconto = 1 Then
                    resultado.AddMensagem("o CAP não foi informado.")
                    resultado.Sucesso = False
                End If
            Else
                dadosCAP = ConsultarCapPorChave(cap)
                ' Zero rows means the code does not exist or is inactive, because the query only
                ' returns rows with AtInat_cger = 0.
                If dadosCAP.RowCount = 0 Then
                    resultado.AddMensagem(String.Format("o CAP {0}  está inativo ou não possui cadastro.", cap))
                    resultado.Sucesso = False
                Else
                    ' For example, a normal discount in mode 0 pointing to a type 0 CAP is
                    ' rejected, and a linked discount (mode 1) pointing to a type 1 CAP is
                    ' rejected.
                    If tipoDesconto = 0 Then
                        If dadosCAP.TipoCap_Cger = 0 Then
                            resultado.AddMensagem(String.Format("o CAP {0} - {1} não pode ser utilizado para o desconto, pois é do tipo 0 - Geral. É necessário escolher um CAP do tipo 1 - Acréscimo/Desconto.", dadosCAP.Codigo_cger, dadosCAP.Desc_cger))
                            resultado.Sucesso = False
                        End If
                    Else
                        If dadosCAP.TipoCap_Cger = 1 Then
                            resultado.AddMensagem(String.Format("o CAP {0} - {1} não pode ser utilizado para o desconto, pois é do tipo 1 - Acréscimo/Desconto. É necessário escolher um CAP do tipo  0 - Geral.", dadosCAP.Codigo_cger, dadosCAP.Desc_cger))
                            resultado.Sucesso = False
                        End If
                    End If

                End If
            End If

            'Retornar cenário com validações no CAP
            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the active CAP rows for the code into a new repository object, and callers read
    ''' RowCount to decide whether the CAP exists.
    ''' </summary>
    Public Function ConsultarCapPorChave(cap As String) As Repositorio.CAP
        Dim qcap As New Repositorio.CAP
        Dim sql As String = String.Empty

        Try
            ' A Nothing code is treated as empty, and single quotes are doubled so a code
            ' containing an apostrophe stays inside the SQL string literal.
            sql = String.Format("SELECT * FROM CAP 
                           WHERE Codigo_cger = '{0}'
								         AND AtInat_cger = 0", If(cap, String.Empty).Replace("'", "''"))
            qcap.loadDefaultView(sql)
            'Retornar dados
            Return qcap
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#End Region

#End Region

#End Region

End Class
