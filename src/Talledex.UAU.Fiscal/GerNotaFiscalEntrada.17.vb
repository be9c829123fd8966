' Computes and checks incoming invoice data before it is saved: withheld service tax, the note
' number, a CEP range, the Reinf flag, duplicate note numbers and the company city's IBGE code. It
' also fills in the derived values of product and service items. The validation functions return
' an empty string when the input passes and a message text otherwise, so callers test for
' emptiness. Option Strict Off lets the code compare strings with numbers and assign a string to
' an Integer, and that assignment throws when the text is not numeric. Every method rethrows any
' exception unchanged.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' Returns the tax rounded to 2 places: rate times (chosen base minus social benefits), minus
    ''' the IR deduction. bytTipoOrigem picks the base: 1 is the service total, 2 the informed base,
    ''' 3 the product total and 4 service plus product. Example with origin 1, service 1000,
    ''' benefits 200, rate 11 and deduction 0: 0.11 × 800 = 88.00. With a minimum of 100 and
    ''' seCodigoCSRF False, that 88.00 becomes 0. With seCodigoCSRF True it stays 88.00.
    ''' </summary>
    Private Function NFCalcularValorImpostoServico(bytTipoOrigem As Byte, dblTotServico As Double, dblTotProduto As Double, dblBaseCalculo As Double,
                                                   dblValBenefSociais As Double, dblPorcentImposto As Double, dblValDeducaoIR As Double, dblValorMinimoImposto As Double,
                                                   bytTipoImposto As Byte, seCodigoCSRF As Boolean) As Double

        Try

            ' The rate arrives as a percentage such as 11 and becomes 0.11. The parameter is
            ' ByVal, so the caller's value is untouched.
            dblPorcentImposto = dblPorcentImposto / 100
            Dim dblValImposto As Double

            If bytTipoImposto = 0 Then
                ' An origin outside 1 to 4 matches no Case and leaves the tax at its default of 0.
                Select Case bytTipoOrigem

                    Case 1 'Sobre Valor de Servico
                        dblValImposto = ArredN(dblPorcentImposto * (dblTotServico - dblValBenefSociais) - dblValDeducaoIR, 2)

                    Case 2 ' Sobre valor Base
                        dblValImposto = ArredN(dblPorcentImposto * (dblBaseCalculo - dblValBenefSociais) - dblValDeducaoIR, 2)

                    Case 3 ' Sobre Valor de produto
                        dblValImposto = ArredN(dblPorcentImposto * (dblTotProduto - dblValBenefSociais) - dblValDeducaoIR, 2)

                    Case 4 ' Sobre serv + produto
                        dblValImposto = ArredN(dblPorcentImposto * (dblTotServico + dblTotProduto - dblValBenefSociais) - dblValDeducaoIR, 2)

                End Select ' Select Case bytTipoOrigem

            Else

                Select Case bytTipoOrigem

                    Case 1 'Sobre Valor de Servico
                        dblValImposto = ArredN(dblPorcentImposto * (dblTotServico - dblValBenefSociais) - dblValDeducaoIR, 2)

                    Case 2 ' Sobre valor Base
                        dblValImposto = ArredN(dblPorcentImposto * (dblBaseCalculo - dblValBenefSociais) - dblValDeducaoIR, 2)

                    Case 3 ' Sobre Valor de produto
                        dblValImposto = ArredN(dblPorcentImposto * (dblTotProduto - dblValBenefSociais) - dblValDeducaoIR, 2)

                    Case 4 ' Sobre serv + produto
                        dblValImposto = ArredN(dblPorcentImposto * (dblTotServico + dblTotProduto - dblValBenefSociais) - dblValDeducaoIR, 2)

                End Select ' Select Case bytTipoOrigem

            End If

            ' The minimum applies only when the CSRF flag is off. A negative result, where the
            ' deduction exceeds the tax, is also below any non-negative minimum, so it becomes 0
            ' as well.
            If seCodigoCSRF = False Then
                If dblValImposto < dblValorMinimoImposto Then
                    dblValImposto = 0
                End If
            End If

            NFCalcularValorImpostoServico = dblValImposto

        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try

    End Function
    ''' <summary>
    ''' Returns 1 when the CEP, read as a whole number, lies from 30000000 to 39999999, and 0
    ''' otherwise. A blank or all-space CEP leaves through Exit Function with the Byte default of 0.
    ''' </summary>
    Private Function ValidarCEPMunicipio(cep As String) As Byte
        Try
            If Trim(cep) = "" Then
                Exit Function
            End If

            ' This is an implicit conversion under Option Strict Off, so the CEP must be digits
            ' only. Text that does not convert to Integer raises an exception, which is rethrown.
            Dim valor As Integer = cep
            If valor >= 30000000 And valor <= 39999999 Then
                ValidarCEPMunicipio = 1
            Else
                ValidarCEPMunicipio = 0
            End If
            ValidarCEPMunicipio = ValidarCEPMunicipio
        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty string for a valid number. Otherwise it returns the message of the first
    ''' failing rule, checked in this order: the ValidarCodigo result, then decimal separators, then
    ''' zero.
    ''' </summary>
    Public Function NumeroNFEstaValido(numero As String, especie As String, emissaoPropria As Boolean) As String
        Dim resultado As Comp.ResultadoExecucao = New Comp.ResultadoExecucao
        Dim mensagem As String = String.Empty

        Try
            ' se for NOTA FISCAL ou CONHECIMENTO DE TRANSPORTE exige o numero da nota
            Dim seObrigatorio As Boolean

            ' Species NF and CT make the number mandatory. OU, RE and any other species leave it
            ' optional, because the Boolean starts as False.
            Select Case especie
                Case "NF", "CT"
                    seObrigatorio = True
                Case "OU", "RE"
                    seObrigatorio = False
            End Select

            resultado = ValidarCodigo(numero, seObrigatorio, "-", False)
            If resultado.Sucesso = False Then
                mensagem = "Número da nota inválido. " & resultado.Mensagem
                Return mensagem
            End If

            ' The InStr sum is above zero when either a period or a comma appears, so "12.5" and
            ' "1,000" are both rejected.
            If InStr(1, Trim(numero), ".") + InStr(1, Trim(numero), ",") > 0 Then
                mensagem = "Nº da nota informado, não é válido!"
                Return mensagem
            End If

            ' Zero is refused only for notes not issued by the company itself. The
            ' string-to-number comparison treats "0" and "000" alike as zero.
            If IsNumeric(Trim(numero)) And emissaoPropria = False Then
                If numero = 0 Then
                    mensagem = "Nº da nota não pode ser 0 (zero)!"
                    Return mensagem
                End If
            End If

            NumeroNFEstaValido = mensagem

        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try
    End Function
    ''' <summary>
    ''' Decides whether the note is flagged for Reinf. For entry notes, Municipal or Mixed models
    ''' return True, and so does the State model with species CT, whatever the INSS value. For other
    ''' note types only Municipal or Mixed with species NF qualify, and only when INSS is above
    ''' zero, so an INSS of 0 gives False. Every other combination falls through to False.
    ''' </summary>
    Public Function MarcarParaEnviarReinf(especie As String, tipo As TiposModelosNotasFiscais, valorINSS As Double, novoRegistro As Boolean,
                                          enumTipoNF As TipoNotaFiscais) As Boolean
        Try
            Dim Validar As Validacoes.ValidacoesNotaFiscal = New Validacoes.ValidacoesNotaFiscal()

            If enumTipoNF = TipoNotaFiscais.Entrada Then
                If tipo = TiposModelosNotasFiscais.Municipal OrElse tipo = TiposModelosNotasFiscais.Mista _
                OrElse ((tipo = TiposModelosNotasFiscais.Estadual) And (especie = "CT")) Then
                    MarcarParaEnviarReinf = True
                    Exit Function
                End If
            Else
                If tipo = TiposModelosNotasFiscais.Municipal OrElse tipo = TiposModelosNotasFiscais.Mista Then
                    If especie = "NF" Then
                        MarcarParaEnviarReinf = valorINSS > 0
                        Exit Function
                    End If
                End If
            End If

            Return False
        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty string when the number may be used, otherwise a message. When the general
    ''' setting WNaoRepetirNumeroNota is "Sim", a first lookup runs with its last flag True. A match
    ''' there blocks the note unless the login holds Authorization/Approval on CLMESMONUMNOTA. A
    ''' user with that permission still goes on to the second lookup, and a match there returns the
    ''' message that lookup produced.
    ''' </summary>
    Public Function VerificaSeNFEntradaExistem(codigoEmpresa As Integer, codigoPessoa As Integer, numNFInformado As String,
                                                    serieNF As String, especieNF As String, NFEletronica As Byte, tipoNF As Byte, chaveNF As String, login As String) As String
        Dim msg As String = String.Empty
        Dim NotaFiscal As GerNotaFiscal = New GerNotaFiscal
        Dim ValidadePermissao As New Comp.Seguranca.ValidadePermissao
        Dim Permissao As New Comp.GerPermissoes
        Dim PossuiPermissao As Boolean = False
        Dim GerConfiguracoesUAU As New Comp.GerConfiguracoesUAU

        Try
            Dim msgComplementar As String = String.Empty

            Dim configuracao As String
            ' "Nao" is passed as the third argument, and only a value equal to "Sim" turns on the
            ' stricter first check.
            configuracao = GerConfiguracoesUAU.ConsultarConfigGerais("ConfGeral", "WNaoRepetirNumeroNota", "Nao")
            If configuracao = "Sim" Then
                ' The company code is passed in both of the first two positions, in this call and
                ' in the second lookup.
                resultado = NotaFiscal.ExisteNFCadastradaEntrada(codigoEmpresa, codigoEmpresa, numNFInformado, serieNF, especieNF, codigoPessoa, NFEletronica, tipoNF, 0, True, chaveNF, False, True)
                If resultado.Sucesso Then
                    Dim resPermissao As Comp.Seguranca.ValidadePermissao

                    resPermissao = Permissao.UsuarioPossuiPermissao(login, "CLMESMONUMNOTA", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
                    If resPermissao.TemPermissao = False Then
                        msg = "Já existe o nº da nota: " & numNFInformado & " para o remetente: " & codigoPessoa & "." & vbCrLf & "Para incluir esse número de nota, o usuário deve ter permissão de Autorização/Aprovação no programa: CLMESMONUMNOTA."
                        Return msg
                    End If
                End If
            End If

            resultado = NotaFiscal.ExisteNFCadastradaEntrada(codigoEmpresa, codigoEmpresa, numNFInformado, serieNF, especieNF, codigoPessoa, NFEletronica, tipoNF, 0, True, chaveNF, False, False)
            If resultado.Sucesso = True Then
                msg = resultado.Mensagem
                Return msg
            End If

            Return msg
        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try
    End Function

    ''' <summary>
    ''' Returns a message when the company's city has no row or has an empty IBGE code, and an empty
    ''' string otherwise. codigoEmpresa is an Integer, so only digits reach the SQL text.
    ''' </summary>
    Public Function VerificaCodIBGEEmpresaCidade(codigoEmpresa As Integer) As String
        Dim resultado As String = String.Empty
        Dim NotaFiscal As NotaFiscalEntTotalProduto = New NotaFiscalEntTotalProduto()
        Dim Rst As New UAUADODB.Recordset
        Dim SQL As New System.Text.StringBuilder

        Try
            SQL.AppendLine(" SELECT CodIBGE_cid ")
            SQL.AppendLine(" FROM Cidades ")
            SQL.AppendLine(" INNER JOIN Empresas  ")
            SQL.AppendLine("    ON Empresas.NumCid_emp = Cidades.Num_cid ")
            SQL.AppendLine(" WHERE Empresas.Codigo_emp = " & codigoEmpresa)
            Rst = NotaFiscal.ExecuteSql(SQL.ToString, Nothing, CommandType.Text, 0)

            If Rst.EOF = True OrElse Rst.Fields("CodIBGE_cid").Value = "" Then
                resultado = "Não foi localizado o código do IBGE do município da empresa de escrituração na tabela de municípios. Para notas fiscais eletrônicas é obrigatório o código do IBGE do município para o preenchimento da natureza da operação e regime de tributação da nota fiscal." &
                            "Atualize no cadastro de município o código do IBGE para cadastrar a nota fiscal."
            End If

            VerificaCodIBGEEmpresaCidade = resultado
        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try
    End Function

    ''' <summary>
    ''' Reads the increase/discount child processes linked to installment 1, priority 1, of the
    ''' given process. It copies the note to each child that has no note record yet. Parc_Proc and
    ''' ContasPagas get the value, number and date, and a Notfisc_Proc row is inserted with a
    ''' percentage of 0. Because children that already have a record are skipped, repeating the call
    ''' inserts no second row for them.
    ''' </summary>
    Public Sub VincularNotaFiscalTodosProcessoDescontoVinculado(codigoEmpresa As Integer, obra As String, numeroProcesso As Integer,
                                      numNota As String, numNotaAux As String, valorNota As Double, dataDocFiscal As Date)
        Dim rst As New UAUADODB.Recordset
        Dim SQL As String = String.Empty
        Dim ParcProc As New Parc_Proc
        Dim ContasPagas As New ContasPagas
        Dim NotFiscProc As New Notfisc_Proc
        Dim GerProcPagamento As New Comp.GerProcessoPagamento
        Dim prioProc = 1
        Dim numParcelaAtu = 1

        Try
            rst = GerProcPagamento.ConsultarAcrescDescProc(codigoEmpresa, obra, numeroProcesso, numParcelaAtu, prioProc, -1).DefaultView()

            Do While rst.EOF = False
                If GerProcPagamento.ConsultarNotFiscProc(codigoEmpresa, obra, rst.Fields("NumProcFilho_acd").Value).DefaultView.EOF = True Then

                    SQL = "UPDATE Parc_Proc"
                    ' Str always writes a period as the decimal separator, so 1234.5 becomes "
                    ' 1234.5" whatever the regional settings are, which keeps the SQL numeric
                    ' literal valid.
                    SQL = SQL & " SET VlDocFisc_Proc = " & Str(valorNota) & ","
                    ' Single quotes are doubled so that a quote in the note number stays inside
                    ' the SQL string literal.
                    SQL = SQL & " DocFiscal_Proc = '" & Replace(numNotaAux, "'", "''") & "',"
                    ' Dates are written month first as MM/dd/yyyy, independent of the regional
                    ' date format.
                    SQL = SQL & " DtDocFisc_Proc = '" & Format(dataDocFiscal, "MM/dd/yyyy") & "' "
                    SQL = SQL & " WHERE Empresa_Proc = " & codigoEmpresa & " AND Obra_Proc = '" & Replace(obra, "'", "''") & "' AND Num_Proc = " & rst.Fields("NumProcFilho_acd").Value & " AND NumParc_Proc = " & rst.Fields("NumParcFilho_acd").Value
                    ParcProc.ExecuteSql(SQL, Nothing, CommandType.Text, 0)

                    SQL = "UPDATE ContasPagas"
                    ' In ContasPagas the note value goes to DocFiscal_Pag and the note number text
                    ' goes to NumFiscal_Pag.
                    SQL = SQL & " SET DocFiscal_Pag =  " & Str(valorNota) & ","
                    SQL = SQL & " DtDocFisc_Pag = '" & Format(dataDocFiscal, "MM/dd/yyyy") & "',"
                    SQL = SQL & " NumFiscal_Pag = '" & Replace(numNotaAux, "'", "''") & "'"
                    SQL = SQL & " WHERE Empresa_Pag = " & codigoEmpresa & " AND ObraProc_Pag = '" & Replace(obra, "'", "''") & "' AND NumProc_Pag = " & rst.Fields("NumProcFilho_acd").Value & " AND NumParc_Pag = " & rst.Fields("NumParcFilho_acd").Value
                    ContasPagas.ExecuteSql(SQL, Nothing, CommandType.Text, 0)

                    'Adicionar notfisc_Proc
                    SQL = "INSERT INTO Notfisc_Proc"
                    SQL = SQL & "(Empresa_proc, Obra_proc, Num_proc, NumParc_proc, NumNfe_Proc, PorcentParcela_proc)"
                    SQL = SQL & " VALUES(" & codigoEmpresa & ","
                    SQL = SQL & " '" & Replace(obra, "'", "''") & "',"
                    SQL = SQL & " " & rst.Fields("NumProcFilho_acd").Value & ","
                    SQL = SQL & " " & rst.Fields("NumParcFilho_acd").Value & ","
                    ' numNota must convert to Long. A non-numeric note number throws here, after
                    ' the two updates for that child have already run.
                    SQL = SQL & " " & CLng(numNota) & ", 0)"
                    NotFiscProc.ExecuteSql(SQL, Nothing, CommandType.Text, 0)
                End If

                rst.MoveNext()
            Loop

        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try
    End Sub
    ''' <summary>
    ''' Fills in an item's derived values in this order: gross total, discount percent, net value,
    ''' IPI base and value, total IPI, ICMS reduction, base and value, non-credit ICMS and IPI
    ''' amounts, then PIS and COFINS credits. Later steps read what earlier ones wrote, so the order
    ''' must hold. Freight counts in the bases only for imports.
    ''' </summary>
    Public Sub NFCalcularValoresItemProduto(ByRef infoItensProduto As ItensNotaFiscalEntProdutoInfoExt,
                                            bytIncideIPIDesconto As Byte, Optional blnImportacao As Boolean = True, Optional blnCalcularDIFAL As Boolean = False)

        Dim dblPorc As Double
        Dim blnCalcularIPI As Boolean
        Dim dblValTotal As Double
        Dim dblValBaseAux As Double

        Try

            ' calcular valor total (com reducao) do item
            infoItensProduto.ValTotProd_infep = NFValorTotalItemProduto(Dbl(infoItensProduto.Qtde_infep), Dbl(infoItensProduto.ValUnit_infep))

            ' calcular percentual de desconto
            If infoItensProduto.ValTotProd_infep <> 0 And infoItensProduto.ValDesconto_infep <> 0 Then
                ' The discount percent keeps 6 decimals, so a total of 200 with a discount of 15
                ' gives 7.5. A zero total or zero discount sets both fields to 0, which avoids
                ' dividing by zero.
                infoItensProduto.PorcDescProd_infep = ArredN((infoItensProduto.ValDesconto_infep / infoItensProduto.ValTotProd_infep) * 100, 6)
                infoItensProduto.ValDesconto_infep = ArredN(infoItensProduto.ValDesconto_infep, 2)
            Else
                infoItensProduto.PorcDescProd_infep = 0
                infoItensProduto.ValDesconto_infep = 0
            End If

            ' calcular valor LIQUIDO do item
            Dim dblValLiq As Double
            ' The net value uses quantity, unit price and the discount as rounded just above.
            dblValLiq = NFValorLiqItemProduto(Dbl(infoItensProduto.Qtde_infep), Dbl(infoItensProduto.ValUnit_infep),
                Dbl(infoItensProduto.ValDesconto_infep), True, 0)

            ' verificar se operacao e de importacao e calcular frete
            If Dbl(infoItensProduto.ValFrete_infep) > 0 And blnImportacao = True Then
                ' Freight enters both accumulators only for imports with positive freight.
                ' dblValTotal feeds the IPI base and dblValBaseAux the ICMS base.
                dblValTotal = dblValTotal + Dbl(infoItensProduto.ValFrete_infep)
                dblValBaseAux = dblValBaseAux + Dbl(infoItensProduto.ValFrete_infep)
            End If

            ' verificar se calcula IPI
            blnCalcularIPI = True
            ' The informed IPI base is kept only on imports with a non-zero base. Otherwise the
            ' base and the IPI value are computed in the Else branch.
            blnCalcularIPI = blnImportacao And Not Dbl(infoItensProduto.ValBaseIPI_infep) = 0

            ' calcular valor com outras despesas
            If blnCalcularIPI = True Then
                ' When the informed base is kept, a positive reduction percent is recomputed from
                ' that base against net value plus freight.
                dblValTotal = dblValTotal + dblValLiq

                'O calculo estava correto, mas o momento que criou a segunda base de icms o
                ' calculo SEMPRE deixava o IPI de fora, mesmo para as empresas que tem redução.

                If Dbl(infoItensProduto.ValBaseIPI_infep) = 0 Then
                    infoItensProduto.PorcReducIPI_infep = 100
                ElseIf Dbl(infoItensProduto.PorcReducIPI_infep) > 0 Then
                    ' calcular percentual de REDUCAO da base do IPI 
                    infoItensProduto.PorcReducIPI_infep = NFValorBaseIPIProduto(dblValTotal, Dbl(infoItensProduto.ValBaseIPI_infep), blnCalcularIPI)
                End If
            Else
                ' calcular valor com outras despesas
                dblValTotal = dblValTotal + NFValorLiqItemProduto(Dbl(infoItensProduto.Qtde_infep),
                    Dbl(infoItensProduto.ValUnit_infep), Dbl(infoItensProduto.ValDesconto_infep), True, 0)

                ' Here the base comes from the reduction percent, and IPI is the rate times that
                ' base: 5 percent of 1000 gives 50.00.
                infoItensProduto.ValBaseIPI_infep = NFValorBaseIPIProduto(dblValTotal, Dbl(infoItensProduto.PorcReducIPI_infep), False)
                ' calcular valor do IPI
                dblPorc = Dbl(infoItensProduto.PorcIPI_Infep) / 100
                infoItensProduto.ValIpi_infep = ArredN(dblPorc * infoItensProduto.ValBaseIPI_infep, 2)
            End If

            ' calcular valor total com IPI
            infoItensProduto.ValTotIPI_infep = Dbl(infoItensProduto.ValIpi_infep) + Dbl(infoItensProduto.ValIPIFrete_infep) +
                Dbl(infoItensProduto.ValIPISeguro_infep) + Dbl(infoItensProduto.ValIPIDespAcess_infep)

            ' dblValBaseAux now holds freight (imports only) plus net value. The ICMS reduction
            ' and the non-credit ICMS amount are measured against this value.
            dblValBaseAux = dblValBaseAux + Dbl(dblValLiq)

            ' calcular percentual de REDUCAO da base de ICMS
            If blnImportacao = True Then
                ' On imports, a zero informed ICMS base means a 100 percent reduction, and a
                ' positive reduction is rederived from the informed base.
                If Dbl(infoItensProduto.ValBaseIcms_Infep) = 0 Then
                    infoItensProduto.PorcReduc_Infep = 100
                ElseIf Dbl(infoItensProduto.PorcReduc_Infep) > 0 Then
                    infoItensProduto.PorcReduc_Infep = NFValorBaseICMSProduto(dblValBaseAux, infoItensProduto.ValBaseIcms_Infep, infoItensProduto.IpiIncideICMS_infep, Dbl(infoItensProduto.ValIpi_infep), blnImportacao)
                End If
            End If


            ' calcular valor da BASE de ICMS; caso nao haja percentual, o sistema mantera o valor original da base de icms
            infoItensProduto.ValBaseIcms_Infep = NFValorBaseICMSProduto(dblValLiq,
                Dbl(infoItensProduto.PorcReduc_Infep), infoItensProduto.IpiIncideICMS_infep,
                Dbl(infoItensProduto.ValTotIPI_infep), False)

            ' calcular valor do ICMS
            dblPorc = Dbl(infoItensProduto.PorcICMS_Infep) / 100
            ' The ICMS base was just recalculated from net value, the reduction percent and total
            ' IPI, replacing the informed base. ICMS is the rate times that base, rounded to 2
            ' places.
            infoItensProduto.ValIcmsProd_infep = ArredN(infoItensProduto.ValBaseIcms_Infep * dblPorc, 2)

            ' calcular valor que nao gera credito do ICMS
            infoItensProduto.ValOutras_infep = NFValorOutrasICMSProduto(dblValBaseAux, infoItensProduto.ValTotIPI_infep,
                infoItensProduto.ValBaseIcms_Infep, Dbl(infoItensProduto.ValIsenta_infep))

            ' calcular base de IPI que nao gera credito
            infoItensProduto.ValOutrasIPI_infep = NFValorOutrasIPIProduto(dblValTotal, Dbl(infoItensProduto.ValBaseIPI_infep),
                infoItensProduto.ValTotIPI_infep, infoItensProduto.CreditaIPI_infep, infoItensProduto.ValIsentaIPI_infep)

            ' calcular valor dos creditos de PIS e CONFINS
            dblPorc = Dbl(infoItensProduto.PorcPisCredito_infep) / 100
            ' The PIS and COFINS credits use bases already stored on the item, which this method
            ' does not compute. A base of 1000 at 1.65 percent gives 16.50.
            infoItensProduto.ValPisCredito_infep = ArredN(infoItensProduto.ValBasePisCredito_infep * dblPorc, 2)
            dblPorc = Dbl(infoItensProduto.PorcCofinsCredito_infep) / 100
            infoItensProduto.ValCofinsCredito_infep = ArredN(infoItensProduto.ValBaseCofinsCredito_infep * dblPorc, 2)

        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try

    End Sub
    ''' <summary>
    ''' Sets a service item's value to quantity times unit price rounded to 2 places, so 3 × 12.50
    ''' gives 37.50. It then computes the PIS and COFINS credits from bases already stored on the
    ''' item, so the credits do not follow the new value.
    ''' </summary>
    Public Sub NFCalcularValoresItemServico(ByRef infoItensServico As ItensNotaFiscalEntInfoExt)

        Dim dblPorc As Double

        Try

            ' COM QUANTIDADE
            infoItensServico.Valor_Infe = ArredN(Dbl(infoItensServico.Qtde_infe) * Dbl(infoItensServico.ValUnit_infe), 2)

            ' calcular valor dos creditos de PIS e CONFINS
            dblPorc = Dbl(infoItensServico.PorcPisCredito_infe) / 100
            infoItensServico.ValPisCredito_infe = ArredN(infoItensServico.ValBasePisCredito_infe * dblPorc, 2)
            dblPorc = Dbl(infoItensServico.PorcCofinsCredito_infe) / 100
            infoItensServico.ValCofinsCredito_infe = ArredN(infoItensServico.ValBaseCofinsCredito_infe * dblPorc, 2)


        Catch ex As Exception
            Throw
#If DEBUG Then
        Finally
            ' IGNORE
#End If
        End Try

    End Sub

End Class
