' Builds an unsaved service-type inbound invoice DTO from one imported NFSe record, combining it
' with the company's fiscal settings, the supplier's registration and the items of a payment
' process. The header, series and model come first, then up to three address records (destination
' from the supplier, origin and local from company records), then one item per process item with
' the NFSe service value split among them. Totals are filled last by PreencheNFTotalServico,
' PreencherTotaisServicoNFSe and NFCalcularValorTotalNotaFiscal, which read what the earlier steps
' stored. Option Strict Off lets the recordset values and NFSe strings convert implicitly
' throughout.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Imports Talledex.UAU.Fiscal.NFSe

Partial Public Class GerNotaFiscalEntrada
    Implements IDisposable


    ''' <summary>
    ''' Returns the populated DTO, or one holding only company and obra when the company key lookup
    ''' finds no row. NotaFiscalInfo supplies the NFSe values as text, codigoPessoa is the supplier
    ''' whose registration fills the destination address, and empresa, obra and processo together
    ''' select the payment-process items that become invoice lines.
    ''' </summary>
    Public Function TraduzirNFSeDadosUAUParaDTONotaFiscalEntrada(NotaFiscalInfo As Talledex.UAU.Fiscal.NFSe.Importacao.NFSeUAUDados,
                                                   ByVal empresa As Int16,
                                                   ByVal usuario As String,
                                                   ByVal codigoPessoa As Integer,
                                                   ByVal processo As Integer,
                                                   ByVal obra As String) As DTONotaFiscalEntrada


        ' Company-wide default API for service entries; stays 0 when the company has no tax row or
        ' the column is null, and is the fallback for items whose process row has no API.
        Dim alnumAPI_efisc As Integer

        Dim objRetorno As New ResultadoExecucao
        Dim objNotaFiscalEntrada As New DTONotaFiscalEntrada
        Dim objNFTotalServicoInfo As New NotaFiscalEntTotalServicoInfo
        Dim objGerUsuarios As New GerUsuarios
        Dim objItensNotaFiscalEntInfo As ItensNotaFiscalEntInfoExt
        Dim objNotaFiscalEntEnderecoInfo As NotaFiscalEntEnderecoInfoExt
        Dim objGerEmpresa As New GerEmpresas
        Dim rdsEmpresaImpostos As New UAUADODB.Recordset
        Dim rsd_EmpresaNotaFiscal_Origem As New UAUADODB.Recordset
        Dim rsd_EmpresaNotaFiscal_Destino As New UAUADODB.Recordset
        Dim objPessoasRepositorio As New Pessoas
        Dim objCFOP As New GerCFOP
        Dim objPessoa As New Talledex.UAU.Comp.GerPessoas
        Dim objAplicacaoProdInsumo As New AplicacaoProdInsumo
        Dim rsdAplicaProdInsumo As New UAUADODB.Recordset
        Dim objGerAplicacao As New GerAplicacao
        Dim GerNCM As New GerNCM
        Dim objCodigoServico As New CodigoServicoFiscal
        Dim GerCasosCodigoServico As New GerCodigoServicos
        Dim laExecutarNFSeMostrarQuestoes As Boolean

        Dim objClsSeries As New GerSeries
        Dim objSeriesValidasNF As New SeriesValidasNFInfo
        Dim rsdItensProcesso As New UAUADODB.Recordset

        Dim objGerProcessoPagamento As New Talledex.UAU.Comp.GerProcessoPagamento
        Dim objParc_Proc As New Parc_Proc
        Dim objGerSeries As New GerSeries
        Dim objSeriesValidas As New SeriesValidasNF
        Dim numContrato As Integer = 0

        ' valor_Medicao starts as the NFSe service value and is reduced after each item, so by the
        ' last item it holds whatever the earlier rounded items left over.
        Dim valorUnitario As Double
        Dim valor_Medicao As Double
        Dim valor_Medicao_Parcial As Double
        ' Sum of quantity times unit price over all process items; each item's share of the NFSe
        ' value is its own product divided by this sum.
        Dim valTotal As Double
        Dim percParcial As Double

        Try

            ' Company and obra are set before any lookup so that even the early return below
            ' carries them.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe = empresa
            objNotaFiscalEntrada.infoNotasFiscaisEnt.Obra_nfe = obra
            ' An empty recordset (BOF) or a null column leaves alnumAPI_efisc at 0.
            rdsEmpresaImpostos = objGerEmpresa.BuscarDadosImpostosEmpresa(empresa)
            If Not rdsEmpresaImpostos.BOF Then
                If Not IsDBNull(rdsEmpresaImpostos.Fields("NumApiEntradaServ_efisc").Value) Then
                    alnumAPI_efisc = CType(rdsEmpresaImpostos.Fields("NumApiEntradaServ_efisc").Value, Integer)
                End If
            End If

            Dim objEmpresasRepositorio As New Empresas
            ' The company row supplies the bookkeeping company code and state; EmpresaEscr_nfe is
            ' later the key for the payment-place and local-address queries and for the API lookup
            ' of each item.
            objEmpresasRepositorio = objGerEmpresa.ConsultarEmpresaChave(empresa)
            If Not objEmpresasRepositorio.DefaultView.EOF = True Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.EmpresaEscr_nfe = objEmpresasRepositorio.DefaultView.Fields("Codigo_emp").Value
                objNotaFiscalEntrada.infoNotasFiscaisEnt.UFNf_nfe = objEmpresasRepositorio.DefaultView.Fields("UF_emp").Value
            Else
                ' Without a company row the half-filled DTO is returned, with no addresses, items
                ' or totals.
                Return objNotaFiscalEntrada
            End If

            objNotaFiscalEntrada.infoNotasFiscaisEnt.Usuario_nfe = usuario

            objNotaFiscalEntrada.infoNotasFiscaisEnt.Especie_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalEspecie_nfse


            objNotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalNumNfAux_nfSe

            ' The NFSe value text uses a dot as decimal separator, so it is rewritten with a comma
            ' before MetodosGerais.Dbl; "1500.50" becomes "1500,50".
            objNotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe = MetodosGerais.Dbl(NotaFiscalInfo.NFSeImportada.NotaFiscalValServicos_nfse.Replace(".", ","))

            ' The invoice type is fixed to service whatever the NFSe contains.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.Tipo_nfe = TipoNF.Servico

            ' Registration date is today as a short date string in the current culture.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.DataCad_nfe = Now.ToString("d")

            objNotaFiscalEntrada.infoNotasFiscaisEnt.CodPes_nfe = codigoPessoa

            objNotaFiscalEntrada.infoNotasFiscaisEnt.SPEDPisCofins_nfe = True

            objNotaFiscalEntrada.infoNotasFiscaisEnt.CodTributacaoMunicipio_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalCodigoTributacao_nfse


            '******* Código para inserir a Série *******
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.NotaFiscalSerie_nfse) Then
                ' A series given in the NFSe is looked up in the valid-series table; the series
                ' and its model number are kept only if that table returns them.
                objSeriesValidasNF = objClsSeries.BuscaSerie(NotaFiscalInfo.NFSeImportada.NotaFiscalSerie_nfse).GetInfoData

                ' Appending "" turns both Nothing and DBNull into an empty string, so either
                ' missing case nulls the column instead of failing the comparison.
                If objSeriesValidasNF.GetValueColumn("Serie_sv") & "" <> "" Then
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.Serie_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalSerie_nfse
                Else
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.Serie_nfe)
                End If

                If objSeriesValidasNF.GetValueColumn("NumMnf_sv") & "" <> "" Then
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.NumMnf_nfe = objSeriesValidasNF.GetValueColumn("NumMnf_sv")
                Else
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.NumMnf_nfe)
                End If

            Else
                ' With no series in the NFSe, the company's default service-entry series and its
                ' model number are used instead.
                objSeriesValidas = objGerSeries.BuscarDadosSerieEntradaPrincipalEmpresa(empresa)

                If Not IsDBNull(objSeriesValidas.DefaultView.Fields("SerieNFEntradaServ_efisc").Value) Then
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.Serie_nfe = CStr(objSeriesValidas.DefaultView.Fields("SerieNFEntradaServ_efisc").Value)
                Else
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.Serie_nfe)
                End If
                '10.044.106 - Habilitação do módulo Sped-fiscal na versão 100 - Alterado para verificar a sére que está no cadastro de empresas para buscar o numeros da NF.
                If Not IsDBNull(objSeriesValidas.DefaultView.Fields("num_mnf").Value) Then
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.NumMnf_nfe = CInt(objSeriesValidas.DefaultView.Fields("num_mnf").Value)
                Else
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.NumMnf_nfe)
                End If
            End If

            ' Whichever branch ran, a model that is still null is filled from
            ' BuscarOuCriarModeloPadrao with code "55", so the DTO leaves here with a model
            ' number.
            If objNotaFiscalEntrada.infoNotasFiscaisEnt.IsColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.NumMnf_nfe) Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.NumMnf_nfe = objGerSeries.BuscarOuCriarModeloPadrao("55", usuario)
            End If

            ' Imported NFSe notes are marked electronic, non-avulsa and not linked to the obra
            ' cash.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.NfEletronica_nfe = True

            objNotaFiscalEntrada.NotaFiscalAvulsa = False
            objNotaFiscalEntrada.VincCaixaObra = False
            'Tarefa REINF: 6159 (13094164, 13094169) - tratamento de marcação na aba relação de impostos qdo para enviar reinf
            objNotaFiscalEntrada.infoNotasFiscaisEnt.EnviarSPEDReinf_nfe = MarcarParaEnviarReinf(NotaFiscalInfo.NFSeImportada.NotaFiscalEspecie_nfse, TiposModelosNotasFiscais.Estadual, 0, True, TipoNotaFiscais.Entrada)

            ' The same recordset variable is reused for a second company query; if it returns no
            ' row the ICMS contributor type is left untouched, and a null column falls back to
            ' EmpresaNaoContribuinte.
            rdsEmpresaImpostos = objGerEmpresa.ConsultarEmpresaNotaFiscal(CType(empresa, Integer))


            If Not rdsEmpresaImpostos.BOF Then
                If Not IsDBNull(rdsEmpresaImpostos.Fields("TipoContribuinteICMS_efisc").Value) Then
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.TipoContribuinteICMS_nfe = CByte(rdsEmpresaImpostos.Fields("TipoContribuinteICMS_efisc").Value)
                Else
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.TipoContribuinteICMS_nfe = TipoContribuinteICMS.EmpresaNaoContribuinte
                End If
            End If

            'A partir da versão 7, este campo será tratado automaticamente pelo sistema
            'não pode ter não deve ter so a flag False | So para gerar Icms | Tarefa 554579
            objNotaFiscalEntrada.NaoRealizouApuracaoICMS = True

            ' The emission date string is parsed by CDate under the current culture and stored as
            ' yyyy-MM-dd; an empty date leaves the column unset.
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.NotaFiscalDataEmis_nfse) Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.DataEmis_nfe = CDate(NotaFiscalInfo.NFSeImportada.NotaFiscalDataEmis_nfse).ToString("yyyy-MM-dd")
            End If
            ' Entry date is today with no time part.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe = Now.Date

            'Sem uso da coluna por enquanto
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.NotaFiscalUfPgto_nfse) Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.UfPgto_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalUfPgto_nfse
            End If

            ' The service description is prefixed to the observations, separated by a line break,
            ' only when the NFSe has items and a non-empty description; otherwise only the
            ' observation text is kept. And evaluates both sides, so NotaFiscalItens must exist.
            If NotaFiscalInfo.NFSeImportada.NotaFiscalItens.Count > 0 And NotaFiscalInfo.NFSeImportada.NotaFiscalDiscrServ_nfse <> "" Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.Obs_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalDiscrServ_nfse & vbCrLf & NotaFiscalInfo.NFSeImportada.NotaFiscalObs_nfse
            Else
                objNotaFiscalEntrada.infoNotasFiscaisEnt.Obs_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalObs_nfse
            End If

            '05/01/2015, 18.621 6395619
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.FornecedorOptanteSimplesNacional_nfe) Then
                ' The supplier's Simples Nacional flag is copied as given; a missing value
                ' defaults to NaoOptante.
                objNotaFiscalEntrada.infoNotasFiscaisEnt.OptanteSimplesNacional_nfe = NotaFiscalInfo.NFSeImportada.FornecedorOptanteSimplesNacional_nfe
            Else
                objNotaFiscalEntrada.infoNotasFiscaisEnt.OptanteSimplesNacional_nfe = MarcarOptanteSimplesNacional.NaoOptante
            End If

            'Fase 4 -  ReceitaFederal Fiscal Sped- Validação da Nota Fiscal NFe
            If Not String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.ChaveAcessoNfse) Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.ChaveNFe_nfe = NotaFiscalInfo.NFSeImportada.ChaveAcessoNfse
            End If

            If Not String.IsNullOrEmpty(NotaFiscalInfo.NFSeImportada.NotaFiscalCEI_nfse) Then
                ' The CEI is reformatted with FormataCpfCnpj before storing; an empty CEI leaves
                ' the column unset.
                objNotaFiscalEntrada.infoNotasFiscaisEnt.CEIObra_nfe = MetodosGerais.FormataCpfCnpj(NotaFiscalInfo.NFSeImportada.NotaFiscalCEI_nfse, 2, False)
            End If
            '20/02/2023 - Migrando informações da NFSe para a nota fiscal.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.CodTributacaoMunicipio_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalCodigoTributacao_nfse
            ' CodFisc comes straight from the NFSe service code; NumCsf_nfe is filled separately
            ' later from the payment process.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.CodFisc_nfe = NotaFiscalInfo.NFSeImportada.NotaFiscalCodigoServico_nfse
            ' REINF prize fields are reset: value 0, no draw date, no prize payment.
            objNotaFiscalEntrada.infoNotasFiscaisEnt.ValorPremioREINF_nfe = 0

            objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.DataSorteioREINF_nfe)
            objNotaFiscalEntrada.infoNotasFiscaisEnt.PgtoPremiacaoREINF_nfe = False
            objNotaFiscalEntrada.infoNotasFiscaisEnt.Origem_nfe = OrigemNotasFiscaisEnt.Entrada

            objNotaFiscalEntrada.infoNotasFiscaisEnt.RatearImpostosRetidos_nfe = False

            ' A third company query, this time by EmpresaEscr_nfe, sets payment place, city code
            ' and state; when it finds a row its state replaces the UfPgto copied from the NFSe
            ' above, and when it finds none all three columns, that one included, are nulled.
            rdsEmpresaImpostos = objGerEmpresa.ConsultarEmpresaNotaFiscal(objNotaFiscalEntrada.infoNotasFiscaisEnt.EmpresaEscr_nfe)
            If Not rdsEmpresaImpostos.EOF Then
                objNotaFiscalEntrada.infoNotasFiscaisEnt.PracaPgto_nfe = Trim(CStr(rdsEmpresaImpostos.Fields("Cidade").Value & ""))
                If Not IsDBNull(rdsEmpresaImpostos.Fields("CodigoCidade").Value) Then
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.NumCid_nfe = Trim(CStr(rdsEmpresaImpostos.Fields("CodigoCidade").Value & ""))
                Else
                    objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull("NumCid_nfe")
                End If
                objNotaFiscalEntrada.infoNotasFiscaisEnt.UfPgto_nfe = Trim(CStr(rdsEmpresaImpostos.Fields("UF").Value & ""))
            Else
                objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.PracaPgto_nfe)
                objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.NumCid_nfe)
                objNotaFiscalEntrada.infoNotasFiscaisEnt.SetColumnNull(objNotaFiscalEntrada.infoNotasFiscaisEnt.ColumnNames.UfPgto_nfe)
            End If

            'Destino
            objNotaFiscalEntEnderecoInfo = New NotaFiscalEntEnderecoInfoExt
            ' The destination address (Tipo 0) comes from the supplier person; if no row is found
            ' no destination address is added, and the CFOP step for items is skipped because it
            ' tests this same repository.
            objPessoasRepositorio = objPessoa.ConsultarPessoasComEnderecoPorChave(codigoPessoa)
            If Not objPessoasRepositorio.DefaultView.EOF = True Then
                With objNotaFiscalEntEnderecoInfo
                    .Tipo_nfee = 0 'Destino
                    .UFFornecedor = CStr(objPessoasRepositorio.DefaultView.Fields("UF").Value)
                    .CodIBGE = objPessoasRepositorio.DefaultView.Fields("CodIBGE").Value.ToString
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = CInt(objPessoasRepositorio.DefaultView.Fields("NumBairro").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = CInt(objPessoasRepositorio.DefaultView.Fields("NumLogradouro").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("NumEndereco").Value) Then
                        .NumEnd_nfee = objPessoasRepositorio.DefaultView.Fields("NumEndereco").Value.ToString
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("Complemento").Value) AndAlso Not String.IsNullOrEmpty(objPessoasRepositorio.DefaultView.Fields("Complemento").Value) Then
                        ' Complements longer than 60 characters are cut with Substring(0, 59): a
                        ' 75-character complement keeps 59 characters, while one of exactly 60 is
                        ' stored whole.
                        If Len(objPessoasRepositorio.DefaultView.Fields("Complemento").Value.ToString) > 60 Then
                            .Compl_nfee = objPessoasRepositorio.DefaultView.Fields("Complemento").Value.ToString.Substring(0, 59)
                        Else
                            .Compl_nfee = objPessoasRepositorio.DefaultView.Fields("Complemento").Value.ToString
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("TipoPes").Value) Then
                        .TipoPes_Nfee = CByte(objPessoasRepositorio.DefaultView.Fields("TipoPes").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.TipoPes_Nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("CNPJ").Value) Then
                        .CNPJ_Nfee = CStr(objPessoasRepositorio.DefaultView.Fields("CNPJ").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("InscEstadual").Value) Then
                        .InscrEst_Nfee = objPessoasRepositorio.DefaultView.Fields("InscEstadual").Value.ToString
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If
                    If Not IsDBNull(objPessoasRepositorio.DefaultView.Fields("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = objPessoasRepositorio.DefaultView.Fields("InscMunicipal").Value.ToString
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If
                    ' AddEnderecosNF is called inside the EOF check, so each of the three address
                    ' kinds is added at most once.
                    objNotaFiscalEntrada.AddEnderecosNF(objNotaFiscalEntEnderecoInfo)
                End With
            End If

            'Origem
            objNotaFiscalEntEnderecoInfo = New NotaFiscalEntEnderecoInfoExt
            ' The origin address (Tipo 1) comes from the company record found by the empresa
            ' parameter.
            rsd_EmpresaNotaFiscal_Origem = objGerEmpresa.ConsultarEmpresaNotaFiscal(empresa)
            If Not rsd_EmpresaNotaFiscal_Origem.EOF = True Then
                With objNotaFiscalEntEnderecoInfo
                    .Tipo_nfee = 1 'Origem
                    .UFFornecedor = rsd_EmpresaNotaFiscal_Origem.Fields("UF").Value & ""
                    .CodIBGE = rsd_EmpresaNotaFiscal_Origem.Fields("CodIBGE").Value & ""
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = CInt(rsd_EmpresaNotaFiscal_Origem.Fields("NumBairro").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = CInt(rsd_EmpresaNotaFiscal_Origem.Fields("NumLogradouro").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("NumEndereco").Value) Then
                        .NumEnd_nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("NumEndereco").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value) AndAlso
                        Not String.IsNullOrEmpty(CStr(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value)) Then
                        If Len(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value) > 60 Then
                            .Compl_nfee = rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value.ToString.Substring(0, 59)
                        Else
                            .Compl_nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value)
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If
                    ' TipoPes is converted without a null check, so the company record needs a
                    ' person type.
                    .TipoPes_Nfee = CByte(rsd_EmpresaNotaFiscal_Origem.Fields("TipoPes").Value)
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("CNPJ").Value) Then
                        .CNPJ_Nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("CNPJ").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("InscEstadual").Value) Then
                        .InscrEst_Nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("InscEstadual").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("InscMunicipal").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If
                    objNotaFiscalEntrada.AddEnderecosNF(objNotaFiscalEntEnderecoInfo)
                End With
            End If

            'Local
            objNotaFiscalEntEnderecoInfo = New NotaFiscalEntEnderecoInfoExt
            ' The local address (Tipo 2) queries by EmpresaEscr_nfe and reuses
            ' rsd_EmpresaNotaFiscal_Origem, so from here on that variable holds the local record,
            ' which the CFOP step below reads for the company state and nation.
            rsd_EmpresaNotaFiscal_Origem = objGerEmpresa.ConsultarEmpresaNotaFiscal(CType(objNotaFiscalEntrada.infoNotasFiscaisEnt.EmpresaEscr_nfe, Integer))
            If Not rsd_EmpresaNotaFiscal_Origem.EOF = True Then
                With objNotaFiscalEntEnderecoInfo
                    .Tipo_nfee = 2 'Local
                    .UFFornecedor = rsd_EmpresaNotaFiscal_Origem.Fields("UF").Value & ""
                    .CodIBGE = rsd_EmpresaNotaFiscal_Origem.Fields("CodIBGE").Value & ""
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("NumBairro").Value) Then
                        .NumBrrLogBrr_nfee = CInt(rsd_EmpresaNotaFiscal_Origem.Fields("NumBairro").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumBrrLogBrr_nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("NumLogradouro").Value) Then
                        .NumLogrLogBrr_nfee = CInt(rsd_EmpresaNotaFiscal_Origem.Fields("NumLogradouro").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumLogrLogBrr_nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("NumEndereco").Value) Then
                        .NumEnd_nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("NumEndereco").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.NumEnd_nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value) AndAlso
                        Not String.IsNullOrEmpty(CStr(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value)) Then
                        If Len(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value) > 60 Then
                            .Compl_nfee = rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value.ToString.Substring(0, 59)
                        Else
                            .Compl_nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("Complemento").Value)
                        End If
                    Else
                        .SetColumnNullBase(.ColumnNames.Compl_nfee)
                    End If
                    .TipoPes_Nfee = CByte(rsd_EmpresaNotaFiscal_Origem.Fields("TipoPes").Value)
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("CNPJ").Value) Then
                        .CNPJ_Nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("CNPJ").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.CNPJ_Nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("InscEstadual").Value) Then
                        .InscrEst_Nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("InscEstadual").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrEst_Nfee)
                    End If
                    If Not IsDBNull(rsd_EmpresaNotaFiscal_Origem.Fields("InscMunicipal").Value) Then
                        .InscrMunic_Nfee = CStr(rsd_EmpresaNotaFiscal_Origem.Fields("InscMunicipal").Value)
                    Else
                        .SetColumnNullBase(.ColumnNames.InscrMunic_Nfee)
                    End If
                    objNotaFiscalEntrada.AddEnderecosNF(objNotaFiscalEntEnderecoInfo)
                End With
            End If

            ' The NFSe service value text converts implicitly to Double and becomes the amount
            ' still to distribute across items.
            valor_Medicao = NotaFiscalInfo.NFSeImportada.NotaFiscalValServicos_nfse
            ' The contract number is only needed to build the item descriptions.
            numContrato = objGerProcessoPagamento.ConsultarNumeroContratoeMedicao(empresa, obra, processo)

            ' Process items come from a stored procedure whose SQL text RetornarSqlItensProcesso
            ' builds from empresa, obra and processo.
            rsdItensProcesso = objParc_Proc.LoadSqlRecordset(objGerProcessoPagamento.RetornarSqlItensProcesso(empresa, obra, processo), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            valTotal = 0
            ' First pass over the items builds valTotal; items of 2 × 50 and 1 × 100 give 200.
            While Not rsdItensProcesso.EOF

                valTotal = valTotal + (rsdItensProcesso.Fields("QtdeProc_item").Value * rsdItensProcesso.Fields("ValUnitProc_item").Value)
                rsdItensProcesso.MoveNext()

            End While
            ' The cursor is back at the first row so the item loop starts there; on an empty
            ' recordset BOF is true and MoveFirst is skipped.
            If Not rsdItensProcesso.BOF Then
                rsdItensProcesso.MoveFirst()
            End If

            ' The loop count comes from RecordCount, and the MoveNext at the end of each pass
            ' keeps the current row matched with i.
            For i As Integer = 0 To rsdItensProcesso.RecordCount - 1

                objItensNotaFiscalEntInfo = New ItensNotaFiscalEntInfoExt

                With objItensNotaFiscalEntInfo
                    ' The process item's input code becomes the service number; the description is
                    ' resolved with contract number and document type.
                    .NumServ_infe = rsdItensProcesso.Fields("CodInsProc_item").Value & ""
                    .DescrServ_infe = objGerProcessoPagamento.ConsultarDescricaoItensProcesso(empresa, obra, processo, rsdItensProcesso.Fields("CodInsProc_item").Value,
                                                                                               numContrato, rsdItensProcesso.Fields("TipoDoc_proc").Value, 0)
                    .Unid_infe = rsdItensProcesso.Fields("UnidProc_item").Value & ""
                    .Qtde_infe = MetodosGerais.Dbl(rsdItensProcesso.Fields("QtdeProc_item").Value)
                    ' Taxes for each item are marked for automatic calculation.
                    .CalcImposto_infe = MarcarCalculoAutomaticosDosImpostos.Sim
                    'tarefa  12.612
                    percParcial = (rsdItensProcesso.Fields("QtdeProc_item").Value * rsdItensProcesso.Fields("ValUnitProc_item").Value) / valTotal

                    ' Every item but the last gets its share of the NFSe value rounded to 2
                    ' decimals, and the last gets what remains, so rounding differences land on
                    ' the last item. For 1000 over three equal items: 333.33, 333.33, then 333.34.
                    If i < rsdItensProcesso.RecordCount - 1 Then
                        valor_Medicao_Parcial = MetodosGerais.ArredN((NotaFiscalInfo.NFSeImportada.NotaFiscalValServicos_nfse * percParcial), 2)
                    Else
                        valor_Medicao_Parcial = valor_Medicao
                    End If

                    ' The unit price is rounded first and the item value recomputed from it, so a
                    ' share of 100 with quantity 3 becomes unit 33.33 and value 99.99; the 0.01
                    ' difference stays in valor_Medicao for later items.
                    valorUnitario = MetodosGerais.ArredN(MetodosGerais.Dbl(valor_Medicao_Parcial / .Qtde_infe), 2)
                    valor_Medicao_Parcial = MetodosGerais.ArredN(MetodosGerais.Dbl(valorUnitario * .Qtde_infe), 2)
                    .ValUnit_infe = valorUnitario
                    .Valor_Infe = valor_Medicao_Parcial
                    '6.361
                    .ValBasePisCredito_infe = valor_Medicao_Parcial
                    .ValBaseCofinsCredito_infe = valor_Medicao_Parcial
                    ' An API on the process item wins; otherwise the company default read at the
                    ' start, which may be 0, is used.
                    If (rsdItensProcesso.Fields("NumApi").Value & "") <> "" Then
                        .NumApi_infe = CShort(rsdItensProcesso.Fields("NumApi").Value)
                    Else
                        .NumApi_infe = alnumAPI_efisc
                    End If

                    If Not .IsColumnNullBase(.ColumnNames.NumApi_infe) Then
                        ' The API is looked up for the bookkeeping company, not the empresa
                        ' parameter.
                        rsdAplicaProdInsumo = objAplicacaoProdInsumo.ExecuteSql(objGerAplicacao.MontaConsultaAplicacaProdIns(.NumApi_infe,
                                                                                                                             objNotaFiscalEntrada.infoNotasFiscaisEnt.EmpresaEscr_nfe),
                                                                                                                             Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                        ' With no API row the item keeps no PIS/COFINS codes, credit nature, CFOP,
                        ' credit type or rates.
                        If Not rsdAplicaProdInsumo.BOF Then
                            .Descr_api = rsdAplicaProdInsumo.Fields("Descr_api").Value & ""
                            If Not IsDBNull(rsdAplicaProdInsumo.Fields("CodPIS").Value) Then
                                .STPis_infe = CStr(rsdAplicaProdInsumo.Fields("CodPIS").Value)
                            Else
                                .SetColumnNullBase(.ColumnNames.STPis_infe)
                            End If
                            .DescricaoPis_st = rsdAplicaProdInsumo.Fields("Descr_STPIS").Value & ""

                            .STCofins_infe = rsdAplicaProdInsumo.Fields("CodCofins").Value & ""
                            .DescricaoCofins_st = rsdAplicaProdInsumo.Fields("Descr_STCofins").Value & ""

                            .NaturezaCredito_infe = rsdAplicaProdInsumo.Fields("NaturezaCredito_api").Value & ""

                            ' An empty CFOP suffix nulls the CFOP; a suffix with no supplier row
                            ' leaves it unset. Otherwise MontaCFOPNotaFiscal combines the suffix
                            ' with supplier state and nation and the local company record's state
                            ' and nation.
                            If (rsdAplicaProdInsumo.Fields("SufixoCFOP_api").Value & "") = "" Then
                                .SetColumnNullBase(.ColumnNames.CFOP_infe)
                            Else
                                If Not objPessoasRepositorio.DefaultView.EOF Then
                                    .CFOP_infe = objCFOP.MontaCFOPNotaFiscal(rsdAplicaProdInsumo.Fields("SufixoCFOP_api").Value & "",
                                                                                      GerCFOP.EnumTipoCFOP.Entrada,
                                                                                      CStr(objPessoasRepositorio.DefaultView.Fields("UF").Value), rsd_EmpresaNotaFiscal_Origem.Fields("UF").Value,
                                                                                      CStr(objPessoasRepositorio.DefaultView.Fields("CodNacao").Value), rsd_EmpresaNotaFiscal_Origem.Fields("CodNacao").Value)
                                End If

                            End If

                            If Not IsDBNull(rsdAplicaProdInsumo.Fields("NumSTCofins").Value) Then
                                .NumSTCofins_infe = CInt(rsdAplicaProdInsumo.Fields("NumSTCofins").Value)
                            Else
                                .SetColumnNullBase(.ColumnNames.NumSTCofins_infe)
                            End If

                            If Not IsDBNull(rsdAplicaProdInsumo.Fields("NumSTPIS").Value) Then
                                .NumSTPis_infe = CInt(rsdAplicaProdInsumo.Fields("NumSTPIS").Value)
                            Else
                                .SetColumnNullBase(.ColumnNames.NumSTPis_infe)
                            End If

                            .Tipo_infe = rsdAplicaProdInsumo.Fields("TipoCredito_api").Value & ""
                            ' Rates are stored from the text of the fields; a null rate becomes an
                            ' empty string.
                            .PorcPisCredito_infe = rsdAplicaProdInsumo.Fields("PorcPIS").Value & ""
                            .PorcCofinsCredito_infe = rsdAplicaProdInsumo.Fields("PorcCofins").Value & ""
                        End If
                    End If

                End With
                ' Item values are calculated once every item field above is set, and before the
                ' item is added to the note.
                NFCalcularValoresItemServico(objItensNotaFiscalEntInfo)
                objNotaFiscalEntrada.AddItensServico(objItensNotaFiscalEntInfo)

                ' Subtracts the recomputed, not the proportional, item value, so the last item
                ' absorbs all rounding left so far.
                valor_Medicao = valor_Medicao - valor_Medicao_Parcial
                'fim tarefa
                rsdItensProcesso.MoveNext()
                'final tarefa   12.612
            Next

            'RPA-46: Buscar Código de Serviço conforme Módulo Processos
            objNotaFiscalEntrada.infoNotasFiscaisEnt.NumCsf_nfe = objGerProcessoPagamento.BuscarNumCodigoServicoProcPag(empresa, obra, processo)

            ' Passed through to PreencherTotaisServicoNFSe, which receives it together with the
            ' DTO.
            laExecutarNFSeMostrarQuestoes = True
            ' The total-service record is prepared from the process before the NFSe tax values are
            ' applied to it.
            PreencheNFTotalServico(objNotaFiscalEntrada, 1, "NF", processo)

            With NotaFiscalInfo.NFSeImportada
                ' Arguments run as base, rate and value per tax: ISS uses the NFSe ISS base and
                ' its retained amount, while PIS, COFINS, IRRF, CSLL and INSS each get the service
                ' value as base.
                PreencherTotaisServicoNFSe(
                    .NotaFiscalValServicos_nfse, .NotaFiscalValBaseIss_nfse, .NotaFiscalValAliqIss_nfse, .NotaFiscalValIss_nfse,
                    .NotaFiscalValIssRetid_nfse, .NotaFiscalValServicos_nfse, .NotaFiscalValAliqPis_nfse, .NotaFiscalValPis_nfse,
                    .NotaFiscalValServicos_nfse, .NotaFiscalValAliqCofins_nfse, .NotaFiscalValCofins_nfse, .NotaFiscalValServicos_nfse,
                    .NotaFiscalValAliqIrrf_nfse, .NotaFiscalValIrrf_nfse, .NotaFiscalValServicos_nfse, .NotaFiscalValAliqCsll_nfse,
                    .NotaFiscalValCsll_nfse, .NotaFiscalValServicos_nfse, .NotaFiscalValAliqInss_nfse, .NotaFiscalValInss_nfse,
                    laExecutarNFSeMostrarQuestoes, objNotaFiscalEntrada)
            End With

            ' Runs after the two total-service calls because it reads the deduction flags and tax
            ' values they filled. Every other amount is zero and each Dbl(0) <> 0 is False, so
            ' those four flags are off; the header total set from the NFSe is passed in with them.
            NFCalcularValorTotalNotaFiscal(MetodosGerais.Dbl(0),
                MetodosGerais.Dbl(objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValTotServ_nfets),
                MetodosGerais.Dbl(0), MetodosGerais.Dbl(0), 0,
                MetodosGerais.Dbl(0) <> 0, MetodosGerais.Dbl(0) <> 0, MetodosGerais.Dbl(0) <> 0, MetodosGerais.Dbl(0) <> 0,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfISS_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfIRRF_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfPIS_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfCSSL_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfINSS_nfets,
                CBool(objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ISSNota_nfets),
                MetodosGerais.Dbl(0), MetodosGerais.Dbl(0), MetodosGerais.Dbl(0), MetodosGerais.Dbl(0),
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValISS_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValIRRF_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValPIS_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValCOFINS_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValCSSL_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValINSS_nfets,
                objNotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe, 0,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfINSSAdicional_nfets,
                objNotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValINSSAdicional_nfets <> 0, 0
            )

            ' Transport gets fixed defaults: freight code 9 and zero quantity and weights, since a
            ' service note carries no goods.
            objNotaFiscalEntrada.infoNotasFiscaisEntTransporte.Frete_nfet = 9
            objNotaFiscalEntrada.infoNotasFiscaisEntTransporte.Qtde_nfet = 0
            objNotaFiscalEntrada.infoNotasFiscaisEntTransporte.PesoBruto_nfet = 0
            objNotaFiscalEntrada.infoNotasFiscaisEntTransporte.PesoLiquido_nfet = 0

            ' The DTO is returned unsaved; persisting it is left to the caller.
            Return objNotaFiscalEntrada

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its stack trace
            ' unchanged.
            Throw
        End Try
    End Function

End Class
