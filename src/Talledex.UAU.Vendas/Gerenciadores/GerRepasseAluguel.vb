' Records the taxes withheld on rental-transfer administration fees, one assessment at a time, and
' can undo an assessment. ApurarImpostoRetido reads candidate groups (company, project, sale,
' owner, receipt date) from the query built by ConsultarAgrupamentoApuracao and rejects the whole
' run if any group lacks a municipality or fiscal service code. For each group it then sums
' fee-related amounts through BuscarTaxaAdminstracao, loads the tax configuration and checks it
' with ValidarImpostosApuracao. Groups that pass go to GravarApuracaoImpostoRetido, which in one
' thread transaction inserts the header, the per-tax rows from PreencherImpostosRetido and stamps
' the transfer rows. ExcluirApuracaoRepasse reverses those writes, and PodeExcluirApuracao reports
' whether linked rows are already paid or invoiced.
Imports Talledex.UAU
Namespace Gerenciadores

    ''' <summary>
    ''' ComClass makes Visual Basic generate COM class and interface identities, so the public
    ''' members below are also reachable by COM clients, not only by .NET callers.
    ''' </summary>
    <ComClass()>
    Public Class GerRepasseAluguel
        Implements IDisposable


        ''' <summary>
        ''' Created once per instance; the property hands out this same list object, so anything a
        ''' caller adds or clears is seen by every other holder of the instance.
        ''' </summary>
        Private _inconsistencias As New List(Of String)
        ''' <summary>
        '''  Lista com as inconsistências encontradas durante o processamento
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Inconsistencias As List(Of String)
            Get
                Return Me._inconsistencias
            End Get
        End Property

        ''' <summary>
        ''' Set by the first Dispose call and never reset; the instance holds no field that needs
        ''' releasing.
        ''' </summary>
        Private disposedValue As Boolean
        ''' <summary>
        ''' Libera os recursos
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then

            End If
            ' Runs whether or not disposing is true, so a second Dispose call changes nothing.
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' Libera os recursos
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' The class declares no finalizer, so this public overload is the only way
            ' Dispose(Boolean) is reached, always with disposing set to True.
            Dispose(True)
        End Sub

        ''' <summary>
        ''' Apura os impostos a serem retidos
        ''' </summary>
        ''' <param name="EmpresaObra"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ApurarImpostoRetido(ByVal EmpresaObra As String) As Comp.ResultadoExecucao
            ' Works in two phases: a first pass over the recordset validates each owner key and
            ' builds one DTO per row, and only if that whole pass succeeded does a second pass
            ' compute fees and record assessments. One invalid key in phase one therefore stops
            ' every group from being recorded, and the returned result carries the gathered
            ' messages instead.
            With Me
                ' The catch block only rethrows, so any database or conversion error reaches the
                ' caller with its original stack; nothing here closes the recordsets.
                Try
                    Dim agrupamentos As New List(Of DTOs.RepasseAluguel.DTOAgrupamentoRepasse)
                    Dim ven As New UAU.Repositorio.Vendas
                    Dim sMsgFinal As New System.Text.StringBuilder
                    Dim Msg As System.Text.StringBuilder
                    Dim resNota As Comp.ResultadoExecucao
                    Dim rs As UAUADODB.Recordset
                    Dim agr As DTOs.RepasseAluguel.DTOAgrupamentoRepasse
                    Dim oConfImpostoCodServFiscal As Fiscal.AliquotaImpostoCodigoServicoFiscal
                    Dim resBase As New Comp.ResultadoExecucao
                    Dim errorResultado As New Comp.ResultadoExecucao
                    ' Holds the previous row's key in the form Empresa-Obra-Venda-Pessoa. Each
                    ' real key contains three hyphens, so the first row always counts as a new
                    ' key.
                    Dim proprietarioAnterior As String = ""

                    sMsgFinal = New System.Text.StringBuilder
                    ' The query already excludes rows that belong to an assessment, so rerunning
                    ' the method only picks up entries not yet assessed.
                    Dim sSelect As String = Me.ConsultarAgrupamentoApuracao(EmpresaObra)

                    rs = ven.ExecuteSql(sSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

                    ' Starts as success; every later failure sets it to False and nothing sets it
                    ' back, so one failure decides the outcome of the whole call.
                    errorResultado.Sucesso = True
                    While Not rs.EOF


                        ' The rows are ordered by company, project, sale, owner and then receipt
                        ' date, so rows of one key arrive together and this test is true only on
                        ' the first of them. Example: a sale and owner with two receipt dates
                        ' yields two rows, and only the first is checked here.
                        If proprietarioAnterior <> rs.Fields("Empresa_cpd").Value & "-" & rs.Fields("Obra_Rec").Value & "-" & rs.Fields("NumVend_Rec").Value & "-" & rs.Fields("CodPes_cpd").Value Then
                            ' Concatenating with an empty string turns a DBNull into an empty
                            ' string, so both NULL and blank values fail this check.
                            If rs.Fields("MunicipioEmpresa").Value & "" = "" Then

                                ' Messages accumulate across keys, so a single key can add up to
                                ' three blocks, one per missing item.
                                sMsgFinal.AppendLine("Não foi possível gerar a apuração:")
                                sMsgFinal.AppendLine("  Empresa: " & rs.Fields("Empresa_cpd").Value)
                                sMsgFinal.AppendLine("  Obra: " & rs.Fields("Obra_Rec").Value)
                                sMsgFinal.AppendLine("  Venda: " & rs.Fields("NumVend_Rec").Value)
                                sMsgFinal.AppendLine("  Proprietário: " & rs.Fields("CodPes_cpd").Value)
                                sMsgFinal.AppendLine("")
                                sMsgFinal.AppendLine("  A empresa do repasse não possui um município informado.")
                                errorResultado.Sucesso = False
                            End If
                        End If

                        If proprietarioAnterior <> rs.Fields("Empresa_cpd").Value & "-" & rs.Fields("Obra_Rec").Value & "-" & rs.Fields("NumVend_Rec").Value & "-" & rs.Fields("CodPes_cpd").Value Then
                            ' In the query this column is produced by the same COALESCE expression
                            ' as MunicipioEmpresa, so this check passes or fails together with the
                            ' one above.
                            If rs.Fields("MunicipioPrestador").Value & "" = "" Then

                                sMsgFinal.AppendLine("Não foi possível gerar a apuração:")
                                sMsgFinal.AppendLine("  Empresa: " & rs.Fields("Empresa_cpd").Value)
                                sMsgFinal.AppendLine("  Obra: " & rs.Fields("Obra_Rec").Value)
                                sMsgFinal.AppendLine("  Venda: " & rs.Fields("NumVend_Rec").Value)
                                sMsgFinal.AppendLine("  Proprietário: " & rs.Fields("CodPes_cpd").Value)
                                sMsgFinal.AppendLine("")
                                sMsgFinal.AppendLine("  O prestador não possui um município informado.")
                                errorResultado.Sucesso = False
                            End If
                        End If

                        If proprietarioAnterior <> rs.Fields("Empresa_cpd").Value & "-" & rs.Fields("Obra_Rec").Value & "-" & rs.Fields("NumVend_Rec").Value & "-" & rs.Fields("CodPes_cpd").Value Then
                            ' The fiscal service code is needed later to look up the tax
                            ' configuration for the group.
                            If rs.Fields("NumCsf_vrec").Value & "" = "" Then

                                sMsgFinal.AppendLine("Não foi possível gerar a apuração:")
                                sMsgFinal.AppendLine("  Empresa: " & rs.Fields("Empresa_cpd").Value)
                                sMsgFinal.AppendLine("  Obra: " & rs.Fields("Obra_Rec").Value)
                                sMsgFinal.AppendLine("  Venda: " & rs.Fields("NumVend_Rec").Value)
                                sMsgFinal.AppendLine("  Proprietário: " & rs.Fields("CodPes_cpd").Value)
                                sMsgFinal.AppendLine("")
                                sMsgFinal.AppendLine("  A venda não possui código de serviço fiscal.")
                                errorResultado.Sucesso = False
                            End If
                        End If

                        ' After the first failure no further rows are collected, even valid ones,
                        ' because phase two will not run anyway.
                        If errorResultado.Sucesso Then
                            agr = New DTOs.RepasseAluguel.DTOAgrupamentoRepasse
                            agr.Empresa = rs.Fields("Empresa_cpd").Value
                            agr.Pessoa = rs.Fields("CodPes_cpd").Value
                            agr.Venda = rs.Fields("NumVend_Rec").Value
                            agr.Obra = rs.Fields("Obra_Rec").Value
                            agr.DataRecebimento = rs.Fields("Data_Rec").Value
                            agr.CodigoServico = rs.Fields("NumCsf_vrec").Value
                            agr.TipoPessoa = rs.Fields("tipo_pes").Value
                            agr.MunicipioEmpresa = rs.Fields("MunicipioEmpresa").Value
                            agr.MunicipioPrestador = rs.Fields("MunicipioPrestador").Value
                            ' Must start at zero because BuscarTaxaAdminstracao adds each query
                            ' result onto this field with +=.
                            agr.ValorTxAdm = 0
                            agrupamentos.Add(agr)
                        End If

                        ' Updated only after all three checks, so the comparisons above always see
                        ' the key of the previous row.
                        proprietarioAnterior = rs.Fields("Empresa_cpd").Value & "-" & rs.Fields("Obra_Rec").Value & "-" & rs.Fields("NumVend_Rec").Value & "-" & rs.Fields("CodPes_cpd").Value

                        ' Moves on even after a failure, so every invalid key in the result set
                        ' gets its own message.
                        rs.MoveNext()
                    End While

                    ' Reached only when every key passed phase one; each DTO is then handled
                    ' independently.
                    If errorResultado.Sucesso Then
                        For Each agr In agrupamentos

                            ' Reset per group and preloaded with the group header, so a failing
                            ' group's message never includes text from the groups before it.
                            sMsgFinal.Clear()
                            sMsgFinal.AppendLine("Não foi possível gerar a apuração:")
                            sMsgFinal.AppendLine("  Empresa: " & agr.Empresa)
                            sMsgFinal.AppendLine("  Obra: " & agr.Obra)
                            sMsgFinal.AppendLine("  Venda: " & agr.Venda)
                            sMsgFinal.AppendLine("  Proprietário: " & agr.Pessoa)
                            sMsgFinal.AppendLine("")

                            ' A fresh configuration object per group; it is replaced by the loaded
                            ' configuration only when the fee total is positive.
                            oConfImpostoCodServFiscal = New Fiscal.AliquotaImpostoCodigoServicoFiscal()

                            'verifica se a empresa possui uma cidade cadastrada
                            If agr.MunicipioEmpresa > 0 Then

                                ' Sums the four kinds of launch into agr.ValorTxAdm, and the
                                ' result is read right below.
                                BuscarTaxaAdminstracao(agr)

                                'verifica se a taxa de administração é positiva.
                                If agr.ValorTxAdm > 0 Then

                                    ' Looks up the tax rates, base percentages, CAP codes and
                                    ' histories for this company, owner, service code and the two
                                    ' municipalities, as an outbound note for the owner's person
                                    ' type.
                                    oConfImpostoCodServFiscal = New Fiscal.GerCodigoServicos().BuscaConfiguracaoImpostosCodigoServicoFiscal(agr.Empresa, agr.Pessoa, agr.CodigoServico, agr.MunicipioEmpresa, agr.MunicipioPrestador, Fiscal.TipoNotaFiscais.Saida, agr.TipoPessoa, "", "")
                                    ' resBase is replaced here with a new result; the two else
                                    ' branches below set it to False, so a success left over from
                                    ' an earlier group cannot carry into this one.
                                    resBase = ValidarImpostosApuracao(oConfImpostoCodServFiscal, agr.Empresa)

                                    If Not resBase.Sucesso Then


                                        sMsgFinal.AppendLine("  Os impostos do código de serviço " & agr.CodigoServico & " estão incompletos: ")
                                        sMsgFinal.AppendLine(resBase.Mensagem)
                                    End If
                                Else
                                    ' Example: administration fees of 120, a cancellation of -20,
                                    ' a complement of 10 and a retention row with costs of 300 and
                                    ' fee 50 (contributing -250) add up to -140, which lands here.
                                    sMsgFinal.AppendLine("  O valor do repasse referente a taxa de administração deve ser positivo.")
                                    resBase.Sucesso = False
                                End If

                            Else

                                sMsgFinal.AppendLine("  O endereço da empresa não possui o código do município cadastrado.")
                                resBase.Sucesso = False

                            End If

                            ' Each group is written in its own transaction, so groups recorded
                            ' before a later failure or exception stay committed.
                            If resBase.Sucesso Then
                                GravarApuracaoImpostoRetido(agr, oConfImpostoCodServFiscal)
                            Else
                                ' A failed group marks the whole call as failed but the loop keeps
                                ' going, so later valid groups are still recorded.
                                errorResultado.Sucesso = False
                                errorResultado.AddMensagem(sMsgFinal.ToString)
                            End If
                        Next

                    Else
                        ' Phase-one messages go out as one block holding every invalid key.
                        errorResultado.AddMensagem(sMsgFinal.ToString)
                    End If

                    ' On full success the result holds no message; groups whose tax total was zero
                    ' are skipped without any message.
                    Return errorResultado

                Catch ex As Exception
                    Throw
                End Try
            End With
        End Function

        ''' <summary>
        ''' Grava a apuração do imposto retido
        ''' </summary>
        ''' <param name="agrupamento"></param>
        ''' <param name="oConfImpostoCodServFiscal"></param>
        ''' <remarks></remarks>
        Private Sub GravarApuracaoImpostoRetido(ByVal agrupamento As DTOs.RepasseAluguel.DTOAgrupamentoRepasse, ByVal oConfImpostoCodServFiscal As UAU.Fiscal.AliquotaImpostoCodigoServicoFiscal)
            ' Begin, commit and rollback below all go through this same thread-level manager, and
            ' every insert and update in the called methods runs between them.
            Dim oTransactionMgr As UAU.DAL.TransactionMgr
            oTransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr
            ' Zero at the time the header is inserted; the real total is known only after the tax
            ' rows exist.
            Dim TotalImpostoRetido As Double = 0

            Try

                'Inicia a transação da apuração e impostos retidos
                oTransactionMgr.BeginTransaction()

                'Monta o objeto de custas divisao apuracao para insert
                Dim oCustasProprietarioDivisaoApuracaoInfo As New Repositorio.CustasProprietarioDivisaoApuracaoInfo
                ' The header is keyed by company, project, sale, owner and receipt date, matching
                ' one DTO from the grouping query.
                oCustasProprietarioDivisaoApuracaoInfo.Empresa_cpda = agrupamento.Empresa
                oCustasProprietarioDivisaoApuracaoInfo.Obra_cpda = agrupamento.Obra
                oCustasProprietarioDivisaoApuracaoInfo.NumVenda_cpda = agrupamento.Venda
                oCustasProprietarioDivisaoApuracaoInfo.CodPesProprietario_cpda = agrupamento.Pessoa
                oCustasProprietarioDivisaoApuracaoInfo.DataRecebimento_cpda = agrupamento.DataRecebimento

                'a base total do imposto rentido será composta de todas as faturas que compõe a apuração
                oCustasProprietarioDivisaoApuracaoInfo.ValBaseImpostoTotal_cpda = agrupamento.ValorTxAdm

                ' The header is inserted first with a zero total because each tax row needs the
                ' header number; the total is written back by the update below.
                oCustasProprietarioDivisaoApuracaoInfo.ValImpostoRetidoTotal_cpda = TotalImpostoRetido

                ' The header starts with no invoice and no transfer number; PodeExcluirApuracao
                ' later uses a filled NumNf_cpda to block deletion.
                oCustasProprietarioDivisaoApuracaoInfo.SetColumnNull(oCustasProprietarioDivisaoApuracaoInfo.ColumnNames.EmpresaNf_cpda)
                oCustasProprietarioDivisaoApuracaoInfo.SetColumnNull(oCustasProprietarioDivisaoApuracaoInfo.ColumnNames.NumNf_cpda)
                oCustasProprietarioDivisaoApuracaoInfo.SetColumnNull(oCustasProprietarioDivisaoApuracaoInfo.ColumnNames.NumRepasseRpp_cpda)

                'Realiza o insert da apuração
                Dim codigoApuracao As Integer = Me.InserirCustasProprietarioDivisaoApuracao(oCustasProprietarioDivisaoApuracaoInfo)

                'Preenche os impostos retidos pela apuração
                TotalImpostoRetido = PreencherImpostosRetido(oConfImpostoCodServFiscal, codigoApuracao, agrupamento.ValorTxAdm)

                'Se o valor do imposto retido for maior que 0, fará o update da apuração
                'e insert dos repasses relacionados. Caso seja zero não apurará.
                If TotalImpostoRetido > 0 Then

                    'Realiza o update da apuração com o valor total do imposto retido
                    oCustasProprietarioDivisaoApuracaoInfo.Num_cpda = codigoApuracao
                    ' Num_cpda, set on the line above, points the update at the row just inserted,
                    ' and only the total changes here.
                    oCustasProprietarioDivisaoApuracaoInfo.ValImpostoRetidoTotal_cpda = TotalImpostoRetido
                    ' After this update the four calls below stamp the assessment number on the
                    ' rows of launch types 0 to 3 for the same company, sale, owner and receipt
                    ' date, so those rows are no longer picked up by later runs.
                    Me.AlterarCustasProprietarioDivisaoApuracao(oCustasProprietarioDivisaoApuracaoInfo)

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 0 - Taxa de Administração
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'Atualiza o número da apuração na Taxa de Administração
                    Me.AtualizarApuracaoNoRepasse(0, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento, codigoApuracao)

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 1 - Cancelamento de Taxa de Administração
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'Atualiza o número da apuração no Cancelamento de Taxa de Administração
                    Me.AtualizarApuracaoNoRepasse(1, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento, codigoApuracao)

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 2 - Complementação ao Repasse (positivo)
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'Atualiza o número da apuração na Complementação ao Repasse
                    Me.AtualizarApuracaoNoRepasse(2, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento, codigoApuracao)

                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    ' 3 - Retenção
                    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                    'Atualiza o número da apuração na Retenção
                    Me.AtualizarApuracaoNoRepasse(3, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento, codigoApuracao)

                Else
                    ' A zero total happens when each configured tax computes to zero, for example
                    ' when every base percentage is 0. The rollback removes the header and any
                    ' zero-value tax rows, and the transfer rows stay unstamped, so the group
                    ' comes back on the next run.
                    oTransactionMgr.RollbackTransaction()
                    ' Leaves without committing; the rollback above already ended the transaction.
                    Return
                End If

                ' Commits the header, its tax rows and the four stamping updates together.
                oTransactionMgr.CommitTransaction()

            Catch ex As Exception
                ' Any failure between begin and commit undoes every write for this group before
                ' the exception is rethrown.
                oTransactionMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Preenche os impostos da apuração
        ''' </summary>
        ''' <param name="oConfImpostoCodServFiscal"></param>
        ''' <param name="codigoApuracao"></param>
        ''' <param name="ValorTaxaAdministracao"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function PreencherImpostosRetido(ByVal oConfImpostoCodServFiscal As UAU.Fiscal.AliquotaImpostoCodigoServicoFiscal, ByVal codigoApuracao As Integer, ByVal ValorTaxaAdministracao As Double) As Double
            ' Builds one tax row per tax whose rate is above zero and returns the sum of their tax
            ' values; every insert runs inside the transaction opened by
            ' GravarApuracaoImpostoRetido.
            Try
                Dim oImpostoRetido As UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo
                ' A Double local starts at zero, so with no configured tax the method returns 0.
                Dim ValorTotalImpoRetido As Double
                ' Tax type codes used below are 0 for IRRF, 2 PIS, 3 COFINS, 4 CSLL, 5 INSS and 6
                ' ISS. Example for IRRF with a fee total of 1000, base percentage 100 and rate
                ' 1.5: base = 1000 * 100 / 100 = 1000 and tax = 1000 * 1.5 / 100 = 15.
                If oConfImpostoCodServFiscal.PorcIRRF_csf > 0 Then
                    oImpostoRetido = New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                    oImpostoRetido.NumCpda_cpdi = codigoApuracao
                    oImpostoRetido.TipoImposto_cpdi = 0
                    oImpostoRetido.CAP_cpdi = oConfImpostoCodServFiscal.IRRF_CAP
                    ' The base is a percentage of the summed fee; ArredN with 2 is applied to the
                    ' base and again to the tax computed from that base.
                    oImpostoRetido.ValBase_cpdi = Comp.MetodosGerais.ArredN(ValorTaxaAdministracao * oConfImpostoCodServFiscal.PorcBaseCalculoIRRF_csf / 100, 2)
                    oImpostoRetido.PorcAliquotaImposto_cpdi = oConfImpostoCodServFiscal.PorcIRRF_csf
                    oImpostoRetido.ValImposto_cpdi = Comp.MetodosGerais.ArredN(oImpostoRetido.ValBase_cpdi * oImpostoRetido.PorcAliquotaImposto_cpdi / 100, 2)
                    oImpostoRetido.HistLanc_cpdi = oConfImpostoCodServFiscal.IRRF_historico
                    ' The total adds the stored tax values, so the header total always matches the
                    ' sum of the inserted rows.
                    ValorTotalImpoRetido = ValorTotalImpoRetido + oImpostoRetido.ValImposto_cpdi
                    Me.InserirCustasProprietarioDivisaoApuracaoImpostoRetido(oImpostoRetido)
                End If

                ' Same steps as IRRF with the PIS fields; a row is inserted whenever the rate is
                ' positive, even if its computed tax is zero.
                If oConfImpostoCodServFiscal.PorcPIS_csf > 0 Then
                    oImpostoRetido = New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                    oImpostoRetido.NumCpda_cpdi = codigoApuracao
                    oImpostoRetido.TipoImposto_cpdi = 2
                    oImpostoRetido.CAP_cpdi = oConfImpostoCodServFiscal.PIS_CAP
                    oImpostoRetido.ValBase_cpdi = Comp.MetodosGerais.ArredN(ValorTaxaAdministracao * oConfImpostoCodServFiscal.PorcBaseCalculoPIS_csf / 100, 2)
                    oImpostoRetido.PorcAliquotaImposto_cpdi = oConfImpostoCodServFiscal.PorcPIS_csf
                    oImpostoRetido.ValImposto_cpdi = Comp.MetodosGerais.ArredN(oImpostoRetido.ValBase_cpdi * oImpostoRetido.PorcAliquotaImposto_cpdi / 100, 2)
                    oImpostoRetido.HistLanc_cpdi = oConfImpostoCodServFiscal.PIS_historico
                    ValorTotalImpoRetido = ValorTotalImpoRetido + oImpostoRetido.ValImposto_cpdi
                    Me.InserirCustasProprietarioDivisaoApuracaoImpostoRetido(oImpostoRetido)
                End If

                ' COFINS uses type code 3 and its own base percentage, CAP code and history.
                If oConfImpostoCodServFiscal.PorcCOFINS_csf > 0 Then
                    oImpostoRetido = New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                    oImpostoRetido.NumCpda_cpdi = codigoApuracao
                    oImpostoRetido.TipoImposto_cpdi = 3
                    oImpostoRetido.CAP_cpdi = oConfImpostoCodServFiscal.COFINS_CAP
                    oImpostoRetido.ValBase_cpdi = Comp.MetodosGerais.ArredN(ValorTaxaAdministracao * oConfImpostoCodServFiscal.PorcBaseCalculoCOFINS_csf / 100, 2)
                    oImpostoRetido.PorcAliquotaImposto_cpdi = oConfImpostoCodServFiscal.PorcCOFINS_csf
                    oImpostoRetido.ValImposto_cpdi = Comp.MetodosGerais.ArredN(oImpostoRetido.ValBase_cpdi * oImpostoRetido.PorcAliquotaImposto_cpdi / 100, 2)
                    oImpostoRetido.HistLanc_cpdi = oConfImpostoCodServFiscal.COFINS_historico
                    ValorTotalImpoRetido = ValorTotalImpoRetido + oImpostoRetido.ValImposto_cpdi
                    Me.InserirCustasProprietarioDivisaoApuracaoImpostoRetido(oImpostoRetido)
                End If

                ' CSLL uses type code 4 and its own base percentage, CAP code and history.
                If oConfImpostoCodServFiscal.PorcCSLL_csf > 0 Then
                    oImpostoRetido = New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                    oImpostoRetido.NumCpda_cpdi = codigoApuracao
                    oImpostoRetido.TipoImposto_cpdi = 4
                    oImpostoRetido.CAP_cpdi = oConfImpostoCodServFiscal.CSLL_CAP
                    oImpostoRetido.ValBase_cpdi = Comp.MetodosGerais.ArredN(ValorTaxaAdministracao * oConfImpostoCodServFiscal.PorcBaseCalculoCSLL_csf / 100, 2)
                    oImpostoRetido.PorcAliquotaImposto_cpdi = oConfImpostoCodServFiscal.PorcCSLL_csf
                    oImpostoRetido.ValImposto_cpdi = Comp.MetodosGerais.ArredN(oImpostoRetido.ValBase_cpdi * oImpostoRetido.PorcAliquotaImposto_cpdi / 100, 2)
                    oImpostoRetido.HistLanc_cpdi = oConfImpostoCodServFiscal.CSLL_historico
                    ValorTotalImpoRetido = ValorTotalImpoRetido + oImpostoRetido.ValImposto_cpdi
                    Me.InserirCustasProprietarioDivisaoApuracaoImpostoRetido(oImpostoRetido)
                End If

                ' INSS uses type code 5 and its own base percentage, CAP code and history.
                If oConfImpostoCodServFiscal.PorcINSS_csf > 0 Then
                    oImpostoRetido = New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                    oImpostoRetido.NumCpda_cpdi = codigoApuracao
                    oImpostoRetido.TipoImposto_cpdi = 5
                    oImpostoRetido.CAP_cpdi = oConfImpostoCodServFiscal.INSS_CAP
                    oImpostoRetido.ValBase_cpdi = Comp.MetodosGerais.ArredN(ValorTaxaAdministracao * oConfImpostoCodServFiscal.PorcBaseCalculoINSS_csf / 100, 2)
                    oImpostoRetido.PorcAliquotaImposto_cpdi = oConfImpostoCodServFiscal.PorcINSS_csf
                    oImpostoRetido.ValImposto_cpdi = Comp.MetodosGerais.ArredN(oImpostoRetido.ValBase_cpdi * oImpostoRetido.PorcAliquotaImposto_cpdi / 100, 2)
                    oImpostoRetido.HistLanc_cpdi = oConfImpostoCodServFiscal.INSS_historico
                    ValorTotalImpoRetido = ValorTotalImpoRetido + oImpostoRetido.ValImposto_cpdi
                    Me.InserirCustasProprietarioDivisaoApuracaoImpostoRetido(oImpostoRetido)
                End If

                ' ISS reads the _csfp fields rather than the _csf ones used by the other taxes.
                ' Example: fee 1000, base 60, rate 5 gives base 600 and tax 30.
                If oConfImpostoCodServFiscal.PorcISS_csfp > 0 Then
                    oImpostoRetido = New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo()
                    oImpostoRetido.NumCpda_cpdi = codigoApuracao
                    oImpostoRetido.TipoImposto_cpdi = 6
                    oImpostoRetido.CAP_cpdi = oConfImpostoCodServFiscal.ISS_CAP
                    oImpostoRetido.ValBase_cpdi = Comp.MetodosGerais.ArredN(ValorTaxaAdministracao * oConfImpostoCodServFiscal.PorcBaseCalculoISS_csfp / 100, 2)
                    oImpostoRetido.PorcAliquotaImposto_cpdi = oConfImpostoCodServFiscal.PorcISS_csfp
                    oImpostoRetido.ValImposto_cpdi = Comp.MetodosGerais.ArredN(oImpostoRetido.ValBase_cpdi * oImpostoRetido.PorcAliquotaImposto_cpdi / 100, 2)
                    oImpostoRetido.HistLanc_cpdi = oConfImpostoCodServFiscal.ISS_historico
                    ValorTotalImpoRetido = ValorTotalImpoRetido + oImpostoRetido.ValImposto_cpdi
                    Me.InserirCustasProprietarioDivisaoApuracaoImpostoRetido(oImpostoRetido)
                End If

                ' Example: IRRF 15 and ISS 30 configured for the same group return 45, which
                ' becomes the header total.
                Return ValorTotalImpoRetido

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Busca os valores das faturas para agrupar e somar valores da taxa de administração, cancelamento etc...
        ''' </summary>
        ''' <param name="agrupamento"></param> 
        ''' <remarks></remarks>
        Private Sub BuscarTaxaAdminstracao(ByVal agrupamento As DTOs.RepasseAluguel.DTOAgrupamentoRepasse)
            ' Adds four signed amounts onto agrupamento.ValorTxAdm, in this order: administration
            ' fees, retentions, fee cancellations and transfer complements. The order does not
            ' change the sum.
            Try
                ' One repository instance runs all four queries; each ExecuteSql result replaces
                ' rs.
                Dim ven As New UAU.Repositorio.Vendas
                Dim sSqlSelect As String
                Dim rs As UAUADODB.Recordset

                ' For administration fees the query returns one summed row per receipt date up to
                ' the group's date; with no matching rows the loop adds nothing.
                sSqlSelect = Me.ConsultarValoresRepasses(DTOs.RepasseAluguel.TipoLancamento.TaxaAdministracao, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento)

                'Executa a consulta
                rs = ven.ExecuteSql(sSqlSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                'Percorre os dados
                While Not rs.EOF
                    ' CDbl throws on a NULL value, for example a SUM over rows whose fee is all
                    ' NULL, and the exception propagates to ApurarImpostoRetido.
                    agrupamento.ValorTxAdm += CDbl(rs.Fields("ValorTxAdm").Value)
                    rs.MoveNext()
                End While

                ' Each retention row contributes (costs - fee) * -1; costs of 300 and fee 50 add
                ' -250.
                sSqlSelect = Me.ConsultarValoresRepasses(DTOs.RepasseAluguel.TipoLancamento.Retencao, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento)

                'Executa a consulta
                rs = ven.ExecuteSql(sSqlSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                'Percorre os dados
                While Not rs.EOF
                    agrupamento.ValorTxAdm += CDbl(rs.Fields("ValorTxAdm").Value)
                    rs.MoveNext()
                End While

                ' Cancellation rows come back negated, so a cancelled fee of 20 adds -20.
                sSqlSelect = Me.ConsultarValoresRepasses(DTOs.RepasseAluguel.TipoLancamento.CancelamentoTaxaAdministracao, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento)

                'Executa a consulta
                rs = ven.ExecuteSql(sSqlSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                'Percorre os dados
                While Not rs.EOF
                    agrupamento.ValorTxAdm += CDbl(rs.Fields("ValorTxAdm").Value)
                    rs.MoveNext()
                End While

                ' Complement rows are added as they are, with no sign change.
                sSqlSelect = Me.ConsultarValoresRepasses(DTOs.RepasseAluguel.TipoLancamento.ComplementacaoRepasse, agrupamento.Empresa, agrupamento.Venda, agrupamento.Pessoa, agrupamento.DataRecebimento)

                'Executa a consulta
                rs = ven.ExecuteSql(sSqlSelect, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                'Percorre os dados
                While Not rs.EOF
                    agrupamento.ValorTxAdm += CDbl(rs.Fields("ValorTxAdm").Value)
                    rs.MoveNext()
                End While

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Valida os impostos da configuração
        ''' </summary>
        ''' <param name="oConfImpostoCodServFiscal"></param>
        ''' <param name="Empresa"></param>
        ''' <returns>Retorna o resultado com a mensagem de erro caso haja algum imposto obrigatório não cadastrado ou vazio</returns>
        ''' <remarks></remarks>
        Private Function ValidarImpostosApuracao(ByVal oConfImpostoCodServFiscal As UAU.Fiscal.AliquotaImpostoCodigoServicoFiscal,
                                                 ByVal Empresa As Integer) As Comp.ResultadoExecucao
            ' Returns success when at least one tax rate is positive and each positive tax has a
            ' CAP code, plus a history when the company requires one; otherwise it returns failure
            ' with the missing items in Mensagem.
            Try
                ' Msg collects the missing items for one tax and is cleared before each tax; sMsg
                ' holds the full text returned to the caller.
                Dim Msg As New System.Text.StringBuilder
                Dim sMsg As New System.Text.StringBuilder
                Dim resultado As New Comp.ResultadoExecucao
                resultado.LimparMensagem()
                resultado.Sucesso = True

                ' Tells the checks below whether any tax has a positive rate; when none does, the
                ' per-tax checks are skipped.
                Dim nImpostos As Boolean = True

                'Verifica se a Configuração possui ao menos 1 imposto configurado
                If Not ((oConfImpostoCodServFiscal.PorcIRRF_csf > 0) _
                        Or (oConfImpostoCodServFiscal.PorcPIS_csf > 0) _
                        Or (oConfImpostoCodServFiscal.PorcCOFINS_csf > 0) _
                        Or (oConfImpostoCodServFiscal.PorcCSLL_csf > 0) _
                        Or (oConfImpostoCodServFiscal.PorcINSS_csf > 0) _
                        Or (oConfImpostoCodServFiscal.PorcISS_csfp > 0)) Then

                    ' With no positive rate at all, this is the only message produced.
                    sMsg.AppendLine("    - Não possui nenhum tipo de imposto cadastrado.")

                    sMsg.Append(Msg.ToString)
                    resultado.Sucesso = False
                    ' Skips the per-tax checks, which could not fail anyway since each needs a
                    ' positive rate.
                    nImpostos = False
                End If

                'Se possuir pelo menos um imposto, verifica se todos os dados estão preenchidos.
                'se não estiverem então a venda atual não pode ser incluída, uma vez que não cumpre
                'os requisitos para gerar a nota
                If nImpostos = True Then
                    ' True only when the company setting WHistoricoContabil reads SIM in any
                    ' letter case; any other value makes the histories optional.
                    Dim nConfig As Boolean
                    ' The configuration manager is disposed as soon as the single setting has been
                    ' read.
                    Using gerConfigUAU As New Comp.GerConfiguracoesUAU
                        nConfig = IIf(gerConfigUAU.ConsultaConfigEmpresa(Empresa, "WHistoricoContabil", "").ToUpper() <> "SIM", False, True)
                    End Using

                    'cap = null e histórico não for obrigatório na empresa
                    'não pode apurar o imposto
                    If oConfImpostoCodServFiscal.PorcIRRF_csf > 0 Then
                        ' Cleared so that the check below reports only IRRF's own missing items.
                        Msg.Clear()
                        ' A CAP code is required for every tax with a positive rate, whatever the
                        ' company setting says.
                        If String.IsNullOrEmpty(oConfImpostoCodServFiscal.IRRF_CAP) Then
                            Msg.AppendLine("    - Cap IRRF")
                        End If
                        ' And evaluates both operands, which is harmless here because both are
                        ' plain Boolean checks.
                        If nConfig And String.IsNullOrEmpty(oConfImpostoCodServFiscal.IRRF_historico) Then
                            Msg.AppendLine("    - Histórico IRRF")
                        End If
                        ' Example: IRRF rate 1.5 with an empty CAP and an empty history under SIM
                        ' produces the heading line followed by two item lines.
                        If Not String.IsNullOrEmpty(Msg.ToString) Then
                            sMsg.AppendLine("    O código do imposto de IRRF, não foi informado ou está incorreto.")
                            sMsg.Append(Msg.ToString)
                            resultado.Sucesso = False
                        End If
                    End If

                    ' PIS follows the same rule: CAP always, history only when nConfig is True.
                    If oConfImpostoCodServFiscal.PorcPIS_csf > 0 Then
                        Msg.Clear()
                        If String.IsNullOrEmpty(oConfImpostoCodServFiscal.PIS_CAP) Then
                            Msg.AppendLine("    - Cap PIS")
                        End If
                        If nConfig And String.IsNullOrEmpty(oConfImpostoCodServFiscal.PIS_historico) Then
                            Msg.AppendLine("    - Histórico PIS")
                        End If
                        If Not String.IsNullOrEmpty(Msg.ToString) Then
                            sMsg.AppendLine("    O código do imposto de PIS, não foi informado ou está incorreto.")
                            sMsg.Append(Msg.ToString)
                            resultado.Sucesso = False
                        End If
                    End If

                    ' COFINS follows the same rule as the taxes above.
                    If oConfImpostoCodServFiscal.PorcCOFINS_csf > 0 Then
                        Msg.Clear()
                        If String.IsNullOrEmpty(oConfImpostoCodServFiscal.COFINS_CAP) Then
                            Msg.AppendLine("    - Cap COFINS")
                        End If
                        If nConfig And String.IsNullOrEmpty(oConfImpostoCodServFiscal.COFINS_historico) Then
                            Msg.AppendLine("    - Histórico COFINS")
                        End If
                        If Not String.IsNullOrEmpty(Msg.ToString) Then
                            sMsg.AppendLine("    O código do imposto de COFINS, não foi informado ou está incorreto.")
                            sMsg.Append(Msg.ToString)
                            resultado.Sucesso = False
                        End If
                    End If

                    ' CSLL follows the same rule as the taxes above.
                    If oConfImpostoCodServFiscal.PorcCSLL_csf > 0 Then
                        Msg.Clear()
                        If String.IsNullOrEmpty(oConfImpostoCodServFiscal.CSLL_CAP) Then
                            Msg.AppendLine("    - Cap CSLL")
                        End If
                        If nConfig And String.IsNullOrEmpty(oConfImpostoCodServFiscal.CSLL_historico) Then
                            Msg.AppendLine("    - Histórico CSLL")
                        End If
                        If Not String.IsNullOrEmpty(Msg.ToString) Then
                            sMsg.AppendLine("    O código do imposto de CSLL, não foi informado ou está incorreto.")
                            sMsg.Append(Msg.ToString)
                            resultado.Sucesso = False
                        End If
                    End If
                    ' INSS follows the same rule as the taxes above.
                    If oConfImpostoCodServFiscal.PorcINSS_csf > 0 Then
                        Msg.Clear()
                        If String.IsNullOrEmpty(oConfImpostoCodServFiscal.INSS_CAP) Then
                            Msg.AppendLine("    - Cap INSS")
                        End If
                        If nConfig And String.IsNullOrEmpty(oConfImpostoCodServFiscal.INSS_historico) Then
                            Msg.AppendLine("    - Histórico INSS")
                        End If
                        If Not String.IsNullOrEmpty(Msg.ToString) Then
                            sMsg.AppendLine("    O código do imposto de INSS, não foi informado ou está incorreto.")
                            sMsg.Append(Msg.ToString)
                            resultado.Sucesso = False
                        End If
                    End If

                    ' ISS is selected by PorcISS_csfp, the same field PreencherImpostosRetido uses
                    ' to decide whether to insert its row.
                    If oConfImpostoCodServFiscal.PorcISS_csfp > 0 Then
                        Msg.Clear()
                        If String.IsNullOrEmpty(oConfImpostoCodServFiscal.ISS_CAP) Then
                            Msg.AppendLine("    - Cap ISS")
                        End If
                        If nConfig And String.IsNullOrEmpty(oConfImpostoCodServFiscal.ISS_historico) Then
                            Msg.AppendLine("    - Histórico ISS")
                        End If
                        If Not String.IsNullOrEmpty(Msg.ToString) Then
                            sMsg.AppendLine("    O código do imposto de ISS, não foi informado ou está incorreto.")
                            sMsg.Append(Msg.ToString)
                            resultado.Sucesso = False
                        End If
                    End If
                End If

                ' Mensagem is assigned only on failure, so a successful result carries no text.
                If Not resultado.Sucesso Then
                    resultado.Mensagem = sMsg.ToString
                End If

                Return resultado

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Monta a consulta para carregar o agrupamento dos repasses
        ''' </summary>
        ''' <param name="EmpresaObra"></param> 
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConsultarAgrupamentoApuracao(ByVal EmpresaObra As String) As String
            ' Builds the query of candidate groups; its column names and ORDER BY are what
            ' ApurarImpostoRetido's key comparison depends on.
            Try
                Dim str As New System.Text.StringBuilder

                ' Each row is one company, project, owner, sale, receipt date, service code and
                ' person type combination.
                str.AppendLine(" SELECT CustasProprietarioDivisao.Empresa_cpd, Recebidas.Obra_Rec, CustasProprietarioDivisao.CodPes_cpd, ")
                str.AppendLine("        Recebidas.NumVend_Rec, Recebidas.Data_Rec, VendasRecebidas.NumCsf_vrec, Pessoas.tipo_pes, ")
                ' Uses the city of the neighbourhood linked to the company's address and falls
                ' back to the company's own city when that join finds nothing.
                str.AppendLine("        COALESCE(Bairro.NumCid_brr, Empresas.NumCid_emp) AS MunicipioEmpresa, ")
                ' Built from the same expression as MunicipioEmpresa, so both columns always carry
                ' equal values.
                str.AppendLine("        COALESCE(Bairro.NumCid_brr, Empresas.NumCid_emp) AS MunicipioPrestador ")
                str.AppendLine(" FROM CustasProprietarioDivisao ")
                ' Links each split transfer row to the received instalments it came from, matching
                ' on the full transfer key.
                str.AppendLine(" INNER JOIN CustaProprietarioRecebPtoDiv  ")
                str.AppendLine("   ON CustaProprietarioRecebPtoDiv.NumCpd_cprd = CustasProprietarioDivisao.Num_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd = CustasProprietarioDivisao.Empresa_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.ProdCpd_cprd = CustasProprietarioDivisao.Prod_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.NumPerCpd_cprd = CustasProprietarioDivisao.NumPer_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.CodPesCpd_cprd = CustasProprietarioDivisao.CodPes_cpd ")
                ' Matches the received instalment on all seven instalment key columns, so one
                ' transfer row can join several instalments.
                str.AppendLine(" INNER JOIN Recebidas  ")
                str.AppendLine("   ON Recebidas.Empresa_rec = CustaProprietarioRecebPtoDiv.EmpresaRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumVend_Rec = CustaProprietarioRecebPtoDiv.NumVendRpd_cprd  ")
                str.AppendLine("   AND Recebidas.Obra_Rec = CustaProprietarioRecebPtoDiv.ObraRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumParc_Rec = CustaProprietarioRecebPtoDiv.NumParcRpd_cprd  ")
                str.AppendLine("   AND Recebidas.ParcType_Rec = CustaProprietarioRecebPtoDiv.ParcTypeRpd_cprd  ")
                str.AppendLine("   AND Recebidas.Tipo_Rec = CustaProprietarioRecebPtoDiv.TipoRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumParcGer_Rec = CustaProprietarioRecebPtoDiv.NumParcGerRpd_cprd ")
                ' Brings in the sale's service code and the sale type filtered in the WHERE
                ' clause.
                str.AppendLine(" INNER JOIN VendasRecebidas ")
                str.AppendLine("   ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec ")
                str.AppendLine("   AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec ")
                str.AppendLine("   AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")
                ' Single quotes are doubled so the whole EmpresaObra string stays inside one SQL
                ' literal; the function's Empresa and Obra columns limit the rows to the requested
                ' projects.
                str.AppendFormat(" INNER JOIN Fn_ListEmpObr ('{0}', ',' ) AS EmpObr ", Replace(EmpresaObra, "'", "''"))
                ' AppendFormat writes no line break, so this empty AppendLine ends the line before
                ' the ON clause.
                str.AppendLine("")
                str.AppendLine("   ON Recebidas.Empresa_rec = EmpObr.Empresa  ")
                str.AppendLine("  AND Recebidas.Obra_Rec = EmpObr.Obra ")
                str.AppendLine(" INNER JOIN Pessoas ")
                str.AppendLine("   ON Pessoas.cod_pes = CustasProprietarioDivisao.CodPes_cpd ")
                str.AppendLine(" INNER JOIN Empresas ")
                str.AppendLine("   ON Empresas.Codigo_emp = CustasProprietarioDivisao.Empresa_cpd ")
                ' Left joins keep companies whose address has no street-neighbourhood link; the
                ' COALESCE above then falls back to the company city.
                str.AppendLine(" LEFT JOIN LogBairro ")
                str.AppendLine("   ON NumBrr_logBrr = Empresas.NumBrr_emp ")
                str.AppendLine("   AND LogBairro.NumLogr_logBrr = Empresas.NumLogr_emp ")
                str.AppendLine(" LEFT JOIN Bairro ")
                str.AppendLine("   ON Num_brr = LogBairro.NumBrr_logBrr ")
                ' Only rows with status 1, no assessment yet, launch type 0 and sale type 1 start
                ' a group, so a group exists only where there is an unassessed administration fee.
                str.AppendLine(" WHERE Status_cpd = 1 ")
                str.AppendLine("   AND NumCpda_cpd IS NULL ")
                str.AppendLine("   AND TipoLanc_cpd = 0 ")
                str.AppendLine("   AND TipoVenda_VRec = 1")
                ' Collapses the duplicates created by several received instalments into one row
                ' per group.
                str.AppendLine(" GROUP BY CustasProprietarioDivisao.Empresa_cpd, Recebidas.Obra_Rec, CustasProprietarioDivisao.CodPes_cpd, ")
                str.AppendLine("          Recebidas.NumVend_Rec, Recebidas.Data_Rec, VendasRecebidas.NumCsf_vrec, Pessoas.tipo_pes, ")
                str.AppendLine("          COALESCE(Bairro.NumCid_brr, Empresas.NumCid_emp) ")
                ' This order keeps all rows of one company, project, sale and owner next to each
                ' other, which the caller's key-change detection depends on.
                str.AppendLine(" ORDER BY CustasProprietarioDivisao.Empresa_cpd, Recebidas.Obra_Rec, Recebidas.NumVend_Rec, CustasProprietarioDivisao.CodPes_cpd, Recebidas.Data_Rec ")


                Return str.ToString()

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Monta as consulras dos repasses
        ''' </summary>
        ''' <param name="TipoLancamento"></param>
        ''' <param name="Empresa"></param> 
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function ConsultarValoresRepasses(ByVal TipoLancamento As Integer,
                                                  ByVal Empresa As Integer,
                                                  ByVal Venda As Integer,
                                                  ByVal Pessoa As Integer,
                                                  ByVal DataRecebimento As Date) As String
            ' Returns the amounts query for one launch type; the SELECT, join and GROUP BY change
            ' per type, while the filters are shared.
            Try
                Dim str As New System.Text.StringBuilder
                ' Replaced in every case below: receipt date for fees and cancellations, transfer
                ' date for complements and retentions.
                Dim campoDataRepasse As String = "DataRepasse_cpd"

                'Select ficará indepênte por faturas
                Select Case TipoLancamento

                    ' Fees are summed and grouped per receipt date, giving one row per date up to
                    ' the group's date.
                    Case DTOs.RepasseAluguel.TipoLancamento.TaxaAdministracao
                        str.AppendLine(" SELECT CustasProprietarioDivisao.Empresa_cpd, CustasProprietarioDivisao.CodPes_cpd, Recebidas.NumVend_Rec, Recebidas.Data_Rec, ")
                        str.AppendLine("        SUM(CustasProprietarioDivisao.ValTxAdm_cpd) AS ValorTxAdm ")
                        campoDataRepasse = "Data_Rec"
                    ' DISTINCT over the transfer key keeps one row per transfer even when several
                    ' received instalments join it.
                    Case DTOs.RepasseAluguel.TipoLancamento.CancelamentoTaxaAdministracao
                        str.AppendLine(" SELECT DISTINCT Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd, Num_cpd, ")
                        str.AppendLine("        (CustasProprietarioDivisao.ValTxAdm_cpd) * (-1) AS ValorTxAdm   ")
                        campoDataRepasse = "Data_Rec"
                    ' Complements keep their sign and, like cancellations, are read per transfer
                    ' row.
                    Case DTOs.RepasseAluguel.TipoLancamento.ComplementacaoRepasse
                        str.AppendLine(" SELECT DISTINCT Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd, Num_cpd, ")
                        str.AppendLine("        (CustasProprietarioDivisao.ValTxAdm_cpd) AS ValorTxAdm ")
                        campoDataRepasse = "DataRepasse_cpd"
                    ' The amount is the negated difference between costs and fee, so it is
                    ' negative whenever costs exceed the fee.
                    Case DTOs.RepasseAluguel.TipoLancamento.Retencao
                        str.AppendLine(" SELECT DISTINCT CustasProprietarioDivisao.Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd, ")
                        str.AppendLine("       Num_cpd, (CustasProprietarioDivisao.ValCustas_cpd - CustasProprietarioDivisao.ValTxAdm_cpd) * (-1) AS ValorTxAdm  ")
                        campoDataRepasse = "DataRepasse_cpd"
                End Select

                str.AppendLine(" FROM CustasProprietarioDivisao ")
                str.AppendLine(" INNER JOIN CustaProprietarioRecebPtoDiv  ")
                ' Only the fee query also matches the transfer number; the other types match on
                ' company, product, period and owner, so their rows link through any received
                ' instalment of that unit and owner.
                If TipoLancamento = DTOs.RepasseAluguel.TipoLancamento.TaxaAdministracao Then
                    str.AppendLine("   ON CustaProprietarioRecebPtoDiv.NumCpd_cprd = CustasProprietarioDivisao.Num_cpd  ")
                    str.AppendLine("   AND CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd = CustasProprietarioDivisao.Empresa_cpd  ")
                Else
                    str.AppendLine("   ON CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd = CustasProprietarioDivisao.Empresa_cpd  ")
                End If
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.ProdCpd_cprd = CustasProprietarioDivisao.Prod_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.NumPerCpd_cprd = CustasProprietarioDivisao.NumPer_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.CodPesCpd_cprd = CustasProprietarioDivisao.CodPes_cpd ")

                ' The same seven-column instalment join as the grouping query.
                str.AppendLine(" INNER JOIN Recebidas  ")
                str.AppendLine("   ON Recebidas.Empresa_rec = CustaProprietarioRecebPtoDiv.EmpresaRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumVend_Rec = CustaProprietarioRecebPtoDiv.NumVendRpd_cprd  ")
                str.AppendLine("   AND Recebidas.Obra_Rec = CustaProprietarioRecebPtoDiv.ObraRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumParc_Rec = CustaProprietarioRecebPtoDiv.NumParcRpd_cprd  ")
                str.AppendLine("   AND Recebidas.ParcType_Rec = CustaProprietarioRecebPtoDiv.ParcTypeRpd_cprd  ")
                str.AppendLine("   AND Recebidas.Tipo_Rec = CustaProprietarioRecebPtoDiv.TipoRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumParcGer_Rec = CustaProprietarioRecebPtoDiv.NumParcGerRpd_cprd ")

                ' Needed so the WHERE clause can filter on TipoVenda_VRec.
                str.AppendLine(" INNER JOIN VendasRecebidas ")
                str.AppendLine("   ON VendasRecebidas.Empresa_vrec = Recebidas.Empresa_rec ")
                str.AppendLine("  AND VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec ")
                str.AppendLine("  AND VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec ")

                ' Retention amounts come only from transfer rows that have a retention record tied
                ' to an instalment retention.
                If TipoLancamento = DTOs.RepasseAluguel.TipoLancamento.Retencao Then

                    str.AppendLine(" INNER Join CustasProprietarioRetencao ")
                    str.AppendLine(" On  CustasProprietarioRetencao.NumCpd_cpr = CustasProprietarioDivisao.Num_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.CodPesCpd_cpr = CustasProprietarioDivisao.CodPes_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.NumPerCpd_cpr = CustasProprietarioDivisao.NumPer_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.ProdCpd_cpr = CustasProprietarioDivisao.Prod_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.EmpresaCpd_cpr = CustasProprietarioDivisao.Empresa_cpd ")

                    str.AppendLine(" INNER Join dbo.CustasRetencaoParcela ")
                    str.AppendLine(" On  dbo.CustasRetencaoParcela.Empresa_crp = CustasProprietarioRetencao.EmpresaCrp_cpr ")
                    str.AppendLine(" And Obra_crp = CustasProprietarioRetencao.ObraCrp_cpr ")
                    str.AppendLine(" And NumVend_crp = CustasProprietarioRetencao.NumVendCrp_cpr ")
                    str.AppendLine(" And NumParc_crp = CustasProprietarioRetencao.NumParcCrp_cpr ")

                End If

                ' Like the grouping query, only status 1 rows not yet assigned to an assessment
                ' are counted.
                str.AppendLine(" WHERE Status_cpd = 1 ")
                str.AppendLine("   AND NumCpda_cpd Is NULL ")
                str.AppendLine("   AND TipoVenda_VRec = 1 ")
                ' Integer formatting writes the launch type code into the SQL, for example 3 for
                ' retentions.
                str.AppendFormat("   AND TipoLanc_cpd = {0} ", TipoLancamento)
                str.AppendLine("")

                ' Includes every entry dated on or before the group's receipt date, read from the
                ' date column chosen above.
                str.AppendLine(String.Format("   AND {0} <= '{1}' ", campoDataRepasse, DataRecebimento.ToString("MM/dd/yyyy")))
                ' Company, owner and sale narrow the rows to the group; the project is not part of
                ' this filter.
                str.AppendFormat("   AND Empresa_cpd = {0}", Empresa)
                str.AppendLine("")

                str.AppendFormat("   AND CodPes_cpd = {0} ", Pessoa)
                str.AppendLine("")
                str.AppendFormat("   AND NumVend_Rec = {0} ", Venda)
                str.AppendLine("")


                'Group by ficará indepênte por faturas
                Select Case TipoLancamento

                    ' Only the fee query aggregates; the other three return one row per transfer,
                    ' which the caller adds up.
                    Case DTOs.RepasseAluguel.TipoLancamento.TaxaAdministracao
                        str.AppendLine(" GROUP BY CustasProprietarioDivisao.Empresa_cpd, CustasProprietarioDivisao.CodPes_cpd, Recebidas.NumVend_Rec, Recebidas.Data_Rec ")
                    Case DTOs.RepasseAluguel.TipoLancamento.CancelamentoTaxaAdministracao

                    Case DTOs.RepasseAluguel.TipoLancamento.ComplementacaoRepasse

                    Case DTOs.RepasseAluguel.TipoLancamento.Retencao

                End Select

                ' The returned text is run directly by BuscarTaxaAdminstracao.
                Return str.ToString()

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Insere um registro na tabela CustasProprietarioDivisaoApuracao
        ''' </summary>
        ''' <param name="oCustasProprietarioDivisaoApuracaoInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function InserirCustasProprietarioDivisaoApuracao(ByVal oCustasProprietarioDivisaoApuracaoInfo As UAU.Repositorio.CustasProprietarioDivisaoApuracaoInfo) As Integer
            ' Inserts the assessment header and returns its number for the tax rows and the
            ' stamping updates.
            Try
                Dim oCustasProprietarioDivisaoApuracao As New UAU.Repositorio.CustasProprietarioDivisaoApuracao()
                ' The insert runs inside whatever transaction the thread manager has open.
                oCustasProprietarioDivisaoApuracao.Insert(oCustasProprietarioDivisaoApuracaoInfo)

                ' Num_cpda is read from the same info object after Insert, and
                ' GravarApuracaoImpostoRetido takes it as the assessment number.
                Return oCustasProprietarioDivisaoApuracaoInfo.Num_cpda

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Altera um registro na tabela CustasProprietarioDivisaoApuracao
        ''' </summary>
        ''' <param name="oCustasProprietarioDivisaoApuracaoInfo"></param>
        ''' <remarks></remarks>
        Private Sub AlterarCustasProprietarioDivisaoApuracao(ByVal oCustasProprietarioDivisaoApuracaoInfo As UAU.Repositorio.CustasProprietarioDivisaoApuracaoInfo)
            ' Writes the header back, used only to store the final withheld-tax total.
            Try
                Dim oCustasProprietarioDivisaoApuracao As New UAU.Repositorio.CustasProprietarioDivisaoApuracao()
                ' Alter works from the Num_cpda already set on the info object.
                oCustasProprietarioDivisaoApuracao.Alter(oCustasProprietarioDivisaoApuracaoInfo)

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Atualiza o número da apuração em custas proprietário divisão
        ''' </summary>
        ''' <param name="TipoLancamento"></param>
        ''' <param name="Empresa"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function AtualizarApuracaoNoRepasse(ByVal TipoLancamento As Integer, _
                                           ByVal Empresa As Integer, _
                                           ByVal Venda As Integer, _
                                           ByVal Pessoa As Integer, _
                                           ByVal DataRecebimento As Date, _
                                           ByVal Apuracao As Integer) As Boolean
            ' Stamps the assessment number on the transfer rows of one launch type, using the same
            ' date-column rule as ConsultarValoresRepasses so the stamped rows line up with the
            ' summed ones.
            Try
                Dim str As New System.Text.StringBuilder
                Dim oCusDiv As New UAU.Repositorio.CustasProprietarioDivisao
                ' Receipt date for fees and cancellations, transfer date for complements and
                ' retentions, the same pairing as the amounts query.
                Dim campoDataRepasse As String = ""

                Select Case TipoLancamento
                    Case UAU.Vendas.DTOs.RepasseAluguel.TipoLancamento.TaxaAdministracao, UAU.Vendas.DTOs.RepasseAluguel.TipoLancamento.CancelamentoTaxaAdministracao
                        campoDataRepasse = "Recebidas.Data_Rec"
                    Case Else
                        campoDataRepasse = "DataRepasse_cpd"
                End Select


                ' An UPDATE with a FROM clause, so the joins below decide which
                ' CustasProprietarioDivisao rows are updated.
                str.AppendLine(" UPDATE CustasProprietarioDivisao ")
                ' Apuracao is written as an integer literal into the statement.
                str.AppendFormat(" SET NumCpda_cpd = {0}", Apuracao)
                str.AppendLine("")
                str.AppendLine(" FROM CustasProprietarioDivisao ")
                str.AppendLine(" INNER JOIN CustaProprietarioRecebPtoDiv  ")
                ' The same join rule as the amounts query: only the fee type matches on the
                ' transfer number.
                If TipoLancamento = DTOs.RepasseAluguel.TipoLancamento.TaxaAdministracao Then
                    str.AppendLine("   ON CustaProprietarioRecebPtoDiv.NumCpd_cprd = CustasProprietarioDivisao.Num_cpd  ")
                    str.AppendLine("   AND CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd = CustasProprietarioDivisao.Empresa_cpd  ")
                Else
                    str.AppendLine("   ON CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd = CustasProprietarioDivisao.Empresa_cpd  ")
                End If
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.ProdCpd_cprd = CustasProprietarioDivisao.Prod_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.NumPerCpd_cprd = CustasProprietarioDivisao.NumPer_cpd  ")
                str.AppendLine("   AND CustaProprietarioRecebPtoDiv.CodPesCpd_cprd = CustasProprietarioDivisao.CodPes_cpd ")

                str.AppendLine(" INNER JOIN Recebidas  ")
                str.AppendLine("   ON Recebidas.Empresa_rec = CustaProprietarioRecebPtoDiv.EmpresaRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumVend_Rec = CustaProprietarioRecebPtoDiv.NumVendRpd_cprd  ")
                str.AppendLine("   AND Recebidas.Obra_Rec = CustaProprietarioRecebPtoDiv.ObraRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumParc_Rec = CustaProprietarioRecebPtoDiv.NumParcRpd_cprd  ")
                str.AppendLine("   AND Recebidas.ParcType_Rec = CustaProprietarioRecebPtoDiv.ParcTypeRpd_cprd  ")
                str.AppendLine("   AND Recebidas.Tipo_Rec = CustaProprietarioRecebPtoDiv.TipoRpd_cprd  ")
                str.AppendLine("   AND Recebidas.NumParcGer_Rec = CustaProprietarioRecebPtoDiv.NumParcGerRpd_cprd ")

                ' Retention rows are stamped only when they have a retention record tied to an
                ' instalment retention, as in the amounts query.
                If TipoLancamento = DTOs.RepasseAluguel.TipoLancamento.Retencao Then

                    str.AppendLine(" INNER Join CustasProprietarioRetencao ")
                    str.AppendLine(" On  CustasProprietarioRetencao.NumCpd_cpr = CustasProprietarioDivisao.Num_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.CodPesCpd_cpr = CustasProprietarioDivisao.CodPes_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.NumPerCpd_cpr = CustasProprietarioDivisao.NumPer_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.ProdCpd_cpr = CustasProprietarioDivisao.Prod_cpd ")
                    str.AppendLine(" And CustasProprietarioRetencao.EmpresaCpd_cpr = CustasProprietarioDivisao.Empresa_cpd ")

                    str.AppendLine(" INNER Join dbo.CustasRetencaoParcela ")
                    str.AppendLine(" On  dbo.CustasRetencaoParcela.Empresa_crp = CustasProprietarioRetencao.EmpresaCrp_cpr ")
                    str.AppendLine(" And Obra_crp = CustasProprietarioRetencao.ObraCrp_cpr ")
                    str.AppendLine(" And NumVend_crp = CustasProprietarioRetencao.NumVendCrp_cpr ")
                    str.AppendLine(" And NumParc_crp = CustasProprietarioRetencao.NumParcCrp_cpr ")

                End If

                ' Rows that already carry an assessment number are left alone, so one row is never
                ' moved from one assessment to another.
                str.AppendLine(" WHERE Status_cpd = 1 ")
                str.AppendLine("   AND NumCpda_cpd Is NULL ")
                str.AppendFormat("   AND TipoLanc_cpd = {0}", TipoLancamento)
                str.AppendLine()
                ' Entries dated on or before the group's receipt date are stamped, matching the
                ' cut-off of the amounts query.
                str.AppendLine(String.Format("   AND {0} <= '{1}' ", campoDataRepasse, DataRecebimento.ToString("MM/dd/yyyy")))
                str.AppendLine("")
                str.AppendFormat("   AND Empresa_cpd = {0}", Empresa)
                str.AppendLine("")
                str.AppendFormat("   AND CodPes_cpd = {0} ", Pessoa)
                str.AppendLine("")
                str.AppendFormat("   AND NumVend_Rec = {0} ", Venda)
                str.AppendLine("")


                ' Any recordset returned by the update is ignored.
                oCusDiv.ExecuteSql(str.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

                ' Returns True whenever the update ran without an exception; errors come out as
                ' exceptions.
                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Insere um registro na tabela CustasProprietarioDivisaoApuracaoImpostoRetido
        ''' </summary>
        ''' <param name="oCustasProprietarioDivisaoApuracaoImpostoRetidoInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function InserirCustasProprietarioDivisaoApuracaoImpostoRetido(ByVal oCustasProprietarioDivisaoApuracaoImpostoRetidoInfo As UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetidoInfo) As Boolean
            ' Inserts one withheld-tax row inside the caller's transaction.
            Try
                Dim oCustasProprietarioDivisaoApuracaoImpostoRetido As New UAU.Repositorio.CustasProprietarioDivisaoApuracaoImpostoRetido()
                oCustasProprietarioDivisaoApuracaoImpostoRetido.Insert(oCustasProprietarioDivisaoApuracaoImpostoRetidoInfo)

                ' True means only that Insert did not throw.
                Return True

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Undoes an assessment in one transaction: first clears the number from every transfer row
        ''' that carries it, then deletes its tax rows, then its header. Cleared rows become
        ''' candidates for ApurarImpostoRetido again. The method does not call PodeExcluirApuracao
        ''' and clears rows of any status.
        ''' </summary>
        Public Function ExcluirApuracaoRepasse(ByVal codigoApuracao As Integer) As Boolean

            Dim oCustasProprietarioDivisaoApuracao As New UAU.Repositorio.CustasProprietarioDivisaoApuracao()
            Dim oTransactionMgr As UAU.DAL.TransactionMgr
            oTransactionMgr = UAU.DAL.TransactionMgr.ThreadTransactionMgr
            Try
                ' Opens the thread transaction so the three statements apply together or not at
                ' all.
                oTransactionMgr.BeginTransaction()

                ' Runs first, so no transfer row still points at the header by the time the header
                ' is deleted.
                oCustasProprietarioDivisaoApuracao.ExecuteSql(String.Format("UPDATE CustasProprietarioDivisao SET NumCpda_cpd = NULL    WHERE NumCpda_cpd  = {0}", codigoApuracao), Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                ' The tax rows are removed before the header they reference.
                oCustasProprietarioDivisaoApuracao.ExecuteSql(String.Format("DELETE FROM CustasProprietarioDivisaoApuracaoImpostoRetido WHERE NumCpda_cpdi = {0}", codigoApuracao), Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                ' With the links and tax rows gone, the header row itself is removed.
                oCustasProprietarioDivisaoApuracao.ExecuteSql(String.Format("DELETE FROM CustasProprietarioDivisaoApuracao              WHERE Num_cpda     = {0}", codigoApuracao), Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

                ' Commits all three statements together.
                oTransactionMgr.CommitTransaction()

                ' True is returned even when no row matched the given number.
                Return True
            Catch ex As Exception
                ' Any failure undoes the three statements before the exception is rethrown.
                oTransactionMgr.RollbackTransaction()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs both checks and gathers their messages into one result: a paid transfer row linked
        ''' to the assessment and a linked outbound invoice each make Sucesso False.
        ''' </summary>
        Public Function PodeExcluirApuracao(ByVal codigoApuracao As Integer) As Comp.ResultadoExecucao
            Dim oCustasProprietarioDivisao As New UAU.Repositorio.CustasProprietarioDivisao()
            Dim SQL As String
            Dim rs As UAUADODB.Recordset
            Dim resultado As New Comp.ResultadoExecucao

            Try

                ' Success unless a check below finds a blocking row.
                resultado.Sucesso = True
                ' A number of 0 is accepted at once without touching the database.
                If codigoApuracao = 0 Then Return resultado

                'verifica se existem repasses com status 2=pago com a apuração.
                SQL = String.Format("SELECT Num_cpd,Empresa_cpd, Prod_cpd, NumPer_cpd, CodPes_cpd FROM CustasProprietarioDivisao WHERE Status_cpd = 2 AND NumCpda_cpd = {0}", codigoApuracao)
                ' Looks for linked transfer rows with status 2, which the comment above marks as
                ' paid.
                rs = oCustasProprietarioDivisao.ExecuteSql(SQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)

                If Not rs.EOF Then
                    resultado.Sucesso = False
                    ' One summary line comes first, then one line per paid row.
                    resultado.AddMensagem(String.Format("Existe repasse pago vinculado à apuração número: {0}.", codigoApuracao))
                    Do While Not rs.EOF
                        ' Each line ends with the row key as Empresa-Prod-NumPer-CodPes-Num, for
                        ' example 1-2-3-4-5.
                        resultado.AddMensagem("" &
                                              vbTab & " Empresa-produto-unidade-proprietario-repasse :" & String.Format("{0}-", rs.Fields("Empresa_cpd").Value) & String.Format("{0}-", rs.Fields("Prod_cpd").Value) & String.Format("{0}-", rs.Fields("NumPer_cpd").Value) & String.Format("{0}-", rs.Fields("CodPes_cpd").Value) & rs.Fields("Num_cpd").Value)
                        rs.MoveNext()
                    Loop
                End If

                'verifca se existe uma nota fiscal vinculada a apuração
                SQL = String.Format("SELECT COALESCE(NumNf_cpda, 0) AS NumNf_cpda FROM CustasProprietarioDivisaoApuracao WHERE Num_cpda = {0}", codigoApuracao)
                ' COALESCE turns a missing invoice number into 0, so the comparison below never
                ' sees NULL.
                rs = oCustasProprietarioDivisao.ExecuteSql(SQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
                ' No row means the header does not exist; that case adds no message and does not
                ' block.
                If Not rs.EOF Then
                    ' Any positive invoice number blocks deletion.
                    If rs.Fields("NumNf_cpda").Value > 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(String.Format("Existe nota fiscal de saída vinculada à apuração número: {0}.", codigoApuracao))
                    End If
                End If

                ' The messages from both checks are returned together, so the caller sees every
                ' reason at once.
                Return resultado


            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class

End Namespace
