' Builds a Talledex.NotaFiscal from the current row of an ADO-style recordset so it can be sent as
' an NFSe/RPS. The constructor stores the row and two flags, then PreencherTodasColunas creates
' the target object and runs a fixed sequence of Carregar methods over it. Most of those methods
' read one column through ValidarValor and compare the result with the sentinel default they
' passed in; only when the two differ do they copy the value and set the matching Specified flag.
' Some steps depend on earlier ones through shared state: NFSeNacionalValue, the Deduzir flags
' stored in Rps.Valores, the keys Empresa and CodigoControle, and the loaded totals. A few steps
' query GerNotaFiscal instead of the row: the description, the service items, the national
' taxation code, and the substituted note, which is built recursively as another instance of this
' class.
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Extensoes

Namespace NFSe.Estrutura
    ''' <summary>
    ''' ComVisible(False) keeps this class out of the COM type library even when the assembly
    ''' exposes other types to COM.
    ''' </summary>
    <Runtime.InteropServices.ComVisible(False)>
    Public Class NotaFiscal
        ''' <summary>
        ''' The object under construction. PreencherTodasColunas creates it and Rps returns it as
        ''' is, so callers see exactly the fields the Carregar methods filled.
        ''' </summary>
        Dim RpsValue As Talledex.NotaFiscal
        ''' <summary>
        ''' The source row. Only its current record is read, and the class never moves this cursor;
        ''' the items come from a separate recordset.
        ''' </summary>
        Private RecordSetRps As UAUADODB.Recordset
        ''' <summary>
        ''' When False, the constructor skips CarregarDescricaoRPS and DescricaoNota stays
        ''' unspecified.
        ''' </summary>
        Private CarregarDescricaoItensValue As Boolean
        ''' <summary>
        ''' Assigned once, at the start of loading, from AmbienteEmissao_nfse. The PIS, COFINS and
        ''' ISS-deduction steps read it, so it must be set before them.
        ''' </summary>
        Private NFSeNacionalValue As Boolean
        ''' <summary>
        ''' Lets PIS and COFINS amounts and rates be filled even when the row's Deduzir flag for
        ''' them is False.
        ''' </summary>
        Private CarregarPISCOFINSMesmoSemRetencaoValue As Boolean

        ''' <summary>
        ''' All loading happens here. When the constructor returns, Rps is complete, and later
        ''' changes to the recordset do not reach it.
        ''' </summary>
        Public Sub New(RecordSet As UAUADODB.Recordset, Optional CarregarDescricaoItens As Boolean = True, Optional CarregarPISCOFINSMesmoSemRetencao As Boolean = False)
            RecordSetRps = RecordSet
            CarregarDescricaoItensValue = CarregarDescricaoItens
            CarregarPISCOFINSMesmoSemRetencaoValue = CarregarPISCOFINSMesmoSemRetencao
            PreencherTodasColunas()
        End Sub

        ''' <summary>
        ''' Reads the column named by the enum member's text and converts it with
        ''' NFUtilitarios.ConverterValor to the runtime type of retorno. When that call reports
        ''' False, the caller's own sentinel comes back, so callers detect an absent value by
        ''' comparing the result with what they passed. A stored value equal to the sentinel, such
        ''' as -1 in an Integer column, is therefore treated the same as a missing one. With
        ''' SoNumeros, a successfully converted value is passed through NFUtilitarios.SomenteNumeros
        ''' before returning.
        ''' </summary>
        Private Function ValidarValor(coluna As MensagensNFSe.MensagensServicosNFSe, retorno As Object, Optional ByVal SoNumeros As Boolean = False) As Object
            Dim valor As Object = RecordSetRps.Fields(coluna.ToString).Value
            If NFUtilitarios.ConverterValor(retorno.GetType, valor, valor) = False Then
                Return retorno
            Else
                If SoNumeros Then Return NFUtilitarios.SomenteNumeros(valor)
            End If
            Return valor
        End Function

        ''' <summary>
        ''' Same logic as the enum overload, for columns addressed by literal name, such as the
        ''' Deduzir and AmbienteEmissao columns.
        ''' </summary>
        Private Function ValidarValor(coluna As String, retorno As Object, Optional ByVal SoNumeros As Boolean = False) As Object
            Dim valor As Object = RecordSetRps.Fields(coluna).Value
            If NFUtilitarios.ConverterValor(retorno.GetType, valor, valor) = False Then
                Return retorno
            Else
                If SoNumeros Then Return NFUtilitarios.SomenteNumeros(valor)
            End If
            Return valor
        End Function

        ''' <summary>
        ''' Every Carregar method writes through this property, so they all mutate the single
        ''' RpsValue instance.
        ''' </summary>
        Public ReadOnly Property Rps As Talledex.NotaFiscal
            Get
                Return RpsValue
            End Get
        End Property
        Private Sub PreencherTodasColunas()
            ' Created before the guard clauses, so Rps is an empty but non-null object even when
            ' the recordset is Nothing or already at EOF.
            RpsValue = New Talledex.NotaFiscal()
            If RecordSetRps Is Nothing Then Exit Sub
            If RecordSetRps.EOF Then Exit Sub

            ' Must run before any other step, because CarregarValorPIS, CarregarValorCOFINS,
            ' CarregarAliquotaPIS, CarregarAliquotaCOFINS and CarregarValorDeducaoISS all test
            ' NFSeNacionalValue.
            NFSeNacionalValue = CarregarAmbienteEmissaoNacionalNFSe()


            ' The Empresa and CodigoControle loaded here are later passed to GerNotaFiscal by
            ' CarregarDescricaoRPS and CarregarCodTributacaoNacional, so this call has to come
            ' first.
            CarregarChavesParaRPS()
            CarregarNumeroSerieRPS()
            CarregarTipoRPS()
            CarregarDataEmisRPS()
            CarregarNaturezaOperacao()
            CarregarRegimeEspecialTributacao()
            CarregarOptanteSimplesNacional()
            CarregarIncetivadorCultural()
            CarregarCodServico()
            CarregarCNAE()
            CarregarCodTributacaoMunicipio()
            CarregarLocalPrestacaoServico()
            CarregarPessoaExtrangeira()
            CarregarNumRPSPrefeitura()

            CarregarChavesPrestadorServicos()
            CarregarCNPJPrestador()
            CarregarInscrEstadualPrestador()
            CarregarInscrMunicipalPrestador()
            CarregarEnderecoPrestador()
            CarregarNumeroEnderecoPrestador()
            CarregarComplementoEnderecoPrestador()
            CarregarBairroEnderecoPrestador()
            CarregarCidadeEnderecoPrestador()
            CarregarCepEnderecoPrestador()
            CarregarUfEnderecoPrestador()
            CarregarCodigoIBGEEnderecoPrestador()
            ' Placed after CarregarCodigoIBGEEnderecoPrestador because the description formatting
            ' branches on the prestador's IBGE code; moved earlier, it would test a value not yet
            ' loaded.
            If CarregarDescricaoItensValue Then CarregarDescricaoRPS()
            CarregarCodigoNacaoEnderecoPrestador()
            CarregarChavesTomadorServicos()
            CarregarCNPJTomador()
            CarregarInscrEstadualTomador()
            CarregarInscrMunicipalTomador()
            CarregarEnderecoTomador()
            CarregarNumeroEnderecoTomador()
            CarregarComplementoEnderecoTomador()
            CarregarBairroEnderecoTomador()
            CarregarCidadeEnderecoTomador()
            CarregarCepEnderecoTomador()
            CarregarUfEnderecoTomador()
            CarregarCodigoIBGEEnderecoTomador()
            CarregarCodigoNacaoEnderecoTomador()
            CarregarRazaoSocialTomador()
            CarregarEmailTomador()
            CarregarTelefoneTomador()

            CarregarChavesIntermediarioServicos()
            CarregarCNPJIntermediario()
            CarregarNomeIntermediario()

            CarregarEnderecoIntermediario()
            CarregarNumeroEnderecoIntermediario()
            CarregarComplementoEnderecoIntermediario()
            CarregarBairroEnderecoIntermediario()
            CarregarCidadeEnderecoIntermediario()
            CarregarCepEnderecoIntermediario()
            CarregarUfEnderecoIntermediario()
            CarregarCodigoIBGEEnderecoIntermediario()
            CarregarCodigoNacaoEnderecoIntermediario()

            ' The value steps run before the rate steps below. CarregarValorPIS,
            ' CarregarValorCOFINS, CarregarValorINSS, CarregarValorIRRF and CarregarValorCSSL
            ' store the Deduzir flags that the PIS, COFINS, IRRF, INSS and CSSL rate steps test.
            CarregarAliquotaISS()
            CarregarValorTotalServicos()
            CarregarValorPIS()
            CarregarValorDeducoes()
            CarregarValorCOFINS()
            CarregarValorINSS()
            CarregarValorIRRF()
            CarregarValorCSSL()
            CarregarValorISS()
            CarregarAliquotaPIS()
            CarregarAliquotaIRRF()
            CarregarAliquotaINSS()
            CarregarAliquotaCSSL()
            CarregarAliquotaCOFINS()
            CarregarValorDescontoIncondicionado()
            ' Uses TotalServicos, so it relies on CarregarValorTotalServicos having run above.
            CarregarValorDeducaoISS()
            ' Derives BaseCalculo and ValorLiquidoNfse from the totals, retentions and discount,
            ' so it must follow every value step above it.
            CarregarValoresRPSGeral()
            ' Can construct a second NotaFiscal, which runs this whole sequence again for the
            ' substituted note.
            CarregarNotaSubstituta()
            CarregarCEIObra()
            CarregarCodigoART()
            CarregarCodigoPais()
            CarregarMatriculaObraPrefeitura()
            CarregarCodigoMunicipio()
            CarregarCodigoSIAF()
            ' The two keys are read raw from the row, not through ValidarValor, and are converted
            ' to the Integer parameters at the call.
            CarregarItensNotaFiscal(RecordSetRps.Fields("Empresa_nf").Value, RecordSetRps.Fields("Num_nf").Value)
            CarregarCodTributacaoNacional()

            CarregarCepObra()
            CarregarEnderecoObra()
            CarregarBairroObra()
            CarregarCodCIBImovel()
            CarregarChaveNFSe()
            CarregarCodigoNBS()
            CarregarFinalidadeEmissao()
            CarregarIndicadorConsumoFinal()
            CarregarIndicadorOperacao()
            CarregarTipoOperacao()
            CarregarIndicadorDestinatario()
            CarregarClassTribIBSCBS()
            CarregarClassTribIBSCBSRegular()
            CarregarSituacaoTribIBSCBS()
            CarregarSituacaoTribIBSCBSRegular()

        End Sub

        ''' <summary>
        ''' Loads the note's identifiers. Integer columns use -1 as the sentinel and text columns
        ''' use an empty String sentinel, which also tells ValidarValor which type to convert each
        ''' column to.
        ''' </summary>
        Private Sub CarregarChavesParaRPS()
            Dim valorObjeto As Object
            Dim valor As Object
            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Empresa_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.Empresa = valor
                Rps.EmpresaSpecified = True
            End If

            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.EmpresaEscr_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.EmpresaEscrituacao = valor
                Rps.EmpresaEscrituacaoSpecified = True
            End If

            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Num_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoControle = valor
                Rps.CodigoControleSpecified = True
            End If

            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.NumRPS_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.NumeroRPS = valor
                Rps.NumeroRPSSpecified = True
            End If
            ' Reassigning the sentinel to a String switches the conversion target for this column
            ' and the text columns that follow.
            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.NumNfAux_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.NumeroNFSe = valor
                Rps.NumeroNFSeSpecified = True
            End If

            ' No sentinel test here: NfEletronica is always specified, and a missing or
            ' unconvertible column yields False.
            valorObjeto = False
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.NfEletronica_nf, valorObjeto)
            Rps.NfEletronica = valor
            Rps.NfEletronicaSpecified = True

            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Status_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.Status = valor
                Rps.StatusSpecified = True
            End If

            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CodVerificacao_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoVerificacao = valor
                Rps.CodigoVerificacaoSpecified = True
            End If

        End Sub
        ''' <summary>
        ''' Text sentinel: a series that is missing or fails conversion leaves SerieSpecified unset.
        ''' </summary>
        Private Sub CarregarNumeroSerieRPS()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Serie_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.Serie = valor
                Rps.SerieSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Same text-sentinel pattern as the series. The value is copied into Rps.Tipo as
        ''' converted, without any mapping.
        ''' </summary>
        Private Sub CarregarTipoRPS()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tipo_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.Tipo = valor
                Rps.TipoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' DateTime.MinValue marks absence, so a missing date leaves DataEmissaoSpecified unset.
        ''' </summary>
        Private Sub CarregarDataEmisRPS()
            Dim valorObjeto As Object = DateTime.MinValue
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.DataEmis_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.DataEmissao = valor
                Rps.DataEmissaoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The number assigned by the municipality, kept apart from NumeroRPS, which comes from
        ''' NumRPS_nf.
        ''' </summary>
        Private Sub CarregarNumRPSPrefeitura()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.NumRPSPrefeitura_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.NumRPSPrefeitura = valor
                Rps.NumRPSPrefeituraSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Text sentinel. The nature of operation is stored exactly as it comes from the row.
        ''' </summary>
        Private Sub CarregarNaturezaOperacao()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.NaturezaOperacao_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.NaturezaOperacao = valor
                Rps.NaturezaOperacaoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' -1 marks absence, so a row value of -1 is likewise left unspecified.
        ''' </summary>
        Private Sub CarregarRegimeEspecialTributacao()
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.RegimeEspecialTributacao_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.RegimeEspecialTributacao = valor
                Rps.RegimeEspecialTributacaoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Reads the field directly instead of through ValidarValor. A DBNull makes
        ''' OptanteSimplesNacional False.
        ''' </summary>
        Private Sub CarregarOptanteSimplesNacional()
            If Not IsDBNull(RecordSetRps.Fields(MensagensNFSe.MensagensServicosNFSe.OptanteSimplesNacional_nfse.ToString).Value) Then
                Rps.OptanteSimplesNacional = RecordSetRps.Fields(MensagensNFSe.MensagensServicosNFSe.OptanteSimplesNacional_nfse.ToString).Value
            Else
                Rps.OptanteSimplesNacional = False
            End If

            ' TipoOptanteSimplesNacional receives the raw field value without the DBNull test
            ' above, and both Specified flags are set in every case.
            Rps.TipoOptanteSimplesNacional = RecordSetRps.Fields(MensagensNFSe.MensagensServicosNFSe.OptanteSimplesNacional_nfse.ToString).Value
            Rps.TipoOptanteSimplesNacionalSpecified = True
            Rps.OptanteSimplesNacionalSpecified = True
        End Sub

        ''' <summary>
        ''' Always specified. A missing or unconvertible value becomes False.
        ''' </summary>
        Private Sub CarregarIncetivadorCultural()
            Dim valorObjeto As Object = False
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.IncetivadorCultural_nfse, valorObjeto)
            Rps.IncetivadorCultural = valor
            Rps.IncetivadorCulturalSpecified = True
        End Sub

        ''' <summary>
        ''' The service code comes from CodFisc_nf and is stored as text.
        ''' </summary>
        Private Sub CarregarCodServico()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CodFisc_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodServico = valor
                Rps.CodServicoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Integer sentinel -1. A CNAE that cannot be converted to Integer is left unspecified.
        ''' </summary>
        Private Sub CarregarCNAE()
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CNAE_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CNAE = valor
                Rps.CNAESpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The municipal taxation code is stored as text, unlike the national one, which
        ''' CarregarCodTributacaoNacional fetches from GerNotaFiscal.
        ''' </summary>
        Private Sub CarregarCodTributacaoMunicipio()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CodTributacaoMunicipio_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodTributacaoMunicipio = valor
                Rps.CodTributacaoMunicipioSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Fetches the description through GerNotaFiscal using the Empresa and CodigoControle
        ''' loaded by CarregarChavesParaRPS, passing 2000 and False; the inline remark labels the
        ''' False as ApenasPrimeiraDescricao. Nothing is set when the returned text equals the empty
        ''' sentinel.
        ''' </summary>
        Private Sub CarregarDescricaoRPS()
            Dim gerNf As New GerNotaFiscal()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ""
            'Fazer o UNout do campo de descrição da Nota Fiscal quebrando linha pois a tag Discriminacao deve estar da seguinte forma <Discriminacao>nota\s\njuros</Discriminacao> como esta na documentação
            Dim valorDesc As Object = gerNf.BuscarDescricaoNotaFiscal(Rps.Empresa, Rps.CodigoControle, 2000, False)  ' ApenasPrimeiraDescricao
            If Not valorDesc = valorObjeto Then
                ' Only for this one prestador IBGE code is the text rebuilt character by
                ' character. Every other code stores the description unchanged.
                If Rps.PrestadorServicos.Endereco.CodigoIBGE = 5208707 Then
                    For Each caracter As Char In valorDesc
                        ' Carriage returns, caught by the Asc 13 test, are replaced by the four
                        ' characters \s\n, and a line feed falls to the Else branch and is copied
                        ' as is. Example: a, CR, LF, b becomes a, \, s, \, n, LF, b.
                        If caracter = vbCrLf OrElse Asc(caracter) = 13 Then
                            ' Output is capped at 2000 characters, and a marker is never split.
                            ' With 1997 characters already built, a carriage return would reach
                            ' 2001, so the loop stops and the text ends at 1997 characters.
                            If Len(valor) + 4 > 2000 Then Exit For
                            valor = valor & "\s\n"
                        Else
                            If Len(valor) + 1 > 2000 Then Exit For
                            valor = valor & caracter
                        End If
                    Next
                    Rps.DescricaoNota = valor
                Else
                    Rps.DescricaoNota = valorDesc
                End If

                Rps.DescricaoNotaSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The municipality where the service is provided goes through
        ''' NFUtilitarios.BuscaCodigoIBGEComDigito before being stored; -1 means absent.
        ''' </summary>
        Private Sub CarregarLocalPrestacaoServico()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Servico_CodIBGE_cid, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoIBGEServico = Util.BuscaCodigoIBGEComDigito(valor)
                Rps.CodigoIBGEServicoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Always specified. A missing or unconvertible value becomes False.
        ''' </summary>
        Private Sub CarregarPessoaExtrangeira()
            Dim valorObjeto As Object = False
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Estrangeiro_nf, valorObjeto)
            Rps.Extrangeiro = valor
            Rps.ExtrangeiroSpecified = True
        End Sub

        ''' <summary>
        ''' The CEI is zero-padded to 12 characters and split 2.3.5/2. "123456789012" gives
        ''' "12.345.67890/12", and "12345" is padded to "000000012345" and gives "00.000.00123/45".
        ''' For input longer than 12 characters, only the first 12 reach the output.
        ''' </summary>
        Private Sub CarregarCEIObra()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CEIObra_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                valor = valor.ToString.PadLeft(12, "0"c)
                valor = valor.ToString.Substring(0, 2) + "." + valor.ToString.Substring(2, 3) + "." + valor.ToString.Substring(5, 5) + "/" + valor.ToString.Substring(10, 2)
                Rps.CEIObraSpecified = True
                Rps.CEIObra = valor
            End If
        End Sub

        ''' <summary>
        ''' The ART code is kept as text exactly as read. Its Specified flag is set before the
        ''' value, which has no effect on the result.
        ''' </summary>
        Private Sub CarregarCodigoART()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CodigoART_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoARTSpecified = True
                Rps.CodigoART = valor
            End If
        End Sub

        ''' <summary>
        ''' The municipality's registration of the work is stored as text when present.
        ''' </summary>
        Private Sub CarregarMatriculaObraPrefeitura()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.MatriculaObraPrefeitura_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.MatriculaObraPrefeituraSpecified = True
                Rps.MatriculaObraPrefeitura = valor
            End If
        End Sub

        ''' <summary>
        ''' Service country code from Servico_CodNacao_cid, stored as text.
        ''' </summary>
        Private Sub CarregarCodigoPais()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Servico_CodNacao_cid, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoPaisSpecified = True
                Rps.CodigoPais = valor
            End If
        End Sub

        ''' <summary>
        ''' Three independent lookups: the service, prestador and tomador municipality codes. Each
        ''' party value also marks its address and the party itself as specified.
        ''' </summary>
        Private Sub CarregarCodigoMunicipio()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Servico_CodMunicipio_cid, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoMunicipioServicoSpecified = True
                Rps.CodigoMunicipioServico = valor
            End If
            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CodMunicipio_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.Endereco.CodigoMunicipioSpecified = True
                Rps.PrestadorServicos.Endereco.CodigoMunicipio = valor
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicosSpecified = True
            End If

            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CodMunicipio_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.Endereco.CodigoMunicipioSpecified = True
                Rps.TomadorServicos.Endereco.CodigoMunicipio = valor
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicosSpecified = True
            End If

        End Sub

        ''' <summary>
        ''' Same pattern as CarregarCodigoMunicipio, applied to the service, prestador and tomador
        ''' SIAF codes.
        ''' </summary>
        Private Sub CarregarCodigoSIAF()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Servico_CodSIAF_cid, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.CodigoSIAFServicoSpecified = True
                Rps.CodigoSIAFServico = valor
            End If
            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CodSIAF_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.Endereco.CodigoSIAFSpecified = True
                Rps.PrestadorServicos.Endereco.CodigoSIAF = valor
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicosSpecified = True
            End If

            valorObjeto = ""
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CodSIAF_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.Endereco.CodigoSIAFSpecified = True
                Rps.TomadorServicos.Endereco.CodigoSIAF = valor
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicosSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Taken from GerNotaFiscal by Empresa and CodigoControle rather than from the row, so it
        ''' depends on CarregarChavesParaRPS having run first.
        ''' </summary>
        Private Sub CarregarCodTributacaoNacional()
            Dim gerNf As New GerNotaFiscal
            Dim valorObjeto As Object = ""
            Dim valor As Object = gerNf.BuscarCodigoTributacaoNacionalNfse(Rps.Empresa, Rps.CodigoControle)
            If Not valor = valorObjeto Then
                Rps.CodTributacaoNacionalSpecified = True
                Rps.CodTributacaoNacional = valor
            End If
        End Sub

        ''' <summary>
        ''' SoNumeros strips non-digits after conversion, so a formatted key is stored as digits
        ''' only.
        ''' </summary>
        Private Sub CarregarChaveNFSe()
            Dim valorObjeto As Object = String.Empty
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ChaveNFSe_nfse, valorObjeto, True)
            If Not valor = valorObjeto Then
                Rps.ChaveNFSeSpecified = True
                Rps.ChaveNFSe = valor
            End If
        End Sub

        ''' <summary>
        ''' Digits only, like the key above. Any punctuation in the stored NBS code is dropped.
        ''' </summary>
        Private Sub CarregarCodigoNBS()
            Dim valorObjeto As Object = String.Empty
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CodigoNbs_nf, valorObjeto, True)
            If Not valor = valorObjeto Then
                Rps.CodNBSSpecified = True
                Rps.CodNBS = valor
            End If
        End Sub

        ''' <summary>
        ''' PrestadorServicosSpecified is set even when no code is found, so the prestador block is
        ''' always marked present.
        ''' </summary>
        Private Sub CarregarChavesPrestadorServicos()
            Dim valorObjeto As Object
            Dim valor As Object
            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CodPes_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.Codigo = valor
                Rps.PrestadorServicos.CodigoSpecified = True
            End If
            Rps.PrestadorServicosSpecified = True
        End Sub

        ''' <summary>
        ''' Fills the document when either a CNPJ/CPF text exists or the person type is 0 or 1; Or
        ''' evaluates both sides. A type of -1 (absent) with a document still enters and stores
        ''' TipoInsc -1, and a type 0 with no document text still enters.
        ''' StringHelpers.RetirarMascaraCnpjAlfanumerico removes the mask before storing.
        ''' </summary>
        Private Sub CarregarCNPJPrestador()
            Dim valorObjetoVazio As Object = ""
            Dim valorObjetoTipoPes As Object = -1
            Dim valorTipoPes As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_TipoPes_NfEnd, valorObjetoTipoPes)
            Dim valorCNPJ As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CNPJ_NfEnd, valorObjetoVazio)
            If Not valorCNPJ = valorObjetoVazio Or Not (valorTipoPes < 0 Or valorTipoPes > 1) Then
                Rps.PrestadorServicosSpecified = True
                Rps.PrestadorServicos.TipoInsc = valorTipoPes
                Rps.PrestadorServicos.TipoInscSpecified = True
                Rps.PrestadorServicos.CNPJCPF = StringHelpers.RetirarMascaraCnpjAlfanumerico(CStr(valorCNPJ))
                Rps.PrestadorServicos.CNPJCPFSpecified = True
            End If


        End Sub

        ''' <summary>
        ''' Only digits of the state registration are kept, because SoNumeros is True.
        ''' </summary>
        Private Sub CarregarInscrEstadualPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrEst_NfEnd, valorObjeto, True)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicosSpecified = True
                Rps.PrestadorServicos.IE = valor
                Rps.PrestadorServicos.IESpecified = True
            End If
        End Sub
        ''' <summary>
        ''' The municipal registration is stored as read, with no digit filtering, unlike the state
        ''' registration.
        ''' </summary>
        Private Sub CarregarInscrMunicipalPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_InscrMunic_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicosSpecified = True
                Rps.PrestadorServicos.InscrMunic = valor
                Rps.PrestadorServicos.InscrMunicSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The street text goes to Endereco.xy, and both the party's EnderecoSpecified and the
        ''' address's own EnderecoSpecified are set.
        ''' </summary>
        Private Sub CarregarEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_Endereco_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.xy = valor
                Rps.PrestadorServicos.Endereco.EnderecoSpecified = True
            End If
        End Sub

        Private Sub CarregarNumeroEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_NumEnd_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.Numero = valor
                Rps.PrestadorServicos.Endereco.NumeroSpecified = True
            End If
        End Sub

        Private Sub CarregarComplementoEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_Compl_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.Complemento = valor
                Rps.PrestadorServicos.Endereco.ComplementoSpecified = True
            End If
        End Sub

        Private Sub CarregarBairroEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_Bairro_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.Bairro = valor
                Rps.PrestadorServicos.Endereco.BairroSpecified = True
            End If
        End Sub
        Private Sub CarregarCidadeEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_Cidade_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.NomeCidade = valor
                Rps.PrestadorServicos.Endereco.NomeCidadeSpecified = True
            End If
        End Sub


        Private Sub CarregarCepEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CEP_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.CEP = valor
                Rps.PrestadorServicos.Endereco.CEPSpecified = True
            End If
        End Sub

        Private Sub CarregarUfEnderecoPrestador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_UF_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.UF = valor
                Rps.PrestadorServicos.Endereco.UFSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Uses the same BuscaCodigoIBGEComDigito conversion as the service location. The stored
        ''' code is what CarregarDescricaoRPS later tests.
        ''' </summary>
        Private Sub CarregarCodigoIBGEEnderecoPrestador()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CodIBGE_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.CodigoIBGE = Util.BuscaCodigoIBGEComDigito(valor)
                Rps.PrestadorServicos.Endereco.CodigoIBGESpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The country code is copied as text, without conversion.
        ''' </summary>
        Private Sub CarregarCodigoNacaoEnderecoPrestador()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Prestador_CodNacao_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.PrestadorServicos.EnderecoSpecified = True
                Rps.PrestadorServicos.Endereco.CodigoPais = valor
                Rps.PrestadorServicos.Endereco.CodigoPaisSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The tomador block is always marked present, whatever the code read.
        ''' </summary>
        Private Sub CarregarChavesTomadorServicos()
            Dim valorObjeto As Object
            Dim valor As Object
            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CodPes_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.Codigo = valor
                Rps.TomadorServicos.CodigoSpecified = True
            End If
            Rps.TomadorServicosSpecified = True
        End Sub

        ''' <summary>
        ''' The tomador name comes from Tomador_Nome_pes and is stored when present.
        ''' </summary>
        Private Sub CarregarRazaoSocialTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Nome_pes, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicosSpecified = True
                Rps.TomadorServicos.Nome = valor
                Rps.TomadorServicos.NomeSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Same rule as CarregarCNPJPrestador, but the names are swapped: valorTipoPes holds the -1
        ''' sentinel and valorObjetoTipoPes holds the value read.
        ''' </summary>
        Private Sub CarregarCNPJTomador()
            Dim valorObjetoVazio As Object = ""
            Dim valorTipoPes As Object = -1
            Dim valorObjetoTipoPes As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_TipoPes_NfEnd, valorTipoPes)
            Dim valorCNPJ As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CNPJ_NfEnd, valorObjetoVazio)
            If Not valorCNPJ = valorObjetoVazio Or Not (valorObjetoTipoPes < 0 Or valorObjetoTipoPes > 1) Then
                Rps.TomadorServicosSpecified = True
                Rps.TomadorServicos.TipoInsc = valorObjetoTipoPes
                Rps.TomadorServicos.TipoInscSpecified = True
                Rps.TomadorServicos.CNPJCPF = StringHelpers.RetirarMascaraCnpjAlfanumerico(CStr(valorCNPJ))
                Rps.TomadorServicos.CNPJCPFSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The intermediary block is marked present even for rows with no intermediary code.
        ''' </summary>
        Private Sub CarregarChavesIntermediarioServicos()
            Dim valorObjeto As Object
            Dim valor As Object
            valorObjeto = -1
            valor = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_CodPes_nf, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.Codigo = valor
                Rps.IntermediarioServicos.CodigoSpecified = True
            End If
            Rps.IntermediarioServicosSpecified = True
        End Sub

        ''' <summary>
        ''' Same document rule as the prestador: either a document text or a person type of 0 or 1
        ''' is enough to fill it.
        ''' </summary>
        Private Sub CarregarCNPJIntermediario()
            Dim valorObjetoVazio As Object = ""
            Dim valorObjetoTipoPes As Object = -1
            Dim valorTipoPes As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_TipoPes_NfEnd, valorObjetoTipoPes)
            Dim valorCNPJ As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_CNPJ_NfEnd, valorObjetoVazio)


            If Not valorCNPJ = valorObjetoVazio Or Not (valorTipoPes < 0 Or valorTipoPes > 1) Then
                Rps.IntermediarioServicosSpecified = True
                Rps.IntermediarioServicos.TipoInsc = valorTipoPes
                Rps.IntermediarioServicos.TipoInscSpecified = True
                Rps.IntermediarioServicos.CNPJCPF = StringHelpers.RetirarMascaraCnpjAlfanumerico(CStr(valorCNPJ))
                Rps.IntermediarioServicos.CNPJCPFSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The intermediary name is stored when present. It also marks the intermediary block,
        ''' which CarregarChavesIntermediarioServicos already did.
        ''' </summary>
        Private Sub CarregarNomeIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_Nome_pes, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicosSpecified = True
                Rps.IntermediarioServicos.Nome = valor
                Rps.IntermediarioServicos.NomeSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Only digits of the tomador's state registration are kept.
        ''' </summary>
        Private Sub CarregarInscrEstadualTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_InscrEst_NfEnd, valorObjeto, True)
            If Not valor = valorObjeto Then
                Rps.TomadorServicosSpecified = True
                Rps.TomadorServicos.IE = valor
                Rps.TomadorServicos.IESpecified = True
            End If
        End Sub

        Private Sub CarregarInscrMunicipalTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_InscrMunic_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicosSpecified = True
                Rps.TomadorServicos.InscrMunic = valor
                Rps.TomadorServicos.InscrMunicSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Street text goes to Endereco.xy, as for the prestador.
        ''' </summary>
        Private Sub CarregarEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Endereco_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.xy = valor
                Rps.TomadorServicos.Endereco.EnderecoSpecified = True
            End If

        End Sub

        Private Sub CarregarNumeroEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_NumEnd_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.Numero = valor
                Rps.TomadorServicos.Endereco.NumeroSpecified = True
            End If
        End Sub

        Private Sub CarregarComplementoEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Compl_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.Complemento = valor
                Rps.TomadorServicos.Endereco.ComplementoSpecified = True
            End If
        End Sub

        Private Sub CarregarBairroEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Bairro_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.Bairro = valor
                Rps.TomadorServicos.Endereco.BairroSpecified = True
            End If
        End Sub

        Private Sub CarregarCidadeEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Cidade_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.NomeCidade = valor
                Rps.TomadorServicos.Endereco.NomeCidadeSpecified = True
            End If
        End Sub

        Private Sub CarregarCepEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CEP_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.CEP = valor
                Rps.TomadorServicos.Endereco.CEPSpecified = True
            End If
        End Sub

        Private Sub CarregarUfEnderecoTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_UF_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.UF = valor
                Rps.TomadorServicos.Endereco.UFSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Same IBGE conversion as for the prestador; -1 marks absence.
        ''' </summary>
        Private Sub CarregarCodigoIBGEEnderecoTomador()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CodIBGE_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.CodigoIBGE = Util.BuscaCodigoIBGEComDigito(valor)
                Rps.TomadorServicos.Endereco.CodigoIBGESpecified = True
            End If
        End Sub

        Private Sub CarregarCodigoNacaoEnderecoTomador()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_CodNacao_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.TomadorServicos.EnderecoSpecified = True
                Rps.TomadorServicos.Endereco.CodigoPais = valor
                Rps.TomadorServicos.Endereco.CodigoPaisSpecified = True
            End If
        End Sub

        Private Sub CarregarEmailTomador()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Email_pes, valorObjeto)
            If Not valor = valorObjeto Then
                Dim listaEmail() As String = CStr(valor).Split(";"c)
                If listaEmail.Length > 0 Then valor = listaEmail(0)
                Rps.TomadorServicosSpecified = True
                Rps.TomadorServicos.Email = valor
                Rps.TomadorServicos.EmailSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Both parts are digits only and trimmed. The phone is stored as DDD followed by the
        ''' number only when the number is present and the combined length is 7 to 10. Example: DDD
        ''' "62" with "32123456" gives 10 digits and stores "6232123456"; with "987654321" the total
        ''' is 11 and nothing is set.
        ''' </summary>
        Private Sub CarregarTelefoneTomador()
            Dim valorObjeto As Object = ""
            Dim valorDDD As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Ddd_tel, valorObjeto, True)
            Dim valorTelefone As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Tomador_Fone_tel, valorObjeto, True)
            valorTelefone = valorTelefone.ToString.Trim
            valorDDD = valorDDD.ToString.Trim
            Dim tamanhoTelefone As Integer = valorDDD.ToString.Length + valorTelefone.ToString.Length
            If Not valorTelefone = valorObjeto And tamanhoTelefone <= 10 And tamanhoTelefone >= 7 Then
                Rps.TomadorServicosSpecified = True
                Rps.TomadorServicos.Telefone = valorDDD & valorTelefone
                Rps.TomadorServicos.TelefoneSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The ISS rate does not depend on any deduction flag. It is stored whenever present.
        ''' </summary>
        Private Sub CarregarAliquotaISS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.PorcISS_nfts, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorAliquotaISS = valor
                Rps.Valores.ValorAliquotaISSSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' DeduzirPIS is read from Rps.Valores, so this relies on CarregarValorPIS having run. The
        ''' rate is also kept in the national environment or when the constructor asked for
        ''' PIS/COFINS without retention.
        ''' </summary>
        Private Sub CarregarAliquotaPIS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.PorcPIS_nfts, valorObjeto)
            If Not valor = valorObjeto And (Rps.Valores.DeduzirPIS OrElse NFSeNacionalValue OrElse CarregarPISCOFINSMesmoSemRetencaoValue) Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorAliquotaPIS = valor
                Rps.Valores.ValorAliquotaPISSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Same conditions as the PIS rate, using the DeduzirCOFINS flag stored by
        ''' CarregarValorCOFINS.
        ''' </summary>
        Private Sub CarregarAliquotaCOFINS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.PorcCOFINS_nfts, valorObjeto)
            If Not valor = valorObjeto And (Rps.Valores.DeduzirCOFINS OrElse NFSeNacionalValue OrElse CarregarPISCOFINSMesmoSemRetencaoValue) Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorAliquotaCOFINS = valor
                Rps.Valores.ValorAliquotaCOFINSSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Loaded only when IRRF is deducted, according to the flag stored by CarregarValorIRRF. No
        ''' environment or constructor override applies.
        ''' </summary>
        Private Sub CarregarAliquotaIRRF()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.PorcIRRF_nfts, valorObjeto)
            If Not valor = valorObjeto And Rps.Valores.DeduzirIRRF Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorAliquotaIRRF = valor
                Rps.Valores.valorAliquotaIRRFSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Loaded only when CarregarValorINSS stored DeduzirINSS as True.
        ''' </summary>
        Private Sub CarregarAliquotaINSS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.PorcINSS_nfts, valorObjeto)
            If Not valor = valorObjeto And Rps.Valores.DeduzirINSS Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorAliquotaINSS = valor
                Rps.Valores.ValorAliquotaINSSSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Loaded only when CarregarValorCSSL stored DeduzirCSSL as True.
        ''' </summary>
        Private Sub CarregarAliquotaCSSL()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.PorcCSSL_nfts, valorObjeto)
            If Not valor = valorObjeto And Rps.Valores.DeduzirCSSL Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorAliquotaCSSL = valor
                Rps.Valores.ValorAliquotaCSSLSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Feeds BaseCalculo, ValorLiquidoNfse and the ISS base deduction computed later.
        ''' </summary>
        Private Sub CarregarValorTotalServicos()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValTotServ_nfts, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.ValoresSpecified = True
                Rps.Valores.TotalServicos = valor
                Rps.Valores.TotalServicosSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Other deductions, subtracted later from TotalServicos to form BaseCalculo.
        ''' </summary>
        Private Sub CarregarValorDeducoes()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValOutrasDed_nfts, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorDeducoes = valor
                Rps.Valores.ValorDeducoesSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The PIS amount and its base are stored together, and only when both are present and PIS
        ''' is deducted, the environment is national, or the constructor flag is on. AndAlso skips
        ''' the remaining tests once one fails. The base goes to ValorBasePISCOFINS, which COFINS
        ''' shares. Deduzir converts to Boolean, with False as the default.
        ''' </summary>
        Private Sub CarregarValorPIS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valorDeduzir As Boolean = False
            Dim Deduzir As Object
            Dim valorBase As Decimal = Decimal.MinusOne
            Dim Base As Object
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValPIS_nfts, valorObjeto)
            Base = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValBaseCalculoPIS_nfts, valorBase)
            Deduzir = ValidarValor("DeduzirNfPIS_nfts", valorDeduzir)
            If Not valor = valorObjeto AndAlso (Deduzir OrElse NFSeNacionalValue OrElse CarregarPISCOFINSMesmoSemRetencaoValue) AndAlso Not Base = valorBase Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorPis = valor
                Rps.Valores.ValorPisSpecified = True
                Rps.Valores.ValorBasePISCOFINS = Base
                Rps.Valores.ValorBasePISCOFINSSpecified = True
            End If
            ' Stored in every case, even when the amount was not, because CarregarAliquotaPIS
            ' reads it afterwards.
            Rps.Valores.DeduzirPISSpecified = True
            Rps.Valores.DeduzirPIS = Deduzir
        End Sub

        ''' <summary>
        ''' Same rule as PIS, without the base check. This step never writes ValorBasePISCOFINS.
        ''' </summary>
        Private Sub CarregarValorCOFINS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valorDeduzir As Boolean = False
            Dim Deduzir As Object
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValCOFINS_nfts, valorObjeto)
            Deduzir = ValidarValor("DeduzirNfCOFINS_nfts", valorDeduzir)
            If Not valor = valorObjeto AndAlso (Deduzir OrElse NFSeNacionalValue OrElse CarregarPISCOFINSMesmoSemRetencaoValue) Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorCofins = valor
                Rps.Valores.ValorCofinsSpecified = True
            End If
            ' Stored unconditionally for CarregarAliquotaCOFINS.
            Rps.Valores.DeduzirCOFINSSpecified = True
            Rps.Valores.DeduzirCOFINS = Deduzir
        End Sub

        ''' <summary>
        ''' INSS, IRRF and CSLL amounts are kept only when their own Deduzir column is True. No
        ''' environment or constructor override applies to them.
        ''' </summary>
        Private Sub CarregarValorINSS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valorDeduzir As Boolean = False
            Dim Deduzir As Object
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValINSS_nfts, valorObjeto)
            Deduzir = ValidarValor("DeduzirNfINSS_nfts", valorDeduzir)
            If Not valor = valorObjeto AndAlso Deduzir Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorInss = valor
                Rps.Valores.ValorInssSpecified = True
            End If
            Rps.Valores.DeduzirINSSSpecified = True
            Rps.Valores.DeduzirINSS = Deduzir
        End Sub

        Private Sub CarregarValorIRRF()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valorDeduzir As Boolean = False
            Dim Deduzir As Object
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValIRRF_nfts, valorObjeto)
            Deduzir = ValidarValor("DeduzirNfIRRF_nfts", valorDeduzir)
            If Not valor = valorObjeto AndAlso Deduzir Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorIr = valor
                Rps.Valores.ValorIrSpecified = True
            End If
            Rps.Valores.DeduzirIRRFSpecified = True
            Rps.Valores.DeduzirIRRF = Deduzir
        End Sub

        Private Sub CarregarValorCSSL()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valorDeduzir As Boolean = False
            Dim Deduzir As Object
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValCSSL_nfts, valorObjeto)
            Deduzir = ValidarValor("DeduzirNfCSSL_nfts", valorDeduzir)
            If Not valor = valorObjeto AndAlso Deduzir Then
                Rps.ValoresSpecified = True
                Rps.Valores.ValorCsll = valor
                Rps.Valores.ValorCsllSpecified = True
            End If
            Rps.Valores.DeduzirCSSLSpecified = True
            Rps.Valores.DeduzirCSSL = Deduzir
        End Sub

        ''' <summary>
        ''' ValorIss is stored whenever present, deducted or not. ISS counts as retained only when
        ''' DeduzirNfISS_nfts is True, and then ValorIssRetido receives the same amount.
        ''' IssRetidoSpecified is set for any present value, while IssRetido is only ever assigned
        ''' True.
        ''' </summary>
        Private Sub CarregarValorISS()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valorDeduzir As Boolean = False
            Dim Deduzir As Object
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValISS_nfts, valorObjeto)
            Deduzir = ValidarValor(MensagensNFSe.MensagensServicosNFSe.DeduzirNfISS_nfts, valorDeduzir)
            If Not valor = valorObjeto Then
                Rps.ValoresSpecified = True
                Rps.Valores.IssRetidoSpecified = True
                Rps.Valores.ValorIss = valor
                Rps.Valores.ValorIssSpecified = True
                If Deduzir Then
                    Rps.Valores.IssRetido = True
                    Rps.Valores.ValorIssRetido = valor
                    Rps.Valores.ValorIssRetidoSpecified = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' The discount is subtracted in both BaseCalculo and ValorLiquidoNfse.
        ''' </summary>
        Private Sub CarregarValorDescontoIncondicionado()
            Dim valorObjeto As Object = Decimal.MinusOne
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ValDesconto_nfts, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.ValoresSpecified = True
                Rps.Valores.DescontoIncondicionado = valor
                Rps.Valores.DescontoIncondicionadoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Computes values from what earlier steps loaded. Amounts that were never loaded keep
        ''' whatever value the Valores object already holds.
        ''' </summary>
        Private Sub CarregarValoresRPSGeral()
            'Valor Base de Calculo
            With Rps.Valores
                .OutrasRetencoes = 0D
                ' Example: total 1000.00, deductions 100.00 and unconditional discount 50.00 give
                ' a base of 850.00.
                .BaseCalculo = .TotalServicos - .ValorDeducoes - .DescontoIncondicionado
                .BaseCalculoSpecified = True

                ' Only retained ISS is subtracted, not ValorIss. Example: total 1000.00, PIS 6.50,
                ' COFINS 30.00, IR 15.00, CSLL 10.00, retained ISS 50.00, no INSS and no discount
                ' give 888.50. PIS and COFINS count here whenever their steps stored them, which
                ' includes the national and constructor-flag cases.
                .ValorLiquidoNfse = .TotalServicos - .ValorPis - .ValorCofins - .ValorInss - .ValorIr - .ValorCsll - .OutrasRetencoes - .ValorIssRetido - .DescontoIncondicionado
                ' A zero or negative net leaves ValorLiquidoNfse unspecified.
                .ValorLiquidoNfseSpecified = IIf(.ValorLiquidoNfse > 0D, True, False)
            End With
        End Sub

        Private Sub CarregarValorDeducaoISS()
            Dim valorBaseCalculoISS As Double = 0D
            ' The Double sentinel 0 makes ValidarValor convert to Double, so a missing ISS base
            ' reads as 0.
            Dim BCISS As Double = MetodosGerais.Dbl(ValidarValor("ValBaseCalculoISS_nfts", valorBaseCalculoISS))
            ' Applies only in the national environment, and only when the ISS base differs from
            ' TotalServicos. The difference is rounded to 2 places: total 1000.00 with base 800.00
            ' gives 200.00, and a missing base with total 1000.00 gives 1000.00.
            If NFSeNacionalValue AndAlso Not Rps.Valores.TotalServicos = BCISS Then
                Rps.Valores.ValorDeducaoBaseISSSpecified = True
                Rps.Valores.ValorDeducaoBaseISS = MetodosGerais.ArredN(Rps.Valores.TotalServicos - BCISS, 2)
            End If
        End Sub

        Private Function CarregarAmbienteEmissaoNacionalNFSe() As Boolean
            Dim ambienteEmissao As Byte = 0
            Dim val As Boolean = False

            ' The Byte sentinel makes the column convert to Byte, and the result is compared with
            ' GerNotaFiscal.AmbienteEmissaoNFSe.Nacional. A missing or unconvertible column yields
            ' False.
            val = (ValidarValor("AmbienteEmissao_nfse", ambienteEmissao) = GerNotaFiscal.AmbienteEmissaoNFSe.Nacional)
            Rps.AmbienteEmissaoNacionalSpecified = True
            Rps.AmbienteEmissaoNacional = val

            Return val
        End Function

        ''' <summary>
        ''' Both keys must be present; And evaluates both reads.
        ''' </summary>
        Private Sub CarregarNotaSubstituta()
            Dim valorObjetoEmpresa As Object = -1
            Dim valorObjetoNumNota As Object = -1
            Dim EmpresaNFSub As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.EmpresaNfSub_nfse, valorObjetoEmpresa)
            Dim NumNotaNFSub As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.NumNfSub_nfse, valorObjetoNumNota)
            If Not EmpresaNFSub = valorObjetoEmpresa And Not NumNotaNFSub = valorObjetoNumNota Then
                Dim gerNFSub As New GerNotaFiscal()

                ' The substituted note is loaded with GerNotaFiscal.ConsultarNotaFiscal and
                ' wrapped in a new instance with default options, so its description is loaded and
                ' this instance's PIS/COFINS flag is not passed on. If that note names a
                ' substituted note of its own, the chain continues.
                Dim NFSub As New NotaFiscal(gerNFSub.ConsultarNotaFiscal(EmpresaNFSub, NumNotaNFSub, -1))
                RpsValue.NotaFiscalSubstitutaSpecified = True
                RpsValue.NotaFiscalSubstituta = NFSub.Rps
            End If
        End Sub

        ''' <summary>
        ''' Reads the items through GerNotaFiscal.BuscarItensNotaFiscal and adds one ItensNotaFiscal
        ''' per row, even when every column of that row is missing. Numeric fields are copied only
        ''' when not Nothing, not DBNull and numeric, and the description only when it is non-empty.
        ''' </summary>
        Private Sub CarregarItensNotaFiscal(EmpresaNf As Integer, NumNf As Integer)
            Dim gerNF As New GerNotaFiscal

            Dim recordset As UAUADODB.Recordset
            Dim objItensNf As Talledex.ItensNotaFiscal
            Dim objetoVerif As Object

            Dim STPis As String = ""

            Try
                recordset = gerNF.BuscarItensNotaFiscal(EmpresaNf, NumNf)
                While recordset.EOF = False
                    objItensNf = New Talledex.ItensNotaFiscal
                    ' STPis comes from the first row whose STPis_inf yields non-empty text. Once
                    ' set, later rows are not consulted.
                    If String.IsNullOrEmpty(STPis) Then
                        STPis = recordset.Fields("STPis_inf").Value + ""
                    End If
                    objetoVerif = recordset.Fields("Num_inf").Value
                    If objetoVerif IsNot Nothing AndAlso Not IsDBNull(objetoVerif) AndAlso IsNumeric(objetoVerif) Then
                        objItensNf.CodigoControle = objetoVerif
                        objItensNf.CodigoControleSpecified = True
                    End If


                    objetoVerif = recordset.Fields("DescrServ_inf").Value
                    If objetoVerif IsNot Nothing AndAlso Not IsDBNull(objetoVerif) AndAlso Not String.IsNullOrEmpty(objetoVerif) Then
                        objItensNf.DescricaoItem = objetoVerif
                        objItensNf.DescricaoItemSpecified = True
                    End If

                    objetoVerif = recordset.Fields("Qtde_inf").Value
                    If objetoVerif IsNot Nothing AndAlso Not IsDBNull(objetoVerif) AndAlso IsNumeric(objetoVerif) Then
                        objItensNf.Quantidade = objetoVerif
                        objItensNf.QuantidadeSpecified = True
                    End If

                    objetoVerif = recordset.Fields("ValUnit_inf").Value
                    If objetoVerif IsNot Nothing AndAlso Not IsDBNull(objetoVerif) AndAlso IsNumeric(objetoVerif) Then
                        objItensNf.ValorUnitario = objetoVerif
                        objItensNf.ValorUnitarioSpecified = True
                    End If

                    objetoVerif = recordset.Fields("ValTotServ_inf").Value
                    If objetoVerif IsNot Nothing AndAlso Not IsDBNull(objetoVerif) AndAlso IsNumeric(objetoVerif) Then
                        objItensNf.ValorTotal = objetoVerif
                        objItensNf.ValorTotalSpecified = True
                    End If


                    objetoVerif = recordset.Fields("CalcImposto_inf").Value
                    ' Byte.Parse throws on non-numeric content, which leaves the loop. A zero
                    ' leaves CalculaImposto unspecified.
                    If objetoVerif IsNot Nothing AndAlso Not IsDBNull(objetoVerif) AndAlso Byte.Parse(objetoVerif) <> 0 Then
                        objItensNf.CalculaImposto = objetoVerif
                        objItensNf.CalculaImpostoSpecified = True
                    End If
                    RpsValue.ItensRpsSpecified = True
                    ' ItensRpsSpecified is only set inside the loop, so a note with no item rows
                    ' keeps it unset.
                    RpsValue.ItensRps.Add(objItensNf)
                    recordset.MoveNext()
                End While
                ' The situation is marked specified only when some row supplied one.
                Rps.Valores.SituacaoTributariaPISCOFINS = STPis
                RpsValue.Valores.SituacaoTributariaPISCOFINSSpecified = Not String.IsNullOrEmpty(STPis)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The work address goes to Rps.EnderecoObra, with the street text in xy as for the
        ''' parties.
        ''' </summary>
        Private Sub CarregarEnderecoObra()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Obra_Endereco_Obr, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.EnderecoObraSpecified = True
                Rps.EnderecoObra.xy = valor
                Rps.EnderecoObra.EnderecoSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The work district is stored when present and also marks EnderecoObra as specified.
        ''' </summary>
        Private Sub CarregarBairroObra()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Obra_Bairro_Obr, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.EnderecoObraSpecified = True
                Rps.EnderecoObra.Bairro = valor
                Rps.EnderecoObra.BairroSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' The work CEP is stored as text, exactly as read.
        ''' </summary>
        Private Sub CarregarCepObra()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Obra_CEP_Obr, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.EnderecoObraSpecified = True
                Rps.EnderecoObra.CEP = valor
                Rps.EnderecoObra.CEPSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Always a fixed string of eight '0' characters, independent of the row.
        ''' </summary>
        Private Sub CarregarCodCIBImovel()
            Rps.CodCIBImovelSpecified = True
            Rps.CodCIBImovel = String.Empty.PadLeft(8, "0"c)
        End Sub

        ''' <summary>
        ''' A fixed value, not read from the row. It also marks the IbsCbs block as specified.
        ''' </summary>
        Private Sub CarregarFinalidadeEmissao()
            Rps.IbsCbsSpecified = True
            Rps.IbsCbs.FinalidadeEmissaoNFSeSpecified = True
            Rps.IbsCbs.FinalidadeEmissaoNFSe = 0
        End Sub

        ''' <summary>
        ''' Always specified. A missing or unconvertible value becomes False.
        ''' </summary>
        Private Sub CarregarIndicadorConsumoFinal()
            Dim valorObjeto As Object = False
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ConsumidorFinal_nf, valorObjeto)
            Rps.IbsCbsSpecified = True
            Rps.IbsCbs.IndConsumoFinalSpecified = True
            Rps.IbsCbs.IndConsumoFinal = valor
        End Sub

        ''' <summary>
        ''' A fixed value of 0, independent of the row.
        ''' </summary>
        Private Sub CarregarIndicadorDestinatario()
            Rps.IbsCbsSpecified = True
            Rps.IbsCbs.IndDestinatarioSpecified = True
            Rps.IbsCbs.IndDestinatario = 0
        End Sub

        ''' <summary>
        ''' Each IBS/CBS field read from the row also marks IbsCbsSpecified when present.
        ''' </summary>
        Private Sub CarregarClassTribIBSCBS()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ClassTribCBS_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IbsCbsSpecified = True
                Rps.IbsCbs.CodClassTribSpecified = True
                Rps.IbsCbs.CodClassTrib = valor
            End If

        End Sub

        ''' <summary>
        ''' The situation code is stored as text when present.
        ''' </summary>
        Private Sub CarregarSituacaoTribIBSCBS()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.STCBS_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IbsCbsSpecified = True
                Rps.IbsCbs.CodSituacaoTribSpecified = True
                Rps.IbsCbs.CodSituacaoTrib = valor
            End If

        End Sub

        ''' <summary>
        ''' The regular-regime variant reads ClassTribCBSReg_nfse into CodClassTribRegular.
        ''' </summary>
        Private Sub CarregarClassTribIBSCBSRegular()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.ClassTribCBSReg_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IbsCbsSpecified = True
                Rps.IbsCbs.CodClassTribRegularSpecified = True
                Rps.IbsCbs.CodClassTribRegular = valor
            End If

        End Sub
        ''' <summary>
        ''' The regular-regime situation code is stored alongside the one loaded above.
        ''' </summary>
        Private Sub CarregarSituacaoTribIBSCBSRegular()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.STCBSReg_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IbsCbsSpecified = True
                Rps.IbsCbs.CodSituacaoTribRegularSpecified = True
                Rps.IbsCbs.CodSituacaoTribRegular = valor
            End If

        End Sub

        ''' <summary>
        ''' CodigoTiop_nfse is read as text into IndOperacao.
        ''' </summary>
        Private Sub CarregarIndicadorOperacao()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.CodigoTiop_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IbsCbsSpecified = True
                Rps.IbsCbs.IndOperacaoSpecified = True
                Rps.IbsCbs.IndOperacao = valor
            End If

        End Sub

        ''' <summary>
        ''' Integer sentinel -1, so a stored -1 also leaves TipoOperacao unspecified.
        ''' </summary>
        Private Sub CarregarTipoOperacao()
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.TipoOperacao_nfse, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IbsCbsSpecified = True
                Rps.IbsCbs.TipoOperacaoSpecified = True
                Rps.IbsCbs.TipoOperacao = valor
            End If

        End Sub

        ''' <summary>
        ''' The intermediary address steps mirror those of the prestador and tomador. Each one marks
        ''' the intermediary's EnderecoSpecified.
        ''' </summary>
        Private Sub CarregarEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_Endereco_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.xy = valor
                Rps.IntermediarioServicos.Endereco.EnderecoSpecified = True
            End If
        End Sub

        Private Sub CarregarNumeroEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_NumEnd_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.Numero = valor
                Rps.IntermediarioServicos.Endereco.NumeroSpecified = True
            End If
        End Sub

        Private Sub CarregarComplementoEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_Compl_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.Complemento = valor
                Rps.IntermediarioServicos.Endereco.ComplementoSpecified = True
            End If
        End Sub

        Private Sub CarregarBairroEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_Bairro_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.Bairro = valor
                Rps.IntermediarioServicos.Endereco.BairroSpecified = True
            End If
        End Sub
        Private Sub CarregarCidadeEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_Cidade_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.NomeCidade = valor
                Rps.IntermediarioServicos.Endereco.NomeCidadeSpecified = True
            End If
        End Sub


        Private Sub CarregarCepEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_CEP_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.CEP = valor
                Rps.IntermediarioServicos.Endereco.CEPSpecified = True
            End If
        End Sub

        Private Sub CarregarUfEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_UF_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.UF = valor
                Rps.IntermediarioServicos.Endereco.UFSpecified = True
            End If
        End Sub

        ''' <summary>
        ''' Same IBGE conversion as for the other parties; -1 marks absence.
        ''' </summary>
        Private Sub CarregarCodigoIBGEEnderecoIntermediario()
            Dim Util As New Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios
            Dim valorObjeto As Object = -1
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_CodIBGE_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.CodigoIBGE = Util.BuscaCodigoIBGEComDigito(valor)
                Rps.IntermediarioServicos.Endereco.CodigoIBGESpecified = True
            End If
        End Sub
        ''' <summary>
        ''' The country code is copied as text, without conversion.
        ''' </summary>
        Private Sub CarregarCodigoNacaoEnderecoIntermediario()
            Dim valorObjeto As Object = ""
            Dim valor As Object = ValidarValor(MensagensNFSe.MensagensServicosNFSe.Intermediario_CodNacao_NfEnd, valorObjeto)
            If Not valor = valorObjeto Then
                Rps.IntermediarioServicos.EnderecoSpecified = True
                Rps.IntermediarioServicos.Endereco.CodigoPais = valor
                Rps.IntermediarioServicos.Endereco.CodigoPaisSpecified = True
            End If
        End Sub
    End Class
End Namespace
