' Builds the data object for an outgoing electronic service invoice and supplies the lookups and
' helpers used around it. PreencherDTONotaFiscalPrincipalServElet reads the company's tax
' configuration and maps its regime through RetornaRegimeTributarioNFSimplesNacional. It then
' fills the invoice header from counters, the service fiscal code, the series and the company
' address, and finally fills the electronic service section from the same service code row.
' PreencherDTOTransporte and PreencherDTOOutrasInf fill other parts of the same
' DTONotaFiscalSaida, which each method receives ByRef. The remaining functions generate a
' nine-digit random number for the national NFS-e key, looped against a duplicate check, and read
' a single invoice or its national tax code by company and number.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class GerNotaFiscal

#Region "PreencherDTO"

#Region "Enderço"

    ''' <summary>
    '''   Nota Fiscal de Serviço Eletrônica, que poderá ser utilizado para substituir a NF Manual de Prestação Serviço .
    ''' </summary>
    ''' <param name="DTONFSaida">Objeto DTO com todas as informações necessárias da Nota</param>
    ''' <param name="codEmpresa">Codigo da Empresa</param>
    ''' <param name="codObra">Codigo da Obra do recebimento inicial</param>
    ''' <param name="Usuario">Login do usuario</param>
    ''' <param name="valorTotalNota">Valor total da nota fiscal</param>
    ''' <param name="codigoDestinatario">Codigo do fornecedor</param>
    ''' <param name="codigoServFiscal">Codigo do servico fiscal</param>
    ''' <param name="dataVencimento">Data de vencimento do recebimento inicial</param>
    Public Sub PreencherDTONotaFiscalPrincipalServElet(ByRef DTONFSaida As DTONotaFiscalSaida, ByVal codEmpresa As Integer,
                                                ByVal codObra As String, ByVal Usuario As String,
                                                ByVal valorTotalNota As Double,
                                                ByVal codigoDestinatario As Integer, ByVal codigoServFiscal As String, ByVal dataVencimento As DateTime, Optional gerarNumControl As Boolean = True)
        ' bcComp and bcConfigComp are both GerEmpresas instances; only bcComp is used below, for
        ' the ICMS configuration, the company address, the cultural incentive flag and the
        ' municipal registration.
        Dim bcComp As New UAU.Comp.GerEmpresas
        Dim bc As New GerSeries
        Dim bcEmpresas As New UAU.Repositorio.Empresas
        Dim bcObras As New UAU.Comp.GerObras
        Dim bcConfigComp As New UAU.Comp.GerEmpresas
        Dim RS As New UAUADODB.Recordset
        Dim seriesValidas As New SeriesValidasNF
        Dim bcGerNumControl As New UAU.Comp.GerNumControl
        Dim regimeTrib As Byte
        Dim CEIObra_nfse As String
        Dim CodigoMatriculaObra_nfse As String
        Dim BCModelo As New GerModelos
        Dim modeloNf As New ModeloNF
        Dim validacoes As New Validacoes.ValidacoesNotaFiscal
        Dim BCCodServicoFiscal As New GerCodigoServicos
        Dim csf As New CodigoServicoFiscal
        Dim bcConfigUAU As New GerConfiguracoesUAU
        Try
            ' The returned row supplies the regime (RegTributario_efisc), the CNAE (Codigo_aec)
            ' and the Simples flag (OptSimples_emp) read further down, so bcEmpresas must stay
            ' positioned on this row.
            bcEmpresas = bcComp.BuscarConfigRedICMSEmp(codEmpresa)

            ' With no configuration row for the company, the whole DTO is left untouched: no
            ' invoice number or RPS number is generated and no column is set.
            If bcEmpresas.RowCount > 0 Then
                'Se a origem  é do DCTF a gente pega o proprio regime tributario
                regimeTrib = CByte(bcEmpresas.DefaultView.Fields("RegTributario_efisc").Value)
                'Quando o usuario escolhe a origem do DCTF o regime esta sendo atualizado a origem (0 -NORMAL LUCRO REAL E LUCRO PRESUMIDO, 1- SIMPLES NACIONAL. Ao preencher a NF de serviço deve-se respeitar o regime da NF e não da empresa. Regime 1 Serviço Simples, Regtributario 2 preS
                regimeTrib = RetornaRegimeTributarioNFSimplesNacional(regimeTrib)
                ' Header fields are written first because the electronic service section below
                ' reads Tipo_nf and reuses the csf row loaded here.
                With DTONFSaida.infoNotasFiscais
                    .Empresa_nf = CShort(codEmpresa)
                    .Obra_nf = codObra
                    ' When gerarNumControl is True, the invoice number comes from the
                    ' "NumNotaFiscalSaida" counter of this company.
                    If gerarNumControl Then
                        ' When gerarNumControl is False, Num_nf keeps whatever value the caller
                        ' already placed in the DTO.
                        .Num_nf = bcGerNumControl.GeraNumControl("NumNotaFiscalSaida", codEmpresa)
                    End If
                    .NumNfAux_nf = CStr(0)
                    .Usuario_nf = Usuario
                    .Tipo_nf = 1
                    .Status_nf = 0
                    .Especie_nf = "NF"
                    .EmpresaEscr_nf = codEmpresa
                    .CodPes_nf = codigoDestinatario
                    .NfEletronica_nf = True
                    ' The emission environment of the address entry at index 2 chooses the
                    ' counter: 0 draws from "NumRPSNFSeSaidaRps", and any other value draws from
                    ' "NumDPSNFSeSaida". The same value is copied to AmbienteEmissao_nfse further
                    ' down.
                    If DTONFSaida.RetornarListaEnderecosNF(2).AmbienteEmissaoNFSe = 0 Then
                        .NumRPS_nf = bcGerNumControl.GeraNumControl("NumRPSNFSeSaidaRps", codEmpresa)
                    Else
                        .NumRPS_nf = bcGerNumControl.GeraNumControl("NumDPSNFSeSaida", codEmpresa)
                    End If
                    .SPEDPisCofins_nf = True
                    .EnviarSPEDReinf_nf = False
                    .NumCsf_nf = codigoServFiscal
                    .Origem_nf = 1
                    ' The service code row is loaded once and kept in csf, and the CBS/IBS block
                    ' at the end of the method reuses it.
                    csf = BCCodServicoFiscal.BuscarCodigoServicoFiscalPorChave(codigoServFiscal)
                    ' With no matching row, both the NBS code and the national tax code are
                    ' cleared. With a row, each one is copied or nulled on its own, so one may be
                    ' set while the other is null.
                    If csf.RowCount > 0 Then
                        If IsDBNull(csf.DefaultView.Fields("CodigoNbs_csf").Value) Then
                            .SetColumnNull(.ColumnNames.CodigoNbs_nf)
                        Else
                            .CodigoNbs_nf = csf.DefaultView.Fields("CodigoNbs_csf").Value
                        End If
                        If IsDBNull(csf.DefaultView.Fields("CodigoTctn_csf").Value) Then
                            .SetColumnNull(.ColumnNames.CodigoTctn_nf)
                        Else
                            .CodigoTctn_nf = csf.DefaultView.Fields("CodigoTctn_csf").Value
                        End If
                    Else
                        .SetColumnNull(.ColumnNames.CodigoNbs_nf)
                        .SetColumnNull(.ColumnNames.CodigoTctn_nf)
                    End If
                    'se for por codigo serviço ira buscar parametro na série
                    seriesValidas = bc.BuscarDadosSeriePrincipalEmpresa(codEmpresa)
                    ' The manifest number comes from the company's main series first. Only when
                    ' that is null is it taken from the model with code "55"; when that model is
                    ' also missing or has no number, the column is nulled.
                    If Not IsDBNull(seriesValidas.DefaultView.Fields("num_mnf").Value) Then
                        .NumMnf_nf = seriesValidas.DefaultView.Fields("num_mnf").Value
                    Else
                        modeloNf = BCModelo.BuscarDadosCodModelo("55")
                        'pegar da tabela modelo NF o Num manifesto
                        If (modeloNf.DefaultView.EOF = False) Then
                            If (Not IsDBNull(modeloNf.DefaultView.Fields("Num_mnf").Value)) Then
                                .NumMnf_nf = modeloNf.DefaultView.Fields("num_mnf").Value
                            Else
                                .SetColumnNull(.ColumnNames.NumMnf_nf)
                            End If
                        Else
                            .SetColumnNull(.ColumnNames.NumMnf_nf)
                        End If
                    End If

                    If Not IsDBNull(seriesValidas.DefaultView.Fields("SerieNFSaidaServ_efisc").Value) Then
                        .Serie_nf = seriesValidas.DefaultView.Fields("SerieNFSaidaServ_efisc").Value
                    Else
                        .SetColumnNull(.ColumnNames.Serie_nf)
                    End If

                    .SetColumnNull(.ColumnNames.IESubst_nf)

                    ' Emission and registration times come from the local clock, formatted only to
                    ' the minute, so the seconds are dropped. The exit/entry date is the due date
                    ' passed in, not the current time.
                    .DataEmis_nf = Date.Now.ToString("yyyy-MM-dd HH:mm")

                    .DataSaiEnt_nf = dataVencimento

                    .DataCad_nf = Date.Now.ToString("yyyy-MM-dd HH:mm")
                    RS = bcComp.ConsultarEmpresaNotaFiscal(codEmpresa)
                    If RS.Fields("Cidade").Value <> "" Then
                        .PracaPgto_nf = Trim(RS.Fields("Cidade").Value)
                    Else
                        .SetColumnNull(.ColumnNames.PracaPgto_nf)
                    End If
                    If RS.Fields("UF").Value <> "" Then
                        .UfPgto_nf = RS.Fields("UF").Value
                    Else
                        .SetColumnNull(.ColumnNames.UfPgto_nf)
                    End If
                    ' AndAlso stops before the "> 0" comparison when the city code is DBNull; a
                    ' zero or negative code is stored as null, just like a missing one.
                    If Not IsDBNull(RS.Fields("CodigoCidade").Value) AndAlso RS.Fields("CodigoCidade").Value > 0 Then
                        .NumCid_nf = RS.Fields("CodigoCidade").Value
                    Else
                        .SetColumnNull(.ColumnNames.NumCid_nf)
                    End If

                    .ValorTotNota_nf = valorTotalNota
                    ' Appending "" turns a DBNull CNAE into an empty string, so a null and a blank
                    ' code both lead to a null CNAE_nf.
                    If bcEmpresas.DefaultView.Fields("Codigo_aec").Value & "" <> "" Then
                        .CNAE_nf = bcEmpresas.DefaultView.Fields("Codigo_aec").Value
                    Else
                        .SetColumnNull(.ColumnNames.CNAE_nf)
                    End If
                    If regimeTrib = 0 Then
                        .IncidenciaTributaria_nf = 1
                    ElseIf "1,2,3" Like "*" & regimeTrib & "*" Then
                        .IncidenciaTributaria_nf = 2
                    End If
                    ' Payment defaults are fixed for every invoice built here: means code 15, ICMS
                    ' contributor type 9, IndPag 0 and a cash-payment condition text. The
                    ' auxiliary, observation and municipal RPS columns are explicitly nulled.
                    .MeioPagamento_nf = 15
                    .TipoContribuinteICMS_nf = 9
                    .IndPag_nf = CByte(0)
                    .CondPgto_nf = "Pagamento à vista"

                    .SetColumnNull(.ColumnNames.DescrMeioPagamento_nf)
                    .SetColumnNull(.ColumnNames.Obs_nf)
                    .RetiradaDif_nf = False
                    .EntregaDif_nf = False
                    .Estrangeiro_nf = False
                    .ConsumidorFinal_nf = True
                    .SetColumnNull(.ColumnNames.CodServAux_nf)
                    .SetColumnNull(.ColumnNames.EspecieAux_nf)
                    .SetColumnNull(.ColumnNames.SerieAux_nf)
                    .SetColumnNull(.ColumnNames.SituacaoAux_nf)
                    .SetColumnNull(.ColumnNames.NumFinalAux_nf)
                    .SetColumnNull(.ColumnNames.NumPagLivroAux_nf)
                    .SetColumnNull(.ColumnNames.ObejtoIsentoAux_nf)
                    .SetColumnNull(.ColumnNames.NaturezaOperacaoAux_nf)
                    .SetColumnNull(.ColumnNames.NumNfle_nf)
                    .SetColumnNull(.ColumnNames.NumRPSPrefeitura_nf)
                End With

                ' The electronic service section is filled after the header, because the Simples
                ' decision below depends on the header's Tipo_nf.
                With DTONFSaida.infoNotaFiscalServElet
                    .SetColumnNull(.ColumnNames.CodVerificacao_nfse)

                    If DTONFSaida.infoNotasFiscais.Tipo_nf = 3 Then
                        .OptanteSimplesNacional_nfse = 1
                    Else
                        ' An OptSimples_emp value of 2 marks the invoice as Simples Nacional (1);
                        ' any other value gives 0.
                        If bcEmpresas.DefaultView.Fields("OptSimples_emp").Value = 2 Then
                            .OptanteSimplesNacional_nfse = 1
                        Else
                            .OptanteSimplesNacional_nfse = 0
                        End If
                    End If

                    .SetColumnNull(.ColumnNames.RegimeEspecialTributacao_nfse)
                    .SetColumnNull(.ColumnNames.NaturezaOperacao_nfse)
                    .IncetivadorCultural_nfse = bcComp.BuscarIncetivadorCultural(codEmpresa)
                    ' CEI and municipal registration are looked up per company and work. An empty
                    ' result stores null instead of an empty string, and appending "" on the
                    ' registration also turns Nothing into null.
                    CEIObra_nfse = bcObras.BuscarCeiObra(codEmpresa, codObra)
                    If CEIObra_nfse <> "" Then
                        .CEIObra_nfse = CEIObra_nfse
                    Else
                        .SetColumnNull(.ColumnNames.CEIObra_nfse)
                    End If
                    CodigoMatriculaObra_nfse = bcComp.BuscarMatriculaPrefeitura(codEmpresa, codObra)
                    If (CodigoMatriculaObra_nfse & "") <> "" Then
                        .MatriculaObraPrefeitura_nfse = CodigoMatriculaObra_nfse
                    Else
                        .SetColumnNull(.ColumnNames.MatriculaObraPrefeitura_nfse)
                    End If

                    .SetColumnNull(.ColumnNames.EmpresaNfSub_nfse)
                    .SetColumnNull(.ColumnNames.NumNfSub_nfse)
                    .SetColumnNull(.ColumnNames.NumGuia_nfse)
                    .SetColumnNull(.ColumnNames.DataQuitacaoGuia_nfse)
                    .SetColumnNull(.ColumnNames.CodigoART_nfse)
                    .SetColumnNull(.ColumnNames.ChaveNFSe_nfse)
                    .AmbienteEmissao_nfse = DTONFSaida.RetornarListaEnderecosNF(2).AmbienteEmissaoNFSe
                    ' CBS/IBS values are copied only when the service code row exists and the
                    ' general setting "WEnviarValoresCBSIBSNFeNFSe" reads "SIM" in any letter
                    ' case. Otherwise these columns are not touched at all, rather than being
                    ' nulled.
                    If csf.RowCount > 0 AndAlso bcConfigUAU.ConsultarConfigGerais("ConfGeral", "WEnviarValoresCBSIBSNFeNFSe", "NAO").ToUpper = "SIM" Then
                        ' Each CBS/IBS field follows the same rule: a DBNull source nulls the
                        ' target, and any other value is copied. The numeric ones go through CInt,
                        ' so a non-integer value in those columns would raise a conversion error.
                        If IsDBNull(csf.DefaultView.Fields("Codigo_st").Value) Then
                            .SetColumnNull(.ColumnNames.STCBS_nfse)
                        Else
                            .STCBS_nfse = csf.DefaultView.Fields("Codigo_st").Value
                        End If
                        If IsDBNull(csf.DefaultView.Fields("NumSTCBSIBS_csf").Value) Then
                            .SetColumnNull(.ColumnNames.NumSTCBS_nfse)
                        Else
                            .NumSTCBS_nfse = CInt(csf.DefaultView.Fields("NumSTCBSIBS_csf").Value)
                        End If
                        If IsDBNull(csf.DefaultView.Fields("Codigo_ct").Value) Then
                            .SetColumnNull(.ColumnNames.ClassTribCBS_nfse)
                        Else
                            .ClassTribCBS_nfse = csf.DefaultView.Fields("Codigo_ct").Value
                        End If
                        If IsDBNull(csf.DefaultView.Fields("NumClassTrib_csf").Value) Then
                            .SetColumnNull(.ColumnNames.NumCTCBS_nfse)
                        Else
                            .NumCTCBS_nfse = CInt(csf.DefaultView.Fields("NumClassTrib_csf").Value)
                        End If
                        If IsDBNull(csf.DefaultView.Fields("Codigo_st_Reg").Value) Then
                            .SetColumnNull(.ColumnNames.STCBSReg_nfse)
                        Else
                            .STCBSReg_nfse = csf.DefaultView.Fields("Codigo_st_Reg").Value
                        End If
                        If IsDBNull(csf.DefaultView.Fields("NumSTCBSIBSReg_csf").Value) Then
                            .SetColumnNull(.ColumnNames.NumSTCBSReg_nfse)
                        Else
                            .NumSTCBSReg_nfse = CInt(csf.DefaultView.Fields("NumSTCBSIBSReg_csf").Value)
                        End If
                        If IsDBNull(csf.DefaultView.Fields("Codigo_ct_Reg").Value) Then
                            .SetColumnNull(.ColumnNames.ClassTribCBSReg_nfse)
                        Else
                            .ClassTribCBSReg_nfse = csf.DefaultView.Fields("Codigo_ct_Reg").Value
                        End If
                        If IsDBNull(csf.DefaultView.Fields("NumClassTribReg_csf").Value) Then
                            .SetColumnNull(.ColumnNames.NumCTCBSReg_nfse)
                        Else
                            .NumCTCBSReg_nfse = CInt(csf.DefaultView.Fields("NumClassTribReg_csf").Value)
                        End If
                        If IsDBNull(csf.DefaultView.Fields("CodigoTiop_csf").Value) Then
                            .SetColumnNull(.ColumnNames.CodigoTiop_nfse)
                        Else
                            .CodigoTiop_nfse = csf.DefaultView.Fields("CodigoTiop_csf").Value
                        End If
                        If IsDBNull(csf.DefaultView.Fields("TipoOperacao_csf").Value) Then
                            .SetColumnNull(.ColumnNames.TipoOperacao_nfse)
                        Else
                            .TipoOperacao_nfse = csf.DefaultView.Fields("TipoOperacao_csf").Value
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so these
            ' Try blocks change nothing about error flow. The same holds for every Catch below.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills the transport part of the DTO with fixed defaults for a service invoice: freight code
    ''' 9, zero quantity and weights, and null plate, species, brand, number and carrier.
    ''' </summary>
    Public Sub PreencherDTOTransporte(ByRef DTONFSaida As DTONotaFiscalSaida)
        Try
            With DTONFSaida.infoNotasFiscaisTransporte
                .Frete_nft = 9
                .SetColumnNull(.ColumnNames.Placa_nft)
                .SetColumnNull(.ColumnNames.UfPlaca_nft)
                .Qtde_nft = 0
                .SetColumnNull(.ColumnNames.Especie_nft)
                .SetColumnNull(.ColumnNames.Marca_nft)
                .SetColumnNull(.ColumnNames.Numero_nft)
                .PesoBruto_nft = 0
                .PesoLiquido_nft = 0
                .SetColumnNull(.ColumnNames.CodPes_nft)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each call builds a new other-information item from the given number and text and hands it to
    ''' AddItensOutrasInfo, so calling this repeatedly adds one item per call.
    ''' </summary>
    Public Sub PreencherDTOOutrasInf(ByRef DTONFSaida As DTONotaFiscalSaida, ByVal numero As Integer, ByVal descricao As String)
        Dim novoItemOutraInfNF As New NotasFiscaisOutrasInfInfo
        Try
            novoItemOutraInfNF.Num_nfoi = numero
            novoItemOutraInfNF.Descr_nfoi = descricao
            DTONFSaida.AddItensOutrasInfo(novoItemOutraInfNF)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps the company's tax regime code to the regime code used on the invoice: 0 and 1 become 3,
    ''' 2 becomes 1, 3 becomes 2, and any other byte becomes 3. For example, a stored
    ''' RegTributario_efisc of 2 yields 1, so the result always lies between 1 and 3.
    ''' </summary>
    Public Function RetornaRegimeTributarioNFSimplesNacional(bytRegime As Byte) As Byte
        Try
            Select Case bytRegime
                Case 0, 1
                    RetornaRegimeTributarioNFSimplesNacional = 3
                Case 2
                    RetornaRegimeTributarioNFSimplesNacional = 1
                Case 3
                    RetornaRegimeTributarioNFSimplesNacional = 2
                Case Else
                    RetornaRegimeTributarioNFSimplesNacional = 3
            End Select

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Consulta uma nota fiscal elétronica pelo codigo da empresa e número da Nota Fiscal
    ''' </summary>
    ''' <param name="empresaNF">Código da empresa da nota fiscal</param>
    ''' <param name="numeroNF">Número da Nota Fiscal</param>
    ''' <returns>A entidade de Nota Fiscal Eletrônica</returns>
    Public Function ConsultarNotaFiscalElet(ByVal empresaNF As Integer, ByVal numeroNF As Integer) As NotaFiscalElet
        ' LoadByPrimaryKey fills the entity from the company and invoice number. The entity is
        ' returned whether or not a row was found, so callers must check it themselves.
        Dim bcNotaFiscalElet As New NotaFiscalElet
        Try
            bcNotaFiscalElet.LoadByPrimaryKey(empresaNF, numeroNF)

            Return bcNotaFiscalElet
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Delegates directly to MetodosGerais.RoundUp with the same value and number of decimals.
    ''' </summary>
    Public Function RoundUpCom(ByVal valor As Double, ByVal qtdeDecimais As Integer) As Double
        Return UAU.Comp.MetodosGerais.RoundUp(valor, qtdeDecimais)
    End Function

    ''' <summary>
    ''' Metodo para gerar um número aleatório para uso de chave de nota fiscal eletrônica do modelo NFSE Nacional
    ''' </summary>
    ''' <returns>O número gerado</returns>
    Public Function GerarNumAleatorioNFSeNacional(ByVal empresa As Integer, ByVal numeroNFSe As Integer) As String
        ' A new Random is seeded from the clock on each call. Next(0, 1000000000) gives 0 through
        ' 999,999,999, and "D9" left-pads with zeros, so a draw of 4217 becomes "000004217".
        Dim random As New Random()
        Dim numeroAleatorio As String = random.Next(0, 1000000000).ToString("D9")

        ' Keeps drawing new numbers for as long as VerificarDuplicidadeNumAleatorioNFseNacional
        ' reports a duplicate for this company and invoice, and returns the first number it does
        ' not flag.
        Do While VerificarDuplicidadeNumAleatorioNFseNacional(numeroAleatorio, empresa, numeroNFSe)
            numeroAleatorio = random.Next(0, 1000000000).ToString("D9")
        Loop

        Return numeroAleatorio
    End Function
    ''' <summary>
    ''' Metodo para verificar duplicidade de numeros aleatórios para uso de chave de nota fiscal eletrônica do modelo NFSE Nacional
    ''' </summary>
    ''' <returns>Um valor lógico, verdadeiro para duplicada e falso se não tiver duplicidade</returns>
    Public Function VerificarDuplicidadeNumAleatorioNFseNacional(ByVal numeroAleatorio As String, ByVal empresa As Integer, ByVal numeroNFSe As Integer) As Boolean
        ' Runs the formatted SQL through loadDefaultView and returns True when at least one row
        ' comes back, which the generator above treats as a duplicate.
        Dim repNotaFiscalServElet As New NotaFiscalServElet
        Dim query As String = "SELECT 1 FROM NotaFiscalServElet WHERE Empresa_nfse = {1} And NumNf_nfse <> {2}"
        Try
            repNotaFiscalServElet.loadDefaultView(String.Format(query, numeroAleatorio.Trim, empresa, numeroNFSe))
            Return repNotaFiscalServElet.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Busca o codigo de tributacao nacional da nota fiscal.
    ''' </summary>
    ''' <param name="empresa">Identificador da empresa</param>
    ''' <param name="numeroNotaFiscal">Identificador da nota fiscal</param>
    ''' <returns>O código de tributação nacional, caso não encontrado é retornado uma string vazia</returns>
    Public Function BuscarCodigoTributacaoNacionalNfse(ByVal empresa As Integer, ByVal numeroNotaFiscal As Integer) As String
        ' String.Empty is returned when no invoice matches the given company and number.
        Dim retorno = String.Empty
        Dim repNotasFiscais As New Repositorio.NotasFiscais

        ' Only the national tax code column is selected, filtered on both invoice number and
        ' company, so at most the rows of that one invoice are read.
        repNotasFiscais.Query.AddResultColumn(repNotasFiscais.ColumnNames.CodigoTctn_nf)
        repNotasFiscais.Where.Num_nf.Value = numeroNotaFiscal
        repNotasFiscais.Where.Empresa_nf.Value = empresa
        repNotasFiscais.Query.Load()
        If Not repNotasFiscais.DefaultView.EOF Then

            ' ToString on a DBNull value gives an empty string, so a found invoice with no
            ' national tax code also returns "".
            retorno = repNotasFiscais.DefaultView.Fields(repNotasFiscais.ColumnNames.CodigoTctn_nf).Value.ToString()
        End If

        Return retorno
    End Function


#End Region

#End Region

End Class
