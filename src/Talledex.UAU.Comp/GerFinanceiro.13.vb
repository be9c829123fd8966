' Updates cash and receivable records tied to a payment process, decides whether a payment form
' needs a barcode or a Pix copy-and-paste code, derives a default payment form from a work's bank
' configuration, and checks boleto typed lines. The barcode path starts in the process-level
' ValidarCodigoBarras. It loads each installment and calls PermiteCodigoBarras, which may fill its
' ByRef outputs through RetornaConfigPgtoBanco. It then calls the format-level
' ValidarCodigoBarras, which masks the input and hands it to ValidarCodBarras for the per-field
' mod-10 checks and the general mod-11 check. Rule failures come back as a ResultadoExecucao with
' Sucesso False and a Mensagem. The two ValidarCodigoBarras overloads turn exceptions into a
' failed result, and every other method rethrows.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerFinanceiro
    Implements IDisposable

    ''' <summary>
    ''' Atualiza o campo categoria movimentação financ do caixa da obra 
    ''' </summary>
    ''' <param name="empresa">Empresa do Processo</param>
    ''' <param name="obra">Código da Obra</param>
    ''' <param name="processo">Número do processo</param>
    ''' <param name="categMovFinanc">código categoria movimentação financeira</param>
    ''' <returns>Retorna um objeto do tipo ResultadoExecucao</returns>
    Public Function AtualizarCategMovFinancCaixaObra(ByVal empresa As Short, ByVal obra As String, processo As Integer, categMovFinanc As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim caixaObra As New Repositorio.CaixaObra
        Try
            ' Targets every cash entry of the company and work that CaixaProc links to the
            ' process, restricted to Tipo_cx 'C'. Each string value is concatenated with "" so
            ' Nothing becomes empty, and its single quotes are doubled so they stay inside the SQL
            ' literal.
            caixaObra.ExecuteSql(String.Format("UPDATE CaixaObra 
                                                SET CatMovFin_cx = '{0}'
                                                FROM   CaixaObra
                                                  INNER JOIN CaixaProc
                                                       ON  Num_Cx = NumCx_CxProc
                                              WHERE Empresa_Cx = {1}
                                                AND CodObr_Cx = '{2}'
                                                AND NumProc_CxProc = {3}
                                                and Tipo_cx = 'C'", (categMovFinanc & "").Replace("'", "''"), empresa, (obra & "").Replace("'", "''"), processo), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            ' The number of affected rows is not checked, so success is reported even when nothing
            ' matched.
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Looks up the sale linked to the process, writes the new extension date to all of that sale's
    ''' receivables, and logs one numbered Prorrogacoes entry keyed on the current receivable row.
    ''' It returns success without writing anything when there is no linked sale or no receivable.
    ''' </summary>
    Public Function AtualizarDtProrrogacaoTransacaoFinanceira(empresa As Int16, obra As String, processo As Integer, dataProrrogacao As DateTime, usuario As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim vincProcVend As New Repositorio.VincProcVend
        Dim contasReceber As New Repositorio.ContasReceber
        Dim chavePror As Object = String.Empty
        Dim prorrogacoes As New Repositorio.Prorrogacoes
        Try
            vincProcVend.Where.EmpresaProc_Vpv.Value = empresa
            vincProcVend.Where.ObraProc_Vpv.Value = obra
            vincProcVend.Where.Proc_Vpv.Value = processo
            ' "AND" combines the company, work and process filters set above.
            vincProcVend.Query.Load("AND")

            If vincProcVend.RowCount > 0 Then
                contasReceber.Where.Empresa_prc.Value = vincProcVend.Empresa_Vpv
                contasReceber.Where.Obra_Prc.Value = vincProcVend.ObraVen_Vpv
                contasReceber.Where.NumVend_prc.Value = vincProcVend.Venda_Vpv
                contasReceber.Query.Load("AND")
                If contasReceber.RowCount > 0 Then
                    ' The UPDATE filters only by sale, work and company, so every installment of
                    ' the sale gets the same date, not just the loaded row.
                    vincProcVend.ExecuteSql(String.Format("UPDATE ContasReceber 
                                                    SET DataPror_Prc = {0}
                                                  WHERE NumVend_Prc = {1}
                                                    AND Obra_Prc = '{2}'
                                                    AND Empresa_Prc = {3}",
                                            MetodosGerais.FormatarDataBD(dataProrrogacao, False),
                                            vincProcVend.Venda_Vpv,
                                            (vincProcVend.ObraVen_Vpv & "").Replace("'", "''"),
                                            vincProcVend.Empresa_Vpv), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    ' The key joins sale, installment, work, type and general installment with
                    ' dashes, with work and type in upper case. For example, sale 15, installment
                    ' 3, work "ab01", type "p" and general installment 7 give "15-3-AB01-P-7".
                    chavePror = vincProcVend.Venda_Vpv & "-" & contasReceber.NumParc_Prc & "-" & vincProcVend.ObraVen_Vpv.ToUpper & "-" & contasReceber.Tipo_Prc.ToUpper & "-" & contasReceber.NumParcGer_Prc
                    ' The next sequence number per company and key is the current maximum plus
                    ' one. COALESCE turns the empty case into 0, so the first extension for a key
                    ' is numbered 1.
                    prorrogacoes.loadDefaultView(String.Format("SELECT COALESCE(MAX(Prorrogacoes.NumProrrog_ProR),0 ) + 1 AS NewPror 
                                                  FROM Prorrogacoes 
                                                 WHERE Prorrogacoes.Empresa_ProR = {0} 
                                                   AND Prorrogacoes.TipoPror_ProR = 1 
                                                   AND Prorrogacoes.Chave_ProR = '{1}'", vincProcVend.Empresa_Vpv, (chavePror & "").Replace("'", "''")))
                    ' TipoPror_ProR 1 matches the filter used in the numbering query above, so the
                    ' numbers for a key keep counting up.
                    prorrogacoes.Insert(New ProrrogacoesInfo With {.Empresa_pror = vincProcVend.Empresa_Vpv,
                                                     .Chave_ProR = chavePror,
                                                     .TipoPror_ProR = 1,
                                                     .NumProrrog_ProR = prorrogacoes.GetColumn("NewPror"),
                                                     .Data_ProR = contasReceber.DataPror_Prc,
                                                     .Usuario_ProR = usuario
                                         })
                End If
            End If
            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds only when formaPgto is in a fixed slash-delimited list of codes. When
    ''' blnBuscarPadrao is set and the current form is not in the list, it first replaces the three
    ''' ByRef values with the bank defaults from RetornaConfigPgtoBanco.
    ''' </summary>
    Public Function PermiteCodigoBarras(ByRef tipoEmissao As String, ByRef formaPgto As String, ByRef tipoPgto As Integer, Optional ByVal blnBuscarPadrao As Boolean = False,
                                                        Optional ByVal empresa As Integer = 0, Optional ByVal obra As String = "",
                                                        Optional ByVal banco As Integer = 0, Optional ByVal processo As Integer = 0,
                                                        Optional ByVal valor As Double = 0) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = True
            ' Slashes surround both the list and the probe so only whole codes match. For example,
            ' "3" becomes "/3/", which is not found even though "/30/" is in the list, while "30"
            ' is found and skips the lookup.
            blnBuscarPadrao = blnBuscarPadrao And (InStr("/30/31/4/29/35/91/13/19/16/17/21/22/", "/" & formaPgto & "/") = 0)
            If blnBuscarPadrao Then
                RetornaConfigPgtoBanco(empresa, obra, banco, processo, valor, tipoEmissao, formaPgto, tipoPgto, "", -1, False)
            End If

            ' An empty form becomes "//", which never matches, so an unfilled form fails with the
            ' same message as an unlisted one.
            If InStr("/30/31/4/29/35/91/13/19/16/17/21/22/", "/" & formaPgto & "/") = 0 Then
                resultadoExecucao.Mensagem = "A forma de pagamento não foi preenchida ou não necessita de código de barras."
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function PermitePixCopiaCola(ByRef tipoEmissao As String, ByRef formaPgto As String, ByRef tipoPgto As Integer, Optional ByVal blnBuscarPadrao As Boolean = False,
                                                        Optional ByVal empresa As Integer = 0, Optional ByVal obra As String = "",
                                                        Optional ByVal banco As Integer = 0, Optional ByVal processo As Integer = 0,
                                                        Optional ByVal valor As Double = 0) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = True
            ' This list is the barcode list plus 11 and 12, so every form accepted by
            ' PermiteCodigoBarras is also accepted here.
            blnBuscarPadrao = blnBuscarPadrao And (InStr("/30/31/4/29/35/91/13/19/16/17/21/22/11/12/", "/" & formaPgto & "/") = 0)
            If blnBuscarPadrao Then
                RetornaConfigPgtoBanco(empresa, obra, banco, processo, valor, tipoEmissao, formaPgto, tipoPgto, "", -1, False)
            End If

            If InStr("/30/31/4/29/35/91/13/19/16/17/21/22/11/12/", "/" & formaPgto & "/") = 0 Then
                resultadoExecucao.Mensagem = "A forma de pagamento não foi preenchida ou não necessita do pix copia e cola."
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>Padrao_pcb of a person's bank account: 1 marks the default account.</summary>
    Public Enum ConsultaBancoPadrao As Byte
        Sim = 1
    End Enum

    ''' <summary>
    ''' Fills tipoEmissao, formaPgto and tipoPgto from the work's payment configuration for the
    ''' bank. Only when the default emission type is electronic debit does it pick an emission code
    ''' from the payee's account and the barcode, then read the form and type configured for that
    ''' code.
    ''' </summary>
    Public Sub RetornaConfigPgtoBanco(empresa As Integer, obra As String, banco As Integer, processo As Integer, valorPgto As Double, ByRef tipoEmissao As String, ByRef formaPgto As String, ByRef tipoPgto As Integer, Optional CodigoBarra As String = "", Optional fornecedor As Long = -1, Optional contaPadrao As Boolean = False)
        Dim TipoEmissaoPadrao As String = String.Empty
        Try
            Dim ObjetoControladorProcessoPagto As New GerProcessoPagamento
            Dim ObjetoRegVar As New Repositorio.ObraConfigPgto
            Dim ObjetoBanco As New GerBanco
            Dim ObjetoRegBasePag As New Repositorio.PesBanco
            Dim ObjetoGerConfigUAU As New GerConfiguracoesUAU
            ' The outputs are cleared first, so every early exit leaves them empty or 0.
            formaPgto = ""
            tipoPgto = 0
            tipoEmissao = ""
            ' Any barcode whose Val is 0, such as "000" or text that does not start with a digit,
            ' is treated as no barcode.
            If Val(CodigoBarra) = 0 Then CodigoBarra = ""
            If banco = 0 Then Exit Sub

            ' An empty emission code asks for the bank's default configuration. Without a row
            ' there is nothing to derive.
            ObjetoRegVar = ObjetoControladorProcessoPagto.BuscaConfPadraoPgtoBanco(empresa, obra, banco, "")
            If ObjetoRegVar.DefaultView.EOF Then Exit Sub
            tipoEmissao = ObjetoRegVar.DefaultView.Fields("TipoEmissaoPadrao_ocp").Value & ""
            If UCase(tipoEmissao) = UCase("Débito eletrônico") Then
                ' A given supplier uses either its account flagged Padrao_pcb 1 or its account
                ' list. Without a supplier, the account comes from the process's payee.
                If fornecedor <> -1 Then
                    If contaPadrao Then
                        ObjetoRegBasePag = ObjetoBanco.ConsultarPadraoPorPessoa(fornecedor, ConsultaBancoPadrao.Sim)
                    Else
                        ObjetoRegBasePag = ObjetoBanco.ConsultaBancoContaPorPessoa(fornecedor)
                    End If
                Else
                    ObjetoRegBasePag = ObjetoBanco.ConsultarPessoBanco(empresa, obra, processo)
                End If
                If Trim(CodigoBarra) <> "" Then
                    If Not ObjetoRegBasePag.DefaultView.EOF Then
                        ' A 48-character line gives code "5". Any other length compares the bank
                        ' number with the first three characters: with bank 123, a line starting
                        ' "123" gives "3" and any other start gives "4". No code is set when the
                        ' payee has no account row.
                        If Len(Trim(CodigoBarra)) <> 48 Then
                            If banco = Mid(Trim(CodigoBarra), 1, 3) Then
                                TipoEmissaoPadrao = "3"
                            Else
                                TipoEmissaoPadrao = "4"
                            End If
                        Else
                            TipoEmissaoPadrao = "5"
                        End If
                    End If
                Else
                    If Not ObjetoRegBasePag.DefaultView.EOF Then
                        ' With no barcode, a payee account at the same bank gives "0". Otherwise
                        ' the code depends on how the value compares with the WValorMinTED
                        ' setting.
                        If banco <> ObjetoRegBasePag.DefaultView.Fields("Banco_pcb").Value Then
                            ' When the setting is missing the default is -1, so no value of 0 or
                            ' more is below it and the code is "2".
                            If valorPgto < CDbl(ObjetoGerConfigUAU.ConsultarConfigGerais("ConfGeral", "WValorMinTED", "-1")) Then
                                TipoEmissaoPadrao = "1"
                            Else
                                TipoEmissaoPadrao = "2"
                            End If
                        Else
                            TipoEmissaoPadrao = "0"
                        End If
                    End If
                End If
                ' When no code was derived, formaPgto and tipoPgto keep their cleared values and
                ' only tipoEmissao is returned.
                If TipoEmissaoPadrao <> "" Then
                    ObjetoRegVar = ObjetoControladorProcessoPagto.BuscaConfPadraoPgtoBanco(empresa, obra, banco, TipoEmissaoPadrao)
                    If Not ObjetoRegVar.DefaultView.EOF Then
                        formaPgto = ObjetoRegVar.DefaultView.Fields("FormaPgto_ocpd").Value & ""
                        tipoPgto = ObjetoRegVar.DefaultView.Fields("TipoPgto_ocpd").Value
                    End If
                End If
            End If

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Masks, validates and reformats one typed line in place. Forms 4, 30 and 31 use the 47-digit
    ''' boleto layout, checked by ValidarCodBarras and ValidarDataCodBarra. Any other form uses four
    ''' 12-digit blocks, checked by ValidarCodBarrasConcesionarios. An empty line returns the
    ''' untouched new result.
    ''' </summary>
    Public Function ValidarCodigoBarras(ByRef codigoBarras As String, ByVal formaPgto As String, dataProrrogacao As DateTime, bytTpVldFer As Byte, empresa As Integer, obra As String,
                                        Optional numProcesso As Integer = -1, Optional tipoDataProrrogacaoProcesso As Boolean = True,
                                        Optional includeLiterals As Boolean = False, Optional validarBoletoVencido As Boolean = True) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao

        Try
            If codigoBarras <> "" Then
                resultadoExecucao.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Informativa

                If InStr("/4/30/31/", "/" & formaPgto & "/") <> 0 Then
                    ' The mask groups 47 digits as 5.5 5.6 5.6 1 14, which are the positions
                    ' ValidarCodBarras reads.
                    Dim strFormat As New System.ComponentModel.MaskedTextProvider("00000\.00000 00000\.000000 00000\.000000 0 00000000000000")
                    strFormat.Set(codigoBarras.ToString)
                    ' Input without a dot is taken as raw digits and replaced by the masked text,
                    ' which includes the literals by default. Input that already has dots is
                    ' passed on as typed.
                    If InStr(1, codigoBarras, ".", CompareMethod.Binary) = 0 Then
                        codigoBarras = strFormat.ToString
                    End If

                    resultadoExecucao = ValidarCodBarras(codigoBarras)
                    If Not resultadoExecucao.Sucesso Then
                        Return resultadoExecucao
                    End If

                    resultadoExecucao = ValidarDataCodBarra(empresa, obra, numProcesso, bytTpVldFer, dataProrrogacao, codigoBarras, tipoDataProrrogacaoProcesso, validarBoletoVencido)

                    If Not resultadoExecucao.Sucesso Then
                        ' A failed date check is marked as a confirmation rather than an
                        ' informative result, so the caller can treat it differently from a bad
                        ' check digit.
                        resultadoExecucao.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Confirmacao
                        Return resultadoExecucao
                    End If

                    ' The final text keeps dots and spaces only when includeLiterals is set, so
                    ' the caller gets either the formatted line or bare digits.
                    strFormat.IncludeLiterals = includeLiterals

                    codigoBarras = strFormat.ToString
                Else
                    Dim strFormat As New System.ComponentModel.MaskedTextProvider("000000000000 000000000000 000000000000 000000000000")

                    strFormat.Set(codigoBarras.ToString)
                    ' Here a space is the sign of already formatted input, since this mask has no
                    ' dots.
                    If InStr(1, codigoBarras, " ", CompareMethod.Binary) = 0 Then
                        codigoBarras = strFormat.ToString
                    End If

                    resultadoExecucao = ValidarCodBarrasConcesionarios(codigoBarras)
                    If Not resultadoExecucao.Sucesso Then
                        Return resultadoExecucao
                    End If

                    strFormat.IncludeLiterals = includeLiterals
                    codigoBarras = strFormat.ToString
                End If
            End If
            Return resultadoExecucao
        Catch ex As Exception
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = "Um erro aconteceu:" & vbCrLf & ex.StackTrace
            Return resultadoExecucao
        End Try
    End Function

    ''' <summary>
    ''' Checks one typed line against every installment of a payment process. For each installment
    ''' it confirms the payment form, the group rule and the line itself, and it collects line
    ''' failures per installment instead of stopping at the first.
    ''' </summary>
    Public Function ValidarCodigoBarras(ByRef codigoBarras As String, empresa As Integer, obra As String, processo As Integer, includeLiterals As Boolean) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim obraConf As New GerObras

        Try

            Dim mostraMsg As Boolean
            Dim objProcessoPagamento As New GerProcessoPagamento()
            Dim parcProcInfos = objProcessoPagamento.ConsultarParcProc(empresa, obra, processo, False).GetToList(Of Parc_ProcInfo)()

            ' A process without installments returns the fresh result without touching
            ' codigoBarras.
            If parcProcInfos.Count = 0 Then Return resultadoExecucao

            Dim dadosObra As Obras = obraConf.ConsultarObraChave(CShort(empresa), obra)

            Dim strBuilder As New StringBuilder

            For Each parcProcInfo In parcProcInfos

                ' A default form is looked up only for installments with no group and a bank
                ' account set.
                mostraMsg = (Trim(parcProcInfo.Grupo_Proc & "") = "" AndAlso Trim(parcProcInfo.BanContParc_proc & "") <> "")
                Dim tipoChq_Proc As String = parcProcInfo.GetValueColumn("TipoChq_Proc")
                Dim tipopagParc_proc As String = parcProcInfo.GetValueColumn("TipopagParc_proc")
                Dim statusBoleto_proc As Integer = parcProcInfo.GetValueColumn("StatusBoleto_Proc")

                ' Copies are passed ByRef, so any default form written by PermiteCodigoBarras
                ' stays local and is not used by the line check below, which rereads the
                ' installment's own form.
                resultadoExecucao = PermiteCodigoBarras(tipoChq_Proc, tipopagParc_proc, statusBoleto_proc, mostraMsg, empresa, obra, parcProcInfo.BanContParc_proc, processo, parcProcInfo.ValorParc_Proc)
                If Not resultadoExecucao.Sucesso Then Return resultadoExecucao

                resultadoExecucao = VerificaGrupo(parcProcInfo.Empresa_proc, parcProcInfo.Obra_Proc, parcProcInfo.Num_Proc, parcProcInfo.NumParc_Proc, parcProcInfo.CodigoBarra_Proc, "CODIGOBARRA_PROC")
                If Not resultadoExecucao.Sucesso Then Return resultadoExecucao

                ' Without a work row, holiday validation has no setting and the line check is
                ' skipped for every installment.
                If Not dadosObra.DefaultView.EOF Then

                    ' codigoBarras is ByRef and is reformatted on each pass, so later installments
                    ' see the text left by the earlier ones.
                    resultadoExecucao = ValidarCodigoBarras(codigoBarras, CStr(parcProcInfo.GetValueColumn("TipopagParc_proc")), parcProcInfo.DtPagParc_Proc, dadosObra.ValidaFeriado_Obr, empresa, obra, processo, True, includeLiterals, True)
                    If Not resultadoExecucao.Sucesso Then
                        strBuilder.AppendLine(String.Format("Parcela {0}: {1}", parcProcInfo.NumParc_Proc, resultadoExecucao.Mensagem))
                    End If
                End If
            Next

            ' Collected failures replace whatever message the last installment left, as one line
            ' per installment in the form "Parcela 2: ...".
            If strBuilder.ToString() <> "" Then
                resultadoExecucao.LimparMensagem()
                resultadoExecucao.Mensagem = strBuilder.ToString()
                resultadoExecucao.Sucesso = False
            End If

            ' With literals requested, the caller keeps the formatted line. Otherwise codigoBarras
            ' is overwritten with the stored barcode of the first installment.
            If includeLiterals Then Return resultadoExecucao

            codigoBarras = parcProcInfos.First.CodigoBarra_Proc
            Return resultadoExecucao
        Catch ex As Exception
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = "Um erro aconteceu:" & vbCrLf & ex.StackTrace
            Return resultadoExecucao
        End Try
    End Function

    ''' <summary>
    ''' Checks a masked 47-digit boleto line. Fields 1 to 3 are each checked with a mod-10 digit.
    ''' The general digit at position 39 is checked with mod 11 over 43 digits, rebuilt from the
    ''' first four digits of field 1, the 14-digit final block and the 25 remaining digits of the
    ''' three fields.
    ''' </summary>
    Function ValidarCodBarras(strCompo As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()
        Try
            Dim strMontaCod As String
            Dim strCampo1 As String = String.Empty
            Dim strVariavel As String = String.Empty
            Dim strZeros As String
            Dim dblNum As Object
            Dim dblTotal As Integer
            Dim dblInd As Integer
            Dim dblNDv As Integer

            ' The first pass only measures the line: three fields of 10, 11 and 11 characters,
            ' then the final block and the general digit, with the ends of each piece trimmed.
            strMontaCod = Trim(Mid(strCompo, 1, 5) & Mid(strCompo, 7, 5))
            strMontaCod = strMontaCod & Trim(Mid(strCompo, 13, 5) & Mid(strCompo, 19, 6))
            strMontaCod = strMontaCod & Trim(Mid(strCompo, 26, 5) & Mid(strCompo, 32, 6))
            strMontaCod = strMontaCod & Trim(Mid(strCompo, 40, Len(strCompo)))
            strMontaCod = strMontaCod & Trim(Mid(strCompo, 39, 1))

            ' The three fields and the general digit give 10 + 11 + 11 + 1 = 33 characters, so at
            ' least 3 more in the final block are needed to reach 36. This is why a zero value
            ' must be typed as 000.
            If Len(strMontaCod) < 36 Then
                resultadoExecucao.AddMensagem("O código de barra não possui a quantidade mínima de caracteres (36). Se o seu Valor for 0, favor digitar 000.")
                resultadoExecucao.Sucesso = False
                Return resultadoExecucao
            End If

            strMontaCod = String.Empty
            strZeros = String.Empty

            For ii = 1 To 3

                Select Case ii
                    Case 1
                        ' Field 1 keeps its first four digits for the general check and its digits
                        ' 5 to 9 as the start of the 25-digit remainder. Fields 2 and 3 add all
                        ' but their own check digit.
                        strMontaCod = Mid(strCompo, 1, 5) & Mid(strCompo, 7, 5)
                        strCampo1 = Mid(strMontaCod, 1, 4)
                        strVariavel = Mid(strMontaCod, 5, 5)
                    Case 2
                        strMontaCod = Mid(strCompo, 13, 5) & Mid(strCompo, 19, 6)
                        strVariavel = strVariavel & Mid(strMontaCod, 1, Len(strMontaCod) - 1)
                    Case 3
                        strMontaCod = Mid(strCompo, 26, 5) & Mid(strCompo, 32, 6)
                        strVariavel = strVariavel & Mid(strMontaCod, 1, Len(strMontaCod) - 1)
                End Select

                Dim intTot As Integer = 0
                Dim intTam As Integer = Len(strMontaCod)

                ' Weights alternate 1 and 2 and must end at 2 on the digit just before the check
                ' digit. So the 10-character field 1 starts at 2, and the 11-character fields
                ' start at 1.
                If intTam Mod 2 <> 0 Then
                    dblNDv = 1
                Else
                    dblNDv = 2
                End If

                ' A product above 9 is replaced by the sum of its digits, so 7 × 2 = 14 counts as
                ' 5. For example, field 1 "001900000" with weights 2,1,2,1,2,... sums to 2 + 9 =
                ' 11. The remainder is 1, so the check digit is 9.
                For dblInd = 1 To intTam - 1
                    If Double.Parse(Mid(strMontaCod, dblInd, 1)) * dblNDv > 9 Then
                        dblNum = Double.Parse(Trim(Str(Mid(strMontaCod, dblInd, 1)) * dblNDv))
                        dblNum = Double.Parse(Mid(dblNum, 2, 1)) + Val(Mid(dblNum, 1, 1))
                    Else
                        dblNum = Double.Parse(Mid(strMontaCod, dblInd, 1)) * dblNDv
                    End If
                    intTot = Val(dblNum) + intTot
                    If dblNDv = 2 Then
                        dblNDv = 1
                    Else
                        dblNDv = dblNDv + 1
                    End If
                Next

                ' A remainder of 0 gives check digit 0, otherwise 10 minus the remainder. Field 1
                ' holds its check digit at position 10 and skips the position-11 check below.
                If ii = 1 Then

                    Dim dblResto As Integer = CInt(intTot) Mod 10

                    If (10 - dblResto) = 10 Then
                        dblTotal = 0
                    Else
                        dblTotal = 10 - dblResto
                    End If

                    If CDbl(Mid(strMontaCod, 10, 1)) <> dblTotal Then
                        resultadoExecucao.AddMensagem("O dígito verificador do Campo " & ii & " não está correto. Favor conferir o número no boleto.")
                        resultadoExecucao.Sucesso = False
                        Return resultadoExecucao
                    Else
                        Continue For
                    End If
                End If

                Dim dblResto2 As Integer = CInt(intTot) Mod 10
                If (10 - dblResto2) = 10 Then
                    dblTotal = 0
                Else
                    dblTotal = 10 - dblResto2
                End If
                If CDbl(Mid(strMontaCod, 11, 1)) <> dblTotal Then
                    resultadoExecucao.AddMensagem("O dígito verificador do campo " & ii & " não está correto. Favor conferir o número no boleto.")
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                End If
            Next

            Dim intTot2 As Integer = 0
            dblNum = String.Empty
            Dim str2DigVeri = String.Empty
            Dim strFimC As Object = String.Empty

            ' A final block shorter than 14 digits is left-padded with zeros, so "000" becomes 14
            ' zeros.
            strFimC = Trim(Mid(strCompo, 40, Len(strCompo)))
            If Len(strFimC) < 14 Then
                For ii = 1 To (14 - Len(strFimC))
                    str2DigVeri = str2DigVeri & "0"
                Next
                strFimC = str2DigVeri + strFimC
            End If
            ' When the final block is zero, the general digit is not checked and the line passes
            ' on the field checks alone.
            If Val(Mid(strCompo, 40, Len(strCompo))) <> 0 Then
                strZeros = strCampo1 + strFimC + strVariavel
                dblNDv = 2

                ' Weights run 2 to 9 from the rightmost digit and then restart at 2, over 4 + 14 +
                ' 25 = 43 digits.
                For dblInd = Len(strZeros) To 1 Step -1
                    intTot2 = (Double.Parse(Mid(strZeros, dblInd, 1)) * dblNDv) + intTot2
                    If dblNDv = 9 Then
                        dblNDv = 2
                    Else
                        dblNDv = dblNDv + 1
                    End If
                Next

                Dim dblResto As Integer = CInt(intTot2) Mod 11
                dblTotal = 11 - dblResto

                ' 11 minus the remainder gives 10 or 11 when the remainder is 1 or 0, and both
                ' become 1. For example, a remainder of 3 gives 8.
                If dblTotal > 9 Then dblTotal = 1

                If CDbl(Mid(strCompo, 39, 1)) <> dblTotal Then
                    resultadoExecucao.AddMensagem("O dígito verificador geral não está correto. Favor conferir o número no boleto.")
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                End If
            End If

            resultadoExecucao.Sucesso = True
            Return resultadoExecucao
        Catch
            Throw
        End Try
    End Function

End Class
