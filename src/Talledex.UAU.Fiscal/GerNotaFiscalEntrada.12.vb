' Builds a DTONotaFiscalEntrada for an incoming invoice tied to a payment process, and checks
' service tax totals read from an NFS-e XML against the DTO.
' PreencherDadosParaDTONotaFiscalEntrada creates the DTO and passes the same instance to each
' helper in turn. The order is main data, addresses, items and totals chosen by tipoNF, then
' transport. PreencherTotaisServicoNFSe works on an already filled DTO and only raises per-tax
' difference flags. Every method rethrows any exception unchanged, so a failure in any helper
' aborts the whole fill.
Imports System.Math
Imports UAU.WUI.Default
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerrequisicaoItemNotaManual
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Negocio
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Fiscal.ContratoSocial
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Api.Client
Imports Newtonsoft.Json


Partial Public Class GerNotaFiscalEntrada

    ''' <summary>
    ''' Compares each XML tax total with the matching ValXXX_nfets value already in
    ''' infoNotaFiscalEntTotalServico and sets that tax's PossuiDiferencaXML flag on a mismatch.
    ''' Flags are only ever set to True here, so a flag that is already True stays True.
    ''' </summary>
    Private Sub PreencherTotaisServicoNFSe(
    ByVal strValorTotalServicos As String,
    ByVal strValBaseISS As String,
    ByVal strValAliqISS As String,
    ByVal strValTotalISS As String,
    ByVal strValTotalISSRet As String,
    ByVal strValBasePIS As String,
    ByVal strValAliqPIS As String,
    ByVal strValTotalPIS As String,
    ByVal strValBaseCOFINS As String,
    ByVal strValAliqCOFINS As String,
    ByVal strValTotalCOFINS As String,
    ByVal strValBaseIRRF As String,
    ByVal strValAliqIRRF As String,
    ByVal strValTotalIRRF As String,
    ByVal strValBaseCSSL As String,
    ByVal strValAliqCSSL As String,
    ByVal strValTotalCSSL As String,
    ByVal strValBaseINSS As String,
    ByVal strValAliqINSS As String,
    ByVal strValTotalINSS As String,
    ByVal blnExisteCodigoServ As Boolean,
    ByRef DTONFEntrada As DTONotaFiscalEntrada)

        Try
            ' Cálculo de impostos do serviço: quando tiver retenção compara o XML com o valor retido,
            ' senão compara com o ISS
            Dim strValTotalISSCalculo As String
            ' CDbl uses the current culture and throws on an empty or non-numeric string. Example:
            ' ISSRet "150" is above zero, so 150 is compared with ValISS_nfets; with ISSRet "0"
            ' the ISS total is compared instead.
            If CDbl(strValTotalISSRet) > 0 Then
                strValTotalISSCalculo = strValTotalISSRet
            Else
                strValTotalISSCalculo = strValTotalISS
            End If

            ' VB's And evaluates both operands, so the Dbl conversions run even when
            ' blnExisteCodigoServ is False; only the flag assignment is gated. The comparison is
            ' exact Double equality, so any difference at all raises the flag.
            If blnExisteCodigoServ And Not Dbl(strValTotalISSCalculo) = Dbl(DTONFEntrada.infoNotaFiscalEntTotalServico.ValISS_nfets) Then
                DTONFEntrada.infoNotaFiscalEntTotalServico.ISSPossuiDiferencaXML_nfets = True
            End If

            If blnExisteCodigoServ And Not Dbl(strValTotalPIS) = Dbl(DTONFEntrada.infoNotaFiscalEntTotalServico.ValPIS_nfets) Then
                DTONFEntrada.infoNotaFiscalEntTotalServico.PISPossuiDiferencaXML_nfets = True
            End If

            If blnExisteCodigoServ And Not Dbl(strValTotalCOFINS) = Dbl(DTONFEntrada.infoNotaFiscalEntTotalServico.ValCOFINS_nfets) Then
                DTONFEntrada.infoNotaFiscalEntTotalServico.COFINSPossuiDiferencaXML_nfets = True
            End If

            If blnExisteCodigoServ And Not Dbl(strValTotalIRRF) = Dbl(DTONFEntrada.infoNotaFiscalEntTotalServico.ValIRRF_nfets) Then
                DTONFEntrada.infoNotaFiscalEntTotalServico.IRRFPossuiDiferencaXML_nfets = True
            End If

            ' The CSSL parameter and ValCSSL_nfets feed the flag named
            ' CSLLPossuiDiferencaXML_nfets.
            If blnExisteCodigoServ And Not Dbl(strValTotalCSSL) = Dbl(DTONFEntrada.infoNotaFiscalEntTotalServico.ValCSSL_nfets) Then
                DTONFEntrada.infoNotaFiscalEntTotalServico.CSLLPossuiDiferencaXML_nfets = True
            End If

            If blnExisteCodigoServ And Not Dbl(strValTotalINSS) = Dbl(DTONFEntrada.infoNotaFiscalEntTotalServico.ValINSS_nfets) Then
                DTONFEntrada.infoNotaFiscalEntTotalServico.INSSPossuiDiferencaXML_nfets = True
            End If

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point that returns a newly created DTO filled from the process; no partially
    ''' filled DTO is returned when a helper throws.
    ''' </summary>
    Public Function PreencherDadosParaDTONotaFiscalEntrada(
        ByVal empresa As Integer,
        ByVal obra As String,
        ByVal numeroProcesso As Integer,
        ByVal numeroNota As String,
        ByVal tipoNF As String,
        ByVal serie As String,
        ByVal dataEmissao As Date,
        ByVal dataEntrada As Date,
        ByVal especie As String,
        ByVal codigoPessoa As Integer,
        ByVal modelo As Integer?,
        ByVal chaveNfe As String,
        ByVal usuario As String,
        ByVal nfEletronica As Boolean,
        ByVal origemNF As OrigemNFEntrada) As DTONotaFiscalEntrada

        Dim resultadoExecucao As ResultadoExecucao = New ResultadoExecucao()
        Dim DTONFEntrada As DTONotaFiscalEntrada = New DTONotaFiscalEntrada()
        Try
            PreencherDTODadosPrincipais(empresa,
                                           obra,
                                           numeroProcesso,
                                           numeroNota,
                                           usuario,
                                           tipoNF,
                                           serie,
                                           dataEmissao,
                                           dataEntrada,
                                           especie,
                                           codigoPessoa,
                                           modelo,
                                           chaveNfe,
                                           DTONFEntrada,
                                           nfEletronica,
                                           origemNF)

            PreencherDTOEnderecos(empresa, codigoPessoa, DTONFEntrada)

            ' tipoNF is a String compared with Integer cases, so VB converts it numerically: "1"
            ' matches Case 1 and a non-numeric value throws. Case 0 fills products, 1 services,
            ' and 2 both, with all item fills running before either total. Any other number fills
            ' no items or totals.
            Select Case tipoNF
                Case 0
                    PreecherDTOItensProduto(empresa, obra, numeroProcesso, codigoPessoa, tipoNF, DTONFEntrada)
                    PreencheNFTotalProduto(empresa, obra, numeroProcesso, DTONFEntrada)
                Case 1
                    PreencherDTOItensServico(empresa, obra, numeroProcesso, codigoPessoa, tipoNF, DTONFEntrada)
                    PreencheNFTotalServico(DTONFEntrada, tipoNF, especie, numeroProcesso)
                Case 2
                    PreecherDTOItensProduto(empresa, obra, numeroProcesso, codigoPessoa, tipoNF, DTONFEntrada)
                    PreencherDTOItensServico(empresa, obra, numeroProcesso, codigoPessoa, tipoNF, DTONFEntrada)
                    PreencheNFTotalProduto(empresa, obra, numeroProcesso, DTONFEntrada)
                    PreencheNFTotalServico(DTONFEntrada, tipoNF, especie, numeroProcesso)
            End Select

            ' Transport data is filled for every tipoNF, including values that matched no case
            ' above.
            PreencherDTODadosTransporte(DTONFEntrada)

            Return DTONFEntrada
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills infoNotasFiscaisEnt and infoNotaFiscalEntElet with header, company, total and default
    ''' values. usuairo must not be Nothing, because ToUpper is called on it.
    ''' </summary>
    Private Sub PreencherDTODadosPrincipais(ByVal empresa As Integer,
                                            ByVal obra As String,
                                            ByVal numeroProcesso As Integer,
                                            ByVal numeroNota As String,
                                            ByVal usuairo As String,
                                            ByVal tipoNF As String,
                                            ByVal serie As String,
                                            ByVal dataEmissao As Date,
                                            ByVal dataEntrada As Date,
                                            ByVal especie As String,
                                            ByVal codigoPessoa As Integer,
                                            ByVal modelo As Integer?,
                                            ByVal chaveNfe As String,
                                            ByRef DTONFEntrada As DTONotaFiscalEntrada,
                                            ByVal nfEletronica As Boolean,
                                            ByVal origemNF As OrigemNFEntrada)
        Dim seriesNF As New SeriesValidasNF
        Dim rsDados As New UAUADODB.Recordset
        Dim objGerEmpresas As New GerEmpresas
        Dim gerProcesso As New Global.Talledex.UAU.Comp.GerProcessoPagamento
        Dim itensProcesso As New Itens_Proc
        Dim dadosProcPar As New DadosProcParam

        Try
            With DTONFEntrada.infoNotasFiscaisEnt
                '********Dados Principais
                .Empresa_nfe = empresa
                .Num_nfe = 0 'sempre gravar como 0 para deixar o gravar classe coloca automaticamente 
                .NumNfAux_nfe = numeroNota
                .Usuario_nfe = usuairo.ToUpper
                .Tipo_nfe = tipoNF
                .Obra_nfe = obra
                seriesNF = BuscarSeriesNFPorChave(serie)
                .SetColumnNull(.ColumnNames.IESubst_nfe) 'Inscricao Estadual - retirado porque está preenchendo a inscrição estadual da filial que não é o certo.
                ' In a custom format string the "/" is the current culture's date separator, so
                ' the stored text follows the thread culture.
                .DataEmis_nfe = dataEmissao.ToString("dd/MM/yyyy")
                .DataSaiEnt_nfe = dataEntrada.ToString("dd/MM/yyyy")

                ' Appending & "" turns a DBNull field into "", so the emptiness tests below treat
                ' null and blank the same. If this recordset is empty, ModeloValido keeps its
                ' default 0.
                rsDados = objGerEmpresas.ConsultarEmpresaNotaFiscal(empresa)

                Dim ModeloValido As Byte

                If Not rsDados.EOF Then
                    .PracaPgto_nfe = Trim(rsDados.Fields("Cidade").Value & "")
                    .UfPgto_nfe = rsDados.Fields("UF").Value & ""
                    ModeloValido = ValidarCEPMunicipio(rsDados.Fields("CEP").Value & "")

                    If (rsDados.Fields("CodigoCidade").Value & "") = "" Then
                        .SetColumnNull(.ColumnNames.NumCid_nfe)
                    Else
                        .NumCid_nfe = rsDados.Fields("CodigoCidade").Value
                    End If

                    If (rsDados.Fields("TipoContribuinteICMS_efisc").Value & "") = "" Then
                        .SetColumnNull(.ColumnNames.TipoContribuinteICMS_nfe)
                    Else
                        .TipoContribuinteICMS_nfe = rsDados.Fields("TipoContribuinteICMS_efisc").Value & ""
                    End If
                End If

                ' The UF is taken from a second query and written only when that recordset is not
                ' at BOF.
                rsDados = objGerEmpresas.BuscarDadosImpostosEmpresa(empresa)

                If Not rsDados.BOF Then
                    .UFNf_nfe = rsDados.Fields("UF_emp").Value & ""
                End If

                ' A positive Item2 in this tuple enables a per-item deduction in the loop below.
                ' Both tuple items are passed to RetornarValoresFatDiretoPorItem through CInt.
                Dim ExisteContrMedicao As (Double, Double) = gerProcesso.ConsultarContratoEMedicao(empresa, obra, numeroProcesso)

                itensProcesso = gerProcesso.ConsultarItensProc(empresa, obra, numeroProcesso)

                'IR-15701
                'O usuário precisa informar os itens dos próximos processos 
                'que farão parte da nota, mas devem ser excluídos de acordo com o percentual realizado nos itens do processo principal.
                .ValorTotNota_nfe = 0
                ' The note total is the sum of Total_Item minus each item's rounded deduction.
                ' Example: items of 1000 and 500, where the first returns 200.456, rounds that to
                ' 200.46, giving 1000 - 200.46 + 500 = 1299.54. Double.Parse uses the current
                ' culture.
                While Not itensProcesso.DefaultView.EOF
                    .ValorTotNota_nfe += Double.Parse(itensProcesso.DefaultView.Fields("Total_Item").Value)

                    If (ExisteContrMedicao.Item2 > 0) Then

                        ' The obra is wrapped in single quotes before it is passed. The value is
                        ' rounded to two decimals with midpoint away from zero, so 2.345 becomes
                        ' 2.35.
                        Dim vlrdesc = MetodosGerais.Round(RetornarValoresFatDiretoPorItem(empresa, "'" & obra & "'", CInt(ExisteContrMedicao.Item1), CInt(ExisteContrMedicao.Item2), itensProcesso.DefaultView.Fields("ItemContProc_Item").Value), 2, MidpointRounding.AwayFromZero)
                        If (vlrdesc > 0) Then
                            .ValorTotNota_nfe -= Double.Parse(vlrdesc)
                        End If
                    End If

                    ' Without MoveNext the EOF test never changes and the loop never ends.
                    itensProcesso.MoveNext()

                End While

                .SetColumnNull(.ColumnNames.Obs_nfe)
                .Status_nfe = 0

                ' ModeloValido comes from ValidarCEPMunicipio on the company CEP. Cases 0 and 1
                ' blank the same four auxiliary fields; any other value leaves them untouched.
                Select Case ModeloValido

                    Case 0

                        .CodServAux_nfe = ""
                        .EspecieAux_nfe = ""
                        .SerieAux_nfe = ""
                        .NaturezaOperacaoAux_nfe = ""

                    Case 1

                        .CodServAux_nfe = ""
                        .EspecieAux_nfe = ""
                        .SerieAux_nfe = ""
                        .NaturezaOperacaoAux_nfe = ""

                End Select

                ' The registration date is the current machine date, in the same dd/MM/yyyy format
                ' as the emission and entry dates.
                .DataCad_nfe = DateTime.Now.ToString("dd/MM/yyyy")
                .SetColumnNull(.ColumnNames.UsrCadStatus_nfe)
                .SetColumnNull(.ColumnNames.DataCadStatus_nfe)

                '********** Dados Complementares
                .EmpresaEscr_nfe = empresa
                .Especie_nfe = especie
                .CodPes_nfe = codigoPessoa

                'é realizado um select max para obter uma serie válida dada a chave no banco
                .Serie_nfe = serie

                ' IsNothing is True for an Integer? without a value. In that case the model comes
                ' from the series found for serie, or is set to null when that series has no
                ' NumMnf_sv. An explicit modelo always wins over the series.
                If IsNothing(modelo) Then

                    If seriesNF.IsColumnNull("NumMnf_sv") Then
                        .SetColumnNull(.ColumnNames.NumMnf_nfe)
                    Else
                        .NumMnf_nfe = seriesNF.NumMnf_sv
                    End If

                Else
                    .NumMnf_nfe = modelo
                End If

                .NfEletronica_nfe = nfEletronica
                .OptanteSimplesNacional_nfe = 0 'Não optante
                .SPEDPisCofins_nfe = True 'Marcado por padrão
                ' Only the Reinf flag is computed from especie and tipoNF; the neighbouring fields
                ' get fixed defaults.
                .EnviarSPEDReinf_nfe = MarcarParaEnviarReinf(especie, tipoNF, 0, True, TipoNotaFiscais.Entrada)

                .SetColumnNull(.ColumnNames.CodigoTtsr_nfe)
                .SetColumnNull(.ColumnNames.CodigoTnrr_nfe)

                .ObraRelAdm_nfe = ""
                .SetColumnNull(.ColumnNames.NumRelAdm_nfe)

                .ChaveNFe_nfe = chaveNfe

                .SetColumnNull(.ColumnNames.ClasseConsumo_nfe)
                .SetColumnNull(.ColumnNames.TipoLigacao_nfe)
                .SetColumnNull(.ColumnNames.GrupoTensao_nfe)
                .SetColumnNull(.ColumnNames.TipoAssinante_nfe)
                .NFePropria_nfe = False
                .SetColumnNull(.ColumnNames.NumNfle_nfe)
                .SetColumnNull(.ColumnNames.CodFisc_nfe)
                .Origem_nfe = origemNF

                .RatearImpostosRetidos_nfe = False
                .PgtoPremiacaoREINF_nfe = False
                .SetColumnNull(.ColumnNames.DataSorteioREINF_nfe)
                .ValorPremioREINF_nfe = 0

                ' tipoNF is again compared numerically. Product notes ("0") get a null NumCsf_nfe.
                ' Other types copy NumCsf_ProcPar from the process parameters, falling back to
                ' null when there is no row or the field is DBNull.
                If tipoNF = 0 Then
                    .SetColumnNull(.ColumnNames.NumCsf_nfe)
                Else

                    dadosProcPar = gerProcesso.ConsultarDadosProcParamPorChave(empresa, obra, numeroProcesso)
                    If Not dadosProcPar.DefaultView.EOF Then
                        If Not IsDBNull(dadosProcPar.DefaultView.Fields("NumCsf_ProcPar").Value) Then
                            .NumCsf_nfe = dadosProcPar.DefaultView.Fields("NumCsf_ProcPar").Value
                        Else
                            .SetColumnNull(.ColumnNames.NumCsf_nfe)
                        End If
                    Else
                        .SetColumnNull(.ColumnNames.NumCsf_nfe)
                    End If
                End If

            End With

            ' These defaults sit on the DTO itself rather than on its info rows.
            DTONFEntrada.NaoRealizouApuracaoICMS = False
            DTONFEntrada.ObraRelAdm_nfeAnt = ""
            DTONFEntrada.NumRelAdm_nfeAnt = ""

            With DTONFEntrada.infoNotaFiscalEntElet

                .NaturezaOperacaoNFe_nfee = ""
                .Situacao_nfee = 0
                .SetColumnNull(.ColumnNames.CRT_nfee)

            End With

            ' This overwrites the False set above, so every call that completes leaves
            ' NaoRealizouApuracaoICMS as True.
            DTONFEntrada.NaoRealizouApuracaoICMS = True
        Catch ex As Exception
            Throw

        End Try

    End Sub

End Class
