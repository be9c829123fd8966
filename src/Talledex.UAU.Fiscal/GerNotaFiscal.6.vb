' Builds and runs one dynamic query that returns the service invoices linked to a given RPS batch
' through their send records. For each invoice it returns header fields, electronic-service data,
' service totals and withholdings, provider, taker and intermediary addresses, the taker's first
' phone, the company, the service code and the construction site. The query object of a
' NotasFiscais repository collects result expressions first, then joins, then a where filter, and
' Load runs it all at once. The three address blocks come from SQL text built by
' MontaEnderecoNFSaida and joined as derived tables. When TipoCidadeExterna is not -1, extra
' columns and a CidadeDePara subquery add external city codes under one shared condition.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Interfaces.EventArgs
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.Repositorio.Extensions
Imports Talledex.UAU.Fiscal.ServicoNota

Partial Public Class GerNotaFiscal

    ''' <summary>
    ''' Num_nflt filters on NotaFiscalLoteRPSNfse.Num_nflt. The default TipoCidadeExterna of -1
    ''' leaves out every external city column and the CidadeDePara join. Any other value is passed
    ''' to MontaEnderecoNFSaida and also used as the Tipo_Ciddp filter. Inner joins drop an invoice
    ''' that lacks any of these: a send record, a totals row, a provider address, a taker address or
    ''' a company row.
    ''' </summary>
    Public Function ConsultarNotaFiscalPorLoteRPS(Num_nflt As Integer, Optional TipoCidadeExterna As Integer = -1) As UAUADODB.Recordset

        ' NotasFiscais owns the whole query and its result. CidadeDePara is only used to generate
        ' SQL text for a subquery, and only when TipoCidadeExterna is not -1.
        Dim NotasFiscais As New Repositorio.NotasFiscais()
        Dim CidadeDePara As New CidadeDePara()

        Try
            ' Result expressions are raw text qualified by join aliases. Every alias used here
            ' must match a name given to Joins.Add further down, or the generated SQL will
            ' reference an unknown table. Both lot tables are reached through
            ' NotaFiscalEnvio.NumNflt_nfev rather than through a NotasFiscais column.
            NotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSNfse.Num_nflt", "Num_nflt")
            NotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSNfse.TipoEnvio_nflt", "TipoEnvio_nflt")
            NotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSNfse.DataCad_nflt", "DataCad_nflt")
            NotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSRet.NumProtocoloRec_nflr", "NumProtocoloRec_nflr")
            NotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSRet.SituacaoLote_nflr", "SituacaoLote_nflr")
            NotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSRet.NumLote_nflr", "NumLote_nflr")
            ' AddResultColumn takes columns of the base NotasFiscais table, so these need no alias
            ' or join.
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Empresa_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Serie_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Tipo_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Status_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.DataEmis_nf) 'Não traz?
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.ValorTotNota_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Especie_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Obs_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.CodFisc_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.EmpresaEscr_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Num_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumNfAux_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NfEletronica_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.CNAE_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumRPS_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Estrangeiro_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.PracaPgto_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumCid_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumRPSPrefeitura_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.IndPag_nf)

            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.DataSaiEnt_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.DescrMeioPagamento_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.CodigoNbs_nf)
            NotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.ConsumidorFinal_nf)

            '**Trazer a NotaFiscalServElet
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodVerificacao_nfse", "CodVerificacao_nfse")
            ' NotaFiscalServElet is a left outer join, so every column in this block is null for
            ' an invoice with no row there, and the row is still returned.
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.NaturezaOperacao_nfse", "NaturezaOperacao_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.RegimeEspecialTributacao_nfse", "RegimeEspecialTributacao_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.OptanteSimplesNacional_nfse", "OptanteSimplesNacional_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.IncetivadorCultural_nfse", "IncetivadorCultural_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodTributacaoMunicipio_nfse", "CodTributacaoMunicipio_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.EmpresaNfSub_nfse", "EmpresaNfSub_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.NumNfSub_nfse", "NumNfSub_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CEIObra_nfse", "CEIObra_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodigoART_nfse", "CodigoART_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.NumGuia_nfse", "NumGuia_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.DataQuitacaoGuia_nfse", "DataQuitacaoGuia_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.MatriculaObraPrefeitura_nfse", "MatriculaObraPrefeitura_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.AmbienteEmissao_nfse", "AmbienteEmissao_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ChaveNFSe_nfse", "ChaveNFSe_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.STCBS_nfse", "STCBS_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ClassTribCBS_nfse", "ClassTribCBS_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.STCBSReg_nfse", "STCBSReg_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ClassTribCBSReg_nfse", "ClassTribCBSReg_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodigoTiop_nfse", "CodigoTiop_nfse")
            NotasFiscais.Query.AddResultExpression("NotaFiscalServElet.TipoOperacao_nfse", "TipoOperacao_nfse")
            'NotaFiscalTotalServico
            'Valor Total
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValTotServ_nfts, 0)", "ValTotServ_nfts")
            'Valor Base de Cálculo
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValBaseCalculoISS_nfts, 0)", "ValBaseCalculoISS_nfts")
            'Valor Outras Retenções ,Nota vazia = true
            '(ValTotServ_nfts – ValBaseCalculoISS_nfts  – "Valor de Desconto" – "Valor de Deduções")     -- Deduções só temos (Cancelamento, Abatimento, Devolução de Vendas e Demais)
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValTotServ_nfts - NotaFiscalTotalServico.ValBaseCalculoISS_nfts - CASE WHEN COALESCE(NotaFiscalTotalServico.IncideDescTotServ_nfts, -1) = 1 THEN NotaFiscalTotalServico.ValDesconto_nfts ELSE 0 END, 0)", "ValOutrasDed_nfts")
            'PIS
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValPIS_nfts ,0)", "ValPIS_nfts")
            ' Value and percentage columns from NotaFiscalTotalServico are wrapped in COALESCE so
            ' a null comes back as 0. In ValOutrasDed_nfts above, the COALESCE wraps the whole
            ' difference: with total 1000, ISS base 800, discount 50 and IncideDescTotServ_nfts =
            ' 1 it gives 150. With the flag null or not 1 it gives 200. A null total, base or
            ' discount (when the flag is 1) turns the whole result into 0.
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcPIS_nfts, 0)", "PorcPIS_nfts")
            ' The Deduzir flags are returned without COALESCE, so callers can receive null for any
            ' of them.
            NotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfPIS_nfts", "DeduzirNfPIS_nfts")
            'Cofins
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValCOFINS_nfts, 0)", "ValCOFINS_nfts")
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcCOFINS_nfts, 0)", "PorcCOFINS_nfts")
            ' Each tax follows the same triple of value, percentage and deduction flag, each
            ' aliased to its own column name. Callers read these by alias, so renaming an alias
            ' breaks them.
            NotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfCOFINS_nfts", "DeduzirNfCOFINS_nfts")
            'INSS
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValINSS_nfts, 0)", "ValINSS_nfts")
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcINSS_nfts, 0)", "PorcINSS_nfts")
            NotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfINSS_nfts", "DeduzirNfINSS_nfts")
            'IR
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValIRRF_nfts, 0)", "ValIRRF_nfts")
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcIRRF_nfts, 0)", "PorcIRRF_nfts")
            NotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfIRRF_nfts", "DeduzirNfIRRF_nfts")
            'CSLL
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValCSSL_nfts, 0)", "ValCSSL_nfts")
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcCSSL_nfts, 0)", "PorcCSSL_nfts")
            NotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfCSSL_nfts", "DeduzirNfCSSL_nfts")
            'ISS
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValISS_nfts, 0)", "ValISS_nfts")
            ' ISS has its value and flag but no base column in this block; ValBaseCalculoISS_nfts
            ' is selected earlier, next to the service total.
            NotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfISS_nfts", "DeduzirNfISS_nfts")
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcISS_nfts, 0)", "PorcISS_nfts")
            'Desconto e Base de Cálculo do PIS
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValDesconto_nfts, 0)", "ValDesconto_nfts")
            ' ValDesconto_nfts is also used inside the ValOutrasDed_nfts expression. Here it is
            ' returned on its own, coalesced to 0.
            NotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValBaseCalculoPIS_nfts, 0)", "ValBaseCalculoPIS_nfts")

            '** Dados da cidade do servico
            If (TipoCidadeExterna <> -1) Then
                ' This column and the CidadeDePara join added further down sit under the same
                ' condition. Selecting the column without adding the join would produce SQL with
                ' an unknown alias.
                NotasFiscais.Query.AddResultExpression("CidadeDePara.CodigoExterno_Ciddp", "CodCidadeExterno_NF")
            End If
            ' Cidades is a left outer join on NumCid_nf, so these codes are null when the invoice
            ' has no service city. Nacao is chained from Cidades and is null with it.
            NotasFiscais.Query.AddResultExpression("Cidades.CodIBGE_cid", "Servico_CodIBGE_cid")
            NotasFiscais.Query.AddResultExpression("Cidades.CodMunicipio_cid", "Servico_CodMunicipio_cid")
            NotasFiscais.Query.AddResultExpression("Cidades.CodSIAF_cid", "Servico_CodSIAF_cid")
            NotasFiscais.Query.AddResultExpression("Nacao.CodBancoCentral_Nacao", "Servico_CodNacao_cid")

            '** Dados EnderecoPrestador
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.TipoPes", "Prestador_TipoPes_NfEnd")
            ' The names after the EnderecoPrestador alias must be columns of the SQL text returned
            ' by MontaEnderecoNFSaida. This applies to all three address blocks.
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CNPJ", "Prestador_CNPJ_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.InscEstadual", "Prestador_InscrEst_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.InscMunicipal", "Prestador_InscrMunic_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodPessoa", "Prestador_CodPes_nf")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.Endereco", "Prestador_Endereco_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.NumEndereco", "Prestador_NumEnd_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.Complemento", "Prestador_Compl_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.Bairro", "Prestador_Bairro_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.Cidade", "Prestador_Cidade_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CEP", "Prestador_CEP_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.UF", "Prestador_UF_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.NumCidade", "Prestador_NumCidade_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodIBGE", "Prestador_CodIBGE_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodMunicipio", "Prestador_CodMunicipio_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodSIAF", "Prestador_CodSIAF_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodNacaoBancoCentral", "Prestador_CodNacao_NfEnd")
            If (TipoCidadeExterna <> -1) Then
                ' This column is selected only under the same TipoCidadeExterna condition as the
                ' service-city external code. MontaEnderecoNFSaida receives that same value when
                ' it builds the address source.
                NotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodCidadeExterno", "Prestador_CodCidadeExterno")
            End If

            '** Dados EnderecoTomador
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.TipoPes", "Tomador_TipoPes_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CNPJ", "Tomador_CNPJ_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.InscEstadual", "Tomador_InscrEst_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.InscMunicipal", "Tomador_InscrMunic_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CodPessoa", "Tomador_CodPes_nf")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.Endereco", "Tomador_Endereco_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.NumEndereco", "Tomador_NumEnd_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.Complemento", "Tomador_Compl_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.Bairro", "Tomador_Bairro_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.Cidade", "Tomador_Cidade_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CEP", "Tomador_CEP_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.UF", "Tomador_UF_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.NumCidade", "Tomador_NumCidade_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CodIBGE", "Tomador_CodIBGE_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CodMunicipio", "Tomador_CodMunicipio_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CodSIAF", "Tomador_CodSIAF_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoTomador.CodNacaoBancoCentral", "Tomador_CodNacao_NfEnd")
            If (TipoCidadeExterna <> -1) Then
                NotasFiscais.Query.AddResultExpression("EnderecoTomador.CodCidadeExterno", "Tomador_CodCidadeExterno")
            End If
            ' Pessoas is joined on the invoice's CodPes_nf, not on EnderecoTomador.CodPessoa. It
            ' is a left outer join, so name and email are null when no person matches.
            NotasFiscais.Query.AddResultExpression("Pessoas.Nome_pes", "Tomador_Nome_pes")
            NotasFiscais.Query.AddResultExpression("Pessoas.Email_pes", "Tomador_Email_pes")
            NotasFiscais.Query.AddResultExpression("Pessoas.NomeFant_Pes", "Tomador_NomeFant_Pes")
            ' PesTel is the derived table built further down, which keeps at most one phone per
            ' person, so these columns never multiply invoice rows.
            NotasFiscais.Query.AddResultExpression("PesTel.Ddd_tel", "Tomador_Ddd_tel") 'Não traz?
            NotasFiscais.Query.AddResultExpression("PesTel.Fone_tel", "Tomador_Fone_tel") 'Não traz?

            '** Dados EnderecoIntermediario
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.TipoPes", "Intermediario_TipoPes_NfEnd")
            ' EnderecoIntermediario is a left outer join, so every column in this block is null
            ' for an invoice with no intermediary.
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CNPJ", "Intermediario_CNPJ_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Endereco", "Intermediario_Endereco_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.NumEndereco", "Intermediario_NumEnd_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Complemento", "Intermediario_Compl_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Bairro", "Intermediario_Bairro_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Cidade", "Intermediario_Cidade_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CEP", "Intermediario_CEP_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.UF", "Intermediario_UF_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CodIBGE", "Intermediario_CodIBGE_NfEnd")
            NotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CodNacaoBancoCentral", "Intermediario_CodNacao_NfEnd")

            '** Dados das NotasFiscais
            NotasFiscais.Query.AddResultExpression("NotasFiscais.CodPesIntermediario_nf", "Intermediario_CodPes_nf")
            ' PessoasIntermediario is a second alias of Pessoas, joined on CodPesIntermediario_nf,
            ' so it returns the intermediary's name beside the taker's.
            NotasFiscais.Query.AddResultExpression("PessoasIntermediario.Nome_pes", "Intermediario_Nome_pes")

            '** Dados da empresa
            NotasFiscais.Query.AddResultExpression("Empresas.Desc_emp", "descricao_EmpresaPrestador")
            ' Empresas is an inner join on Empresa_nf, so an invoice whose company code has no
            ' Empresas row is left out.
            NotasFiscais.Query.AddResultExpression("Empresas.fone_emp", "fone_Prestador")
            NotasFiscais.Query.AddResultExpression("Empresas.email_emp", "email_Prestador")

            '** Codigo de servico 
            NotasFiscais.Query.AddResultExpression("CodigoServicoFiscal.CodigoCsrf_csf", "CodigoServico")

            '**Dados adicionais de Obras
            NotasFiscais.Query.AddResultExpression("Obras.cep_obr", "Obra_CEP_Obr")
            ' Obras is matched on both the construction-site code and the company, so a site code
            ' from another company does not match.
            NotasFiscais.Query.AddResultExpression("Obras.ender_obr", "Obra_Endereco_Obr")
            NotasFiscais.Query.AddResultExpression("Obras.setor_obr", "Obra_Bairro_Obr")

            ' NotaFiscalEnvio must be added before the lot joins, because those joins take
            ' NumNflt_nfev from this alias. Together with the where filter it keeps only send
            ' records pointing at the requested lot.
            NotasFiscais.Joins.Add("NotaFiscalEnvio", JoinParameter.enumJoinType.Inner)
            NotasFiscais.Joins("NotaFiscalEnvio").Empresa_nf.JoinColumn = _NotaFiscalEnvio.ColumnNames.Empresa_nfev
            NotasFiscais.Joins("NotaFiscalEnvio").Num_nf.JoinColumn = _NotaFiscalEnvio.ColumnNames.NumNf_nfev

            ' Inner join: an invoice with no NotaFiscalTotalServico row for the same company and
            ' number is not returned.
            NotasFiscais.Joins.Add("NotaFiscalTotalServico", JoinParameter.enumJoinType.Inner)
            NotasFiscais.Joins("NotaFiscalTotalServico").Empresa_nf.JoinColumn = _NotaFiscalTotalServico.ColumnNames.Empresa_nfts
            NotasFiscais.Joins("NotaFiscalTotalServico").Num_nf.JoinColumn = _NotaFiscalTotalServico.ColumnNames.NumNf_nfts

            ' Left outer join, unlike the two joins above, so invoices without electronic-service
            ' data still appear.
            NotasFiscais.Joins.Add("NotaFiscalServElet", JoinParameter.enumJoinType.LeftOuter)
            NotasFiscais.Joins("NotaFiscalServElet").Empresa_nf.JoinColumn = _NotaFiscalServElet.ColumnNames.Empresa_nfse
            NotasFiscais.Joins("NotaFiscalServElet").Num_nf.JoinColumn = _NotaFiscalServElet.ColumnNames.NumNf_nfse


            ' This overload takes SQL text and an alias instead of a table name.
            ' MontaEnderecoNFSaida builds the provider address from the bookkeeping company, with
            ' three -1 arguments and TipoCidadeExterna. The join columns are given as the literal
            ' names Empresa_NfEnd and NumNf_NfEnd that the derived table must expose.
            NotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, -1, -1, -1, TipoCidadeExterna), "EnderecoPrestador", JoinParameter.enumJoinType.Inner, True)
            NotasFiscais.Joins("EnderecoPrestador").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            NotasFiscais.Joins("EnderecoPrestador").Num_nf.JoinColumn = "NumNf_NfEnd"

            ' The taker address uses TipoEnderecoSaida.Destinatario. It is an inner join, so an
            ' invoice with no taker address is dropped from the result.
            NotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.Destinatario, -1, -1, -1, TipoCidadeExterna), "EnderecoTomador", JoinParameter.enumJoinType.Inner, True)
            NotasFiscais.Joins("EnderecoTomador").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            NotasFiscais.Joins("EnderecoTomador").Num_nf.JoinColumn = "NumNf_NfEnd"

            ' The intermediary address is the only address joined left outer, because an invoice
            ' may have no intermediary.
            NotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EnderecoIntermediario, -1, -1, -1, TipoCidadeExterna), "EnderecoIntermediario", JoinParameter.enumJoinType.LeftOuter, True)
            NotasFiscais.Joins("EnderecoIntermediario").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            NotasFiscais.Joins("EnderecoIntermediario").Num_nf.JoinColumn = "NumNf_NfEnd"

            'Trazer as informações da NotaFiscalLoteRPS, relacionada ao ultimo envio realizado
            NotasFiscais.Joins.Add("NotaFiscalLoteRPSNfse", JoinParameter.enumJoinType.Inner)
            ' AddJoinCondition matches Num_nflt against a column of the NotaFiscalEnvio alias
            ' rather than of NotasFiscais, which is why NotaFiscalEnvio has to be joined earlier.
            NotasFiscais.Joins("NotaFiscalLoteRPSNfse").AddJoinCondition(NotasFiscais.Joins("NotaFiscalEnvio"), _NotaFiscalEnvio.Parameters.NumNflt_nfev, WhereParameter.Operand.Igual).JoinColumn = "Num_nflt"

            NotasFiscais.Joins.Add("NotaFiscalLoteRPSRet", JoinParameter.enumJoinType.Inner)
            ' Also an inner join on the send record's lot number: if the lot has no
            ' NotaFiscalLoteRPSRet row, the whole result is empty. If it has several, each invoice
            ' row repeats once per return row.
            NotasFiscais.Joins("NotaFiscalLoteRPSRet").AddJoinCondition(NotasFiscais.Joins("NotaFiscalEnvio"), _NotaFiscalEnvio.Parameters.NumNflt_nfev, WhereParameter.Operand.Igual).JoinColumn = _NotaFiscalLoteRPSRet.ColumnNames.NumNflt_nflr

            ''---Dados da cidade do servico ---'
            NotasFiscais.Joins.Add("Cidades", JoinParameter.enumJoinType.LeftOuter)
            ' Left outer join on the invoice's city number. Nacao and CidadeDePara below are
            ' chained off this alias.
            NotasFiscais.Joins("Cidades").NumCid_nf.JoinColumn = _Cidades.ColumnNames.Num_cid

            NotasFiscais.Joins.Add("Nacao", JoinParameter.enumJoinType.LeftOuter)
            ' Nacao is matched through Cidades.CodNacao_cid, so Cidades must already be in Joins
            ' when this line runs.
            NotasFiscais.Joins("Nacao").AddJoinCondition(NotasFiscais.Joins("Cidades"), _Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Igual).JoinColumn = _Nacao.ColumnNames.Codigo_Nacao

            NotasFiscais.Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuter)
            ' Left outer join on the invoice's person code; PesTel below is chained off this
            ' alias.
            NotasFiscais.Joins("Pessoas").CodPes_nf.JoinColumn = _Pessoas.ColumnNames.Cod_pes

            NotasFiscais.Joins.Add(_Pessoas.Pessoas, "PessoasIntermediario", JoinParameter.enumJoinType.LeftOuter, False)
            ' Here a table object is passed with a new alias, so Pessoas can be joined twice under
            ' different names.
            NotasFiscais.Joins("PessoasIntermediario").CodPesIntermediario_nf.JoinColumn = _Pessoas.ColumnNames.Cod_pes

            ''** Dados sobre o codigo de cidade do Servicoo
            If (TipoCidadeExterna <> -1) Then
                ''Condição com número da cidade para cidade do servico
                CidadeDePara.Query.AddResultColumn(_CidadeDePara.ColumnNames.CodigoExterno_Ciddp)
                ' The subquery returns one row per CidadeDePara entry of the requested type,
                ' giving the external code and the city number used as the join key.
                CidadeDePara.Query.AddResultColumn(_CidadeDePara.ColumnNames.NumCid_Ciddp)

                ' UseParameter is turned off before GenerateSQL, since only the SQL text of this
                ' query is passed to the join, not a parameter collection.
                CidadeDePara.Where.Tipo_Ciddp.UseParameter = False
                CidadeDePara.Where.Tipo_Ciddp.Value = TipoCidadeExterna

                ' The generated SQL becomes a left outer derived table keyed by Cidades.Num_cid. A
                ' city with no mapping of this type gives a null code, and a city with several
                ' mappings repeats the invoice row.
                NotasFiscais.Joins.Add(CidadeDePara.Query.GenerateSQL("AND"), "CidadeDePara", JoinParameter.enumJoinType.LeftOuter, True)
                NotasFiscais.Joins("CidadeDePara").AddJoinCondition(NotasFiscais.Joins("Cidades"), _Cidades.Parameters.Num_cid, WhereParameter.Operand.Igual).JoinColumn = _CidadeDePara.ColumnNames.NumCid_Ciddp
            End If



            Dim SQLPesTel As New StringBuilder

            ' ROW_NUMBER partitions phones by person and keeps the first by ddd_tel then fone_tel.
            ' For phones (11, 5555) and (11, 4444) only (11, 4444) is kept, so each person
            ' contributes at most one phone row.
            SQLPesTel.Append("SELECT ddd_tel, fone_tel, pes_tel FROM (SELECT ddd_tel, fone_tel, pes_tel, ROW_NUMBER() OVER (PARTITION BY pes_tel ORDER BY ddd_tel, fone_tel) AS Ordem_tel FROM PesTel) AS PesTelOrdem WHERE Ordem_tel = 1")
            NotasFiscais.Joins.Add(SQLPesTel.ToString, "PesTel", JoinParameter.enumJoinType.LeftOuter, True)
            ' The phone subquery is tied to the Pessoas alias, so only the invoice person's phone
            ' is returned. It is null when that person has none.
            NotasFiscais.Joins("PesTel").AddJoinCondition(NotasFiscais.Joins("Pessoas"), _Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Igual).JoinColumn = "Pes_tel"

            NotasFiscais.Joins.Add("Empresas", JoinParameter.enumJoinType.Inner)
            ' Empresas supplies the provider's description, phone and email selected above.
            NotasFiscais.Joins("Empresas").Empresa_nf.JoinColumn = _Empresas.ColumnNames.Codigo_emp

            NotasFiscais.Joins.Add("CodigoServicoFiscal", JoinParameter.enumJoinType.LeftOuter)
            ' Left outer join on the invoice's fiscal service code number; CodigoServico is null
            ' when the invoice has none.
            NotasFiscais.Joins("CodigoServicoFiscal").NumCsf_nf.JoinColumn = _CodigoServicoFiscal.ColumnNames.Num_csf

            NotasFiscais.Joins.Add("Obras", JoinParameter.enumJoinType.LeftOuter)
            NotasFiscais.Joins("Obras").Obra_nf.JoinColumn = _Obras.ColumnNames.Cod_obr
            NotasFiscais.Joins("Obras").Empresa_nf.JoinColumn = _Obras.ColumnNames.Empresa_obr

            ' The lot filter names the aliased column as text, typed as Int and joined with AND.
            ' It is the only where condition, so every invoice sent in that lot and kept by the
            ' inner joins is returned.
            NotasFiscais.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "NotaFiscalLoteRPSNfse.Num_nflt",
                                                 SqlDbType.Int, WhereParameter.Operand.Igual, Num_nflt)
            ' Load generates and runs the SQL from everything added so far. Result expressions,
            ' joins and filters added after this call have no effect on the result.
            NotasFiscais.Query.Load("AND")

            ' The loaded rows are returned as the function's recordset. It has no rows when the
            ' lot number does not match or the inner joins exclude everything.
            Return NotasFiscais.DefaultView
        Catch ex As Exception
            ' Throw rethrows the same exception with its stack trace. Nothing is released or
            ' undone first.
            Throw

        End Try
    End Function

End Class
