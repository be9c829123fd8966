' Validation and lookup routines for payment processes and their installments. They check changes
' to due and extension dates, tax links, barcode due dates, pending tax status, contract retention
' discounts and missing CAP codes on process items. Most routines return a ResultadoExecucao and
' stop at the first rule that fails, leaving Sucesso False and one or more messages.
' ValidarAlteracaoDataProrrogacaoParcela ends by calling ValidarDataCodBarra, and
' VerificarVinculoChequeTributo runs the SQL that MontaConsultaTributosPorProcesso builds. SQL is
' assembled by string formatting, with single quotes in text values doubled.
Imports Talledex.UAU.Comp.Interfaces.Repositorios
Imports Talledex.UAU.Comp.Processo
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text
Partial Public Class GerFinanceiro

#Region "Métodos novo padrão"
    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns: permission, empty date, allowed
    ''' range, 'D' confirmation, and then the date of the linked sale. Sucesso becomes True only
    ''' when every check passes.
    ''' </summary>
    Public Function ValidarAlteracaoDataVencParcela(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal dataVencimentoAlt As Date, ByVal confProc As String, ByVal usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validaPermissao As New Seguranca.ValidadePermissao
        Dim permissoes As New GerPermissoes
        Dim ProcessosPag As New GerProcessoPagamento
        Dim vprocAprovados As GerProcessoPagamento.CampoAprovado
        Dim notaFiscal = New VincProcVend
        Dim vendas = New Talledex.UAU.Repositorio.Vendas

        Try

            ' Needs change permission on FIVENCTOPROC for this company and construction site, and
            ' the permission check's own message is returned as is.
            validaPermissao = permissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "FIVENCTOPROC", EnumPermissaoUAU.Alteracao)
            If Not validaPermissao.TemPermissao Then
                resultado.Sucesso = False
                resultado.Mensagem = validaPermissao.MensValidacao
                Return resultado
            End If

            ' CDate("00:00:00") is the default Date value, so this rejects a date that was never
            ' filled in.
            If CDate(dataVencimentoAlt) = CDate("00:00:00") Then
                resultado.Sucesso = False
                resultado.Mensagem = "Informe uma data de vencimento válida."
                Return resultado
            End If

            ' Both bounds are inclusive, so the first and last days of the range are accepted.
            If CDate(dataVencimentoAlt) < CDate("01/01/1880") Or CDate(dataVencimentoAlt) > CDate("31/12/2100") Then
                resultado.Sucesso = False
                resultado.Mensagem = "Data de vencimento está fora do intervalo aceitável pelo sistema"
                Return resultado
            End If

            ' When the confirmation string passes the check for the 'D' approval field, the due
            ' date is locked and the message that check left in MensagemDeValidacao is returned.
            vprocAprovados = ProcessosPag.ConverterStringParaCampoAprovacao("D")
            If ProcessosPag.ValidarCampoDVQContemCampoAprovacao(confProc, vprocAprovados, "vencimento") Then
                resultado.Sucesso = False
                resultado.AddMensagem(ProcessosPag.MensagemDeValidacao)
                Return resultado
            End If

            ' Finds a sale linked to this process through VincProcVend. When no link exists, the
            ' sale-date rule is skipped entirely.
            notaFiscal.Where.EmpresaProc_Vpv.Value = empresa
            notaFiscal.Where.ObraProc_Vpv.Value = obra
            notaFiscal.Where.Proc_Vpv.Value = processo
            notaFiscal.Query.Load()

            If (notaFiscal.RowCount > 0) Then

                vendas.Where.Num_Ven.Value = notaFiscal.Venda_Vpv
                vendas.Where.Obra_Ven.Value = notaFiscal.ObraVen_Vpv
                vendas.Where.Empresa_ven.Value = notaFiscal.Empresa_Vpv
                vendas.Query.Load()

                If (vendas.RowCount > 0) Then
                    ' The new due date may equal the sale date but may not come before it.
                    If (CDate(dataVencimentoAlt) < CDate(vendas.Data_Ven)) Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(String.Format("A data de vencimento não pode ser menor que a data da venda ({0}).", vendas.Data_Ven))
                        Return resultado
                    End If
                End If

            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Validacao de Processo "

    ''' <summary>
    ''' Only acao 0 is validated; any other action succeeds without touching the installment.
    ''' </summary>
    Public Function ValidaVinculoProcessoTributo(ByVal acao As Byte, ByVal dadosParcProc As Talledex.UAU.Repositorio.Parc_ProcInfo, ByVal tipoTributo As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim formasPag As New FormasPagamento
        Dim formaPagEletr As Object = String.Empty

        Try
            If acao = 0 Then
                ' TipopagParc_proc is cleared first, so the comparison after the loop shows
                ' whether a matching payment form was found.
                dadosParcProc.TipopagParc_proc = ""
                If LCase(dadosParcProc.TipoChq_Proc) = "débito eletrônico" Then
                    ' Choose is 1-based, so tipoTributo picks the code by position: 0 gives 17, 1
                    ' and 2 give 16, 3 gives 35, 4 gives 22 and 5 gives 21.
                    formaPagEletr = CStr(Choose(tipoTributo + 1, 17, 16, 16, 35, 22, 21))
                    ' The first payment form whose bank matches the installment's bank and whose
                    ' electronic code matches the chosen code is written to the installment, and
                    ' the loop stops there.
                    For Each forma In formasPag.RetornarFormasPagamento.ToList
                        If dadosParcProc.BanContParc_proc = forma.Banco Then
                            If formaPagEletr = forma.FormaPgtoEletronico Then
                                dadosParcProc.TipopagParc_proc = formaPagEletr
                                Exit For
                            End If
                        End If
                    Next

                    If dadosParcProc.TipopagParc_proc <> formaPagEletr Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("O banco do processo não possui a forma de pagamento necessária para o tipo de tributo que está sendo vinculado.")
                        Return resultado
                    End If

                    ' For bank 104 the status left on the installment is 22.
                    If dadosParcProc.BanContParc_proc = 104 Then
                        dadosParcProc.StatusBoleto_Proc = 98
                        dadosParcProc.StatusBoleto_Proc = 22
                    End If
                ElseIf LCase(dadosParcProc.TipoChq_Proc) <> "débito c/c" And LCase(dadosParcProc.TipoChq_Proc) <> "cheque avulso" Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Não é possível vincular com tipo de emissão igual a borderô.")
                    Return resultado
                End If
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' With alterandoFechamentoMes True, the permission checks, the not-before-today rule, the
    ''' early-payment limit and the business-day adjustment are all skipped. The returned object is
    ''' the one from FechouCaixaContabil, or from ValidarDataCodBarra when the barcode check runs.
    ''' </summary>
    Public Function ValidarAlteracaoDataProrrogacaoParcela(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal parcela As Integer, ByVal dataProrrogAlterada As Date, ByVal usuario As String,
                                                 Optional ByVal alterandoFechamentoMes As Boolean = False) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validaPermissao As New Seguranca.ValidadePermissao
        Dim permissoes As New GerPermissoes
        Dim ProcessosPag As New GerProcessoPagamento
        Dim vprocAprovados As GerProcessoPagamento.CampoAprovado
        Dim valfer As Byte
        Dim cadObra As New GerObras
        Dim tipoVencimento As New GerTipoVencimento
        Dim dataProrrog As DateTime
        Dim antProc As Integer
        Dim configUAU As New GerConfiguracoesUAU
        Dim entitParcela As New Parc_Proc
        Dim entitGrupoProc As New Parc_Proc
        Dim sqlGrupoProc As New StringBuilder
        Dim verFinanceiro As New GerFechamFiscal

        Try
            If Not alterandoFechamentoMes Then
                validaPermissao = permissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "FIANALISE", EnumPermissaoUAU.Alteracao)
                If Not validaPermissao.TemPermissao Then
                    resultado.Sucesso = False
                    resultado.Mensagem = validaPermissao.MensValidacao
                    Return resultado
                End If
            End If

            entitParcela.Where.Empresa_proc.Value = empresa
            entitParcela.Where.Obra_Proc.Value = obra
            entitParcela.Where.Num_Proc.Value = processo
            entitParcela.Where.NumParc_Proc.Value = parcela
            entitParcela.Query.Load()

            ' Every later rule reads fields of this installment, so a missing row stops here.
            If entitParcela.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Parcela não encontrada.")
                Return resultado
            End If

            ' The 'D' confirmation lock is checked only for installments with status 0.
            If entitParcela.StatusParc_proc = 0 Then

                vprocAprovados = ProcessosPag.ConverterStringParaCampoAprovacao("D")
                If ProcessosPag.ValidarCampoDVQContemCampoAprovacao(entitParcela.Conf_Proc, vprocAprovados, "vencimento") Then
                    resultado.AddMensagem(ProcessosPag.MensagemDeValidacao)
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            If CDate(dataProrrogAlterada) = CDate("00:00:00") Then
                resultado.Sucesso = False
                resultado.Mensagem = "Informe uma data de prorrogação válida."
                Return resultado
            End If

            If CDate(dataProrrogAlterada) < CDate("01/01/1880") Or CDate(dataProrrogAlterada) > CDate("31/12/2100") Then
                resultado.Sucesso = False
                resultado.Mensagem = "Data de prorrogação está fora do intervalo aceitável pelo sistema."
                Return resultado
            End If

            'Validação verificando data de prorrogação da parcela pendente não seja menor que a data atual
            If Not alterandoFechamentoMes Then
                ' Only status 1 installments are held to today's date as the minimum.
                If entitParcela.StatusParc_proc = 1 Then
                    If CDate(dataProrrogAlterada) < CDate(FDate(CStr(Date.Today))) Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "A data de prorrogação não pode ser menor que a data atual."
                        Return resultado
                    End If
                End If
            End If

            ' The site's holiday setting, plus one, is passed as the holiday mode to every
            ' business-day calculation below.
            valfer = cadObra.ConsultarObraChave(CShort(empresa), obra).ValidaFeriado_Obr + 1

            ' The result object is replaced here, so a success from this closing check is what the
            ' method returns if no later rule fails.
            resultado = verFinanceiro.FechouCaixaContabil(dataProrrogAlterada, 5, empresa, dataProrrogAlterada, 0, Dbl(entitParcela.GetColumn("BanContParc_proc")), entitParcela.GetColumn("Conta_Proc") & "")
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Validando anti pagamento (data pagamento inferior a permitida)
            If dataProrrogAlterada <= entitParcela.DtPagParc_Proc And alterandoFechamentoMes = False Then
                'Verifica se permissão do usuário
                validaPermissao = permissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "FIDATAPROC", EnumPermissaoUAU.Alteracao)
                ' Without FIDATAPROC permission, the earliest allowed date is today plus the
                ' company's WNAntecipProc days, moved to a business day. For example, with
                ' WNAntecipProc 3 a date before the business day on or after today plus 3 is
                ' refused.
                If Not validaPermissao.TemPermissao Then
                    'Calculando data permitida pelo parâmetro WNAntecipProc
                    dataProrrog = Date.Today
                    antProc = configUAU.ConsultaConfigEmpresa(empresa, "WNAntecipProc")
                    dataProrrog = tipoVencimento.RetornaDataUtil(dataProrrog.AddDays(antProc), valfer, empresa, obra)

                    If CDate(dataProrrogAlterada) < CDate(dataProrrog) Then
                        resultado.AddMensagem("Data de pagamento inferior ao prazo permitido!")
                        resultado.AddMensagem("Obs.: Para antecipação de pagamentos inferior a permitida é necessário ter permissão de ALTERAÇÃO no programa FIDATAPROC")
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If
            End If

            If Not alterandoFechamentoMes Then
                ' dataProrrogAlterada is ByVal, so the business-day adjustment only affects the
                ' barcode comparison below and never reaches the caller.
                dataProrrogAlterada = tipoVencimento.RetornaDataUtil(dataProrrogAlterada, valfer, empresa, obra)
            End If

            'Verifica se existe algum processo com Conf. D ao alterar a data de prorrogação
            If Not (String.IsNullOrEmpty(entitParcela.GetColumn("Grupo_Proc") & "")) Then

                ' Counts installments in the same group and issue type that sit on the other
                ' screen: a status other than 0 looks for status 0, and status 0 looks for status
                ' 1. Any count above zero means the group is split and the change is refused.
                sqlGrupoProc.Append(String.Format("SELECT COUNT(*) AS totReg 
                            FROM Parc_Proc 
                           WHERE Empresa_Proc = {0}
                             AND TipoChq_Proc = '{1}' 
                             AND Grupo_Proc = '{2}'
                             AND StatusParc_proc = {3}", empresa, Replace(entitParcela.TipoChq_Proc & "", "'", "''"), Replace(entitParcela.Grupo_Proc & "", "'", "''"), IIf(entitParcela.StatusParc_proc <> 0, 0, 1)))

                entitGrupoProc.loadDefaultView(sqlGrupoProc.ToString)

                If entitGrupoProc.GetColumn("totReg") > 0 Then
                    resultado.AddMensagem("Não é possível alterar a data de prorrogação. Todos os processos com o grupo (" & entitParcela.Grupo_Proc & ")
                                       devem estar na tela de " & IIf(entitParcela.StatusParc_proc = 0, "Contas a pagar", "Emissão de pagamentos") & ".")
                    resultado.Sucesso = False
                    Return resultado
                End If

                ' The builder is cleared so the second query does not get appended to the first.
                sqlGrupoProc.Clear()

                If entitParcela.StatusParc_proc = 0 Then

                    ' For status 0, any installment in the group whose Conf_proc contains 'D'
                    ' blocks the change, and this installment counts as one of them.
                    sqlGrupoProc.Append(String.Format("SELECT COUNT(*) AS totReg
                               FROM Parc_Proc 
                              WHERE Empresa_Proc = {0}
                                AND TipoChq_Proc = '{1}'
                                AND Grupo_Proc = '{2}'
                                AND StatusParc_proc = {3}
                                AND CHARINDEX ('D', Conf_proc) <> 0", empresa, Replace(entitParcela.TipoChq_Proc & "", "'", "''"), Replace(entitParcela.Grupo_Proc & "", "'", "''"), entitParcela.StatusParc_proc))

                    entitGrupoProc.loadDefaultView(sqlGrupoProc.ToString)

                    If Dbl(entitGrupoProc.GetColumn("totReg")) <> 0 Then
                        resultado.Sucesso = False
                        resultado.AddMensagem("Não é possível alterar a data de prorrogação." & vbNewLine &
                                              "Existem processos com o grupo (" & entitParcela.Grupo_Proc & ") que estão com confirmação 'D'.")
                        Return resultado
                    End If

                End If

            End If

            'Data de vencimento do código de barra
            If entitParcela.CodigoBarra_Proc <> "" Then
                ' Only payment types 4, 29, 30 and 31 with a barcode have their barcode due date
                ' compared with the new extension date.
                If New Byte() {4, 29, 30, 31}.Contains(CByte(Dbl(entitParcela.GetColumn("TipopagParc_proc")))) Then

                    resultado = ValidarDataCodBarra(empresa, obra, processo, valfer,
                                                    dataProrrogAlterada, entitParcela.CodigoBarra_Proc, True)

                    If Not resultado.Sucesso Then Return resultado


                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads a four-digit due-date factor from the barcode and turns it into a date. That date is
    ''' moved to a business day and compared with dataProrrogacao. A factor of 0000, or a code too
    ''' short to reach position 34, returns success without any comparison.
    ''' </summary>
    Public Function ValidarDataCodBarra(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal tipoValFeriado As Byte, ByVal dataProrrogacao As Date, ByVal codigoBarras As String,
                                        Optional ByVal tipoDataProrrogacaoProcesso As Boolean = True, Optional ByVal validarBoletoVencido As Boolean = True) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim dataVenci As Date
        Dim tipoVencimento As New GerTipoVencimento
        Dim fatorVencimento As Object = String.Empty
        Dim dataBase As Date = CDate("07/10/1997")
        Dim dataBase1000 As Date = CDate("22/02/2025")

        Try

            resultado.Sucesso = True

            ' Dots and spaces are removed first, so the fixed positions below hold for formatted
            ' and unformatted codes alike.
            codigoBarras = Replace(Replace(codigoBarras, ".", ""), " ", "")
            ' Position 34 onward holds 14 characters whose first four are the factor. A shorter
            ' remainder is left-padded with zeros, so the factor then reads 0000.
            fatorVencimento = Mid(codigoBarras, 34, 14)
            fatorVencimento = fatorVencimento.ToString.PadLeft(14, "0"c)

            ' This is a string comparison, so any four characters that sort above "0000" go on to
            ' the date calculation.
            If Left(fatorVencimento, 4) > "0000" Then

                ' Factors 1000 through 9000 count from dataBase1000, so 1000 gives that date
                ' itself and 1005 gives five days after it.
                If CInt(Left(fatorVencimento, 4)) >= 1000 And CInt(Left(fatorVencimento, 4)) <= 9000 Then
                    dataVenci = dataBase1000.AddDays(CInt(Left(fatorVencimento, 4)) - 1000)
                ElseIf CInt(Left(fatorVencimento, 4)) <= 1000 Then
                    resultado.AddMensagem("O fator de vencimento do boleto está incorreto, " &
                    $"entre em contato com o emissor e solicite uma segunda via atualizada.{vbNewLine}")
                    dataVenci = dataBase.AddDays(CInt(Left(fatorVencimento, 4)))
                Else
                    dataVenci = dataBase.AddDays(CInt(Left(fatorVencimento, 4)))
                End If

                dataVenci = tipoVencimento.RetornaDataUtil(dataVenci, tipoValFeriado, empresa, obra)

            Else
                Return resultado
            End If

            If dataVenci < dataProrrogacao Then
                ' A due date earlier than the extension fails when validarBoletoVencido is set or
                ' when a factor warning already exists. When a warning exists, the generic heading
                ' is not added and the warning stays first. A warning with a due date that is not
                ' earlier still returns Sucesso True along with the message.
                If validarBoletoVencido OrElse resultado.Mensagem.Length > 0 Then
                    If resultado.Mensagem.Length = 0 Then
                        resultado.AddMensagem($"A data de vencimento do código de barras está menor que a data de prorrogação {If(tipoDataProrrogacaoProcesso, "do processo de pagamento nº", "da parcela de nº")} {processo}.")
                    End If
                    resultado.AddMensagem($"Data de vencimento   {dataVenci.ToString("dd/MM/yyyy")}")
                    resultado.AddMensagem($"Data de prorrogação : {dataProrrogacao.ToString("dd/MM/yyyy")}")

                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the given keys have at least one linked tax. strMsg is ByRef and receives
    ''' either the pending-tax text or "2-Pago" after an update. blnUpdate is ByVal, so clearing it
    ''' below only affects this call.
    ''' </summary>
    Public Function VerificarVinculoChequeTributo(ByVal strChave As String,
                                                  Optional ByVal blnUpdate As Boolean = False,
                                                  Optional ByRef strMsg As String = "") As Boolean

        Dim rstRecordset As UAUADODB.Recordset
        Dim strSQL As String
        Dim lngEmpresa As Long
        Dim strNumTribs As String = String.Empty
        Dim objSqlClient As New Talledex.UAU.DAL.SqlClientEntity

        strMsg = ""
        VerificarVinculoChequeTributo = True

        strSQL = MontaConsultaTributosPorProcesso(strChave)

        rstRecordset = objSqlClient.LoadSqlRecordset(strSQL)

        VerificarVinculoChequeTributo = (Not rstRecordset.EOF)

        While Not rstRecordset.EOF()

            ' A tax with status 0 blocks the update. MoveLast jumps to the last row, so that row
            ' is still read and the following MoveNext ends the loop.
            If Dbl(rstRecordset.Fields("Status_tri").Value()) = 0 Then
                strMsg = "O Tributo (" & Dbl(rstRecordset.Fields("Num_tri").Value()) & ") vinculado a algum(ns) processo(s) " &
                         "que esta(ão) sendo enviado(s), encontra-se com status (0-Pendente)."
                rstRecordset.MoveLast
                blnUpdate = False
            End If

            ' The company from the last row read is the one used in the UPDATE.
            lngEmpresa = rstRecordset.Fields("Empresa_proc").Value()
            strNumTribs = strNumTribs & rstRecordset.Fields("Num_tri").Value() & ","
            rstRecordset.MoveNext()
        End While

        If (blnUpdate And rstRecordset.RecordCount() > 0) Then
            ' Drops the trailing comma from the list of tax numbers built in the loop.
            strNumTribs = Left(strNumTribs, Len(strNumTribs) - 1)

            ' Only taxes with status 1 move to status 2, so taxes already at another status stay
            ' unchanged.
            strSQL = " UPDATE Tributo SET Status_tri = 2 " &
                     " WHERE Empresa_tri = " & lngEmpresa & "  " &
                     " AND Num_tri IN (" & strNumTribs & ")  " &
                     " AND Status_tri = 1"

            objSqlClient.ExecuteSql(strSQL)
            strMsg = "2-Pago"
        End If
    End Function

    ''' <summary>
    ''' strChave is placed inside IN (...) as written, so it must be a comma-separated list of
    ''' quoted keys in the form site-process-installment-company, for example 'OB01-15-2-1'.
    ''' </summary>
    Public Function MontaConsultaTributosPorProcesso(ByVal strChave As String) As String
        Dim strSQL As String = ""
        strSQL = " SELECT banContParc_proc, tipopagParc_proc, Empresa_Proc, Num_Proc, NumParc_Proc " & _
               "   , Obra_proc, Grupo_Proc, Num_Tri, Status_tri" & _
               " FROM Parc_Proc WITH (NOLOCK)" & _
               " INNER JOIN TributoVincProc WITH (NOLOCK)" & _
               "    ON  (Parc_Proc.Empresa_proc = TributoVincProc.Empresa_tvp)" & _
               "    AND (Parc_Proc.obra_proc = TributoVincProc.ObraProc_tvp)" & _
               "    AND (Parc_Proc.NumParc_Proc = TributoVincProc.NumParcProc_tvp)" & _
               "    AND (Parc_Proc.Num_Proc = TributoVincProc.NumProc_tvp)" & _
               " INNER JOIN Tributo WITH (NOLOCK)" & _
               "    ON  TributoVincProc.Empresa_tvp = Tributo.Empresa_tri" & _
               "    AND TributoVincProc.NumTri_tvp = Tributo.Num_tri" & _
               "    AND TributoVincProc.TipoTri_tvp = Tributo.Tipo_tri" & _
               "  WHERE" & _
               "       (Parc_Proc.Obra_Proc " & _
               " + '-'" & _
               " +   CAST(Parc_Proc.Num_Proc AS VARCHAR) " & _
               " + '-'" & _
               " +   CAST(Parc_Proc.NumParc_Proc AS VARCHAR) " & _
               " + '-'" & _
               " +   CAST(Parc_Proc.Empresa_Proc AS VARCHAR)" & _
               " IN (" & strChave & "))"

        Return strSQL

    End Function


    ''' <summary>
    ''' Returns True unless a contract with retention can be shown to have a status other than 3.
    ''' Every early exit keeps True: contract 0, a process type other than 13 or 16, a missing or
    ''' disabled WIndRetencaoContrat setting, or no contract row.
    ''' </summary>
    Public Function ValidaDescontoRetencao(ByVal intTipoProcesso As Integer, ByVal intEmpresa As Integer, _
                                           ByVal strObra As String, ByVal lngContrato As Long, _
                                           ByVal lngProcesso As Long) As Boolean

        Dim strSQL As String
        Dim rst As New UAUADODB.Recordset
        Dim objParcProc As GerProcessoPagamento = New GerProcessoPagamento
        Dim objProcessoParam As DadosProcParam
        Dim objSqlClient As New Talledex.UAU.DAL.SqlClientEntity

        Try

            ValidaDescontoRetencao = True
            If lngContrato = 0 Then Exit Function

            ' The intTipoProcesso argument is overwritten by the process's stored tax type, or by
            ' 0 when no DadosProcParam row exists.
            objProcessoParam = objParcProc.ConsultarDadosProcParamPorChave(intEmpresa, strObra, lngProcesso)
            If objProcessoParam.RowCount > 0 Then
                intTipoProcesso = CInt(objProcessoParam.TipoImposto_ProcPar)
            Else
                intTipoProcesso = 0
            End If


            If Not (intTipoProcesso = 16 Or intTipoProcesso = 13) Then
                Exit Function
            End If

            strSQL = "SELECT * FROM ConfigEmpresas " & vbNewLine &
                     " WHERE CodEmp_cfg = " & intEmpresa &
                     vbNewLine & "   AND Configuracao_cfg like 'WIndRetencaoContrat%'"

            rst = objSqlClient.LoadSqlRecordset(strSQL)
            If rst.EOF Then Exit Function

            ' Reads Valor_cfg from the first row the LIKE pattern returns.
            If rst.Fields("Valor_cfg").Value <> 1 Then Exit Function

            strSQL = "SELECT * FROM Contratos " & vbNewLine &
                     " WHERE Empresa_cont = " & intEmpresa & vbNewLine &
                     "   AND Obra_cont = '" & Replace(strObra & "", "'", "''") & "'" & vbNewLine &
                     "   AND Cod_cont = " & lngContrato & vbNewLine

            rst = objSqlClient.LoadSqlRecordset(strSQL)
            If rst.EOF Then Exit Function

            ' Status 3 is the only contract situation that allows the discount.
            If rst.Fields("Situacao_cont").Value <> 3 Then
                ValidaDescontoRetencao = False
            ElseIf rst.Fields("Situacao_cont").Value = 3 Then
                ValidaDescontoRetencao = True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails when any item of the process has a null or empty CAP. The message is set only when
    ''' blnExibeMensagem is True, so callers that pass False receive Sucesso False with no text.
    ''' </summary>
    Public Function VerificarCAP(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal lngNumProc As Long, Optional ByVal blnExibeMensagem As Boolean = True) As ResultadoExecucao
        Dim strSql As String
        Dim objSqlClient As New Talledex.UAU.DAL.SqlClientEntity
        Dim resultadoExec As New ResultadoExecucao
        resultadoExec.Sucesso = True
        strSql = "SELECT CodInsProc_item FROM Itens_Proc WHERE Empresa_item = " & intEmpresa & " AND ObraProc_item = '" & Replace(strObra & "", "'", "''") & "' AND NumProc_item = " & lngNumProc & " AND (CapInsProc_item IS NULL OR CapInsProc_item = '')"

        Dim rstRecordset As Recordset = objSqlClient.LoadSqlRecordset(strSql)
        If Not rstRecordset.EOF Then
            If blnExibeMensagem Then
                resultadoExec.Mensagem = "Existem itens de processo sem CAP!" & vbNewLine _
                            & "Por favor, insira o CAP e tente confirmar novamente."
            End If
            resultadoExec.Sucesso = False
        End If
        Return resultadoExec

    End Function
#End Region

End Class
