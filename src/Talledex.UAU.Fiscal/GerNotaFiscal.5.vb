' Loads one service invoice as a single ADO recordset, with its electronic service record, its tax
' totals, the provider, taker and intermediary addresses, the issuing company, the service city
' and nation, a taker phone, the work site and its send-lot and return data. ConsultarNotaFiscal
' builds the query in three stages on one NotasFiscais repository collection: first it adds the
' result columns and SQL expressions, then the joins, then the two key filters, and only then
' calls Load. The three address joins are derived tables built by MontaEnderecoNFSaida. The
' optional TipoCidadeExterna value adds external city-code columns and a CidadeDePara join only
' when it is not -1. Most joins are INNER, so the invoice comes back only when every one of those
' related rows exists.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Data
Imports UAUADODB
Imports System.Linq
Imports System.Text

Partial Public Class GerNotaFiscal


    ''' <summary>
    ''' Returns the invoice identified by the company code and invoice number. When
    ''' TipoCidadeExterna keeps its default of -1, every external city-code column and the
    ''' CidadeDePara join are left out, so callers that don't pass a type get a recordset without
    ''' the Prestador_CodCidadeExterno, Tomador_CodCidadeExterno and CodCidadeExterno_NF fields. The
    ''' result is the collection's DefaultView, typed as a Recordset.
    ''' </summary>
    Public Function ConsultarNotaFiscal(ByVal Empresa_nf As Int32, ByVal Num_nf As Int32, Optional ByVal TipoCidadeExterna As Integer = -1) As UAUADODB.Recordset

        ' Every column, join and filter below is registered on this collection, and only the Load
        ' call near the end runs the query.
        Dim colNotasFiscais As New global.Talledex.UAU.Repositorio.NotasFiscais
        ' Used only inside the TipoCidadeExterna branch, and only to generate the SQL text for the
        ' CidadeDePara join. It never loads anything itself.
        Dim objCodigoDePara As New CidadeDePara

        Try

            ' Plain columns of NotasFiscais itself. The expressions that follow read from the
            ' joined tables, so each one names its source by the alias given to it in the join
            ' section.
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Empresa_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Serie_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Tipo_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Status_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.DataEmis_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.ValorTotNota_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Especie_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Obs_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.CodFisc_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.EmpresaEscr_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Num_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumNfAux_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NfEletronica_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumRPS_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.CNAE_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.Estrangeiro_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.PracaPgto_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumCid_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.NumRPSPrefeitura_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.CodigoNbs_nf)
            colNotasFiscais.Query.AddResultColumn(_NotasFiscais.ColumnNames.ConsumidorFinal_nf)
            ' Reformats the stored CNAE digits with a hyphen and a slash. For "1234567", LEFT 4
            ' gives "1234", SUBSTRING(5,1) gives "5" and RIGHT 2 gives "67", so the result is
            ' "1234-5/67". Shorter values make the pieces overlap. Under SQL Server's default NULL
            ' concatenation, a NULL CNAE gives a NULL result.
            colNotasFiscais.Query.AddResultExpression("LEFT(NotasFiscais.CNAE_nf, 4) + '-' + SUBSTRING(NotasFiscais.CNAE_nf, 5, 1) + '/' + RIGHT(NotasFiscais.CNAE_nf, 2)", "CNAE_nf_Formatado")
            ' These three read from the NotaFiscalEnvio derived join, which already contains the
            ' lot columns, and from the NotaFiscalLoteRPSRet join added further down.
            colNotasFiscais.Query.AddResultExpression("NotaFiscalEnvio.NumNflt_nfev", "NumNflt_nfev")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSNfse.DataCad_nflt", "DataCad_nflt")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSNfse.TipoEnvio_nflt", "TipoEnvio_nflt")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSRet.NumProtocoloRec_nflr", "NumProtocoloRec_nflr")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSRet.SituacaoLote_nflr", "SituacaoLote_nflr")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalLoteRPSRet.NumLote_nflr", "NumLote_nflr")
            colNotasFiscais.Query.AddResultExpression("CodigoServicoFiscal.Descr_csf", "CodFisc_cf")
            ' Num_csf is cast before concatenation because + between a number and text would
            ' otherwise be taken as numeric addition. For code 7 and description "X", the result
            ' is "7 - X".
            colNotasFiscais.Query.AddResultExpression("Cast(CodigoServicoFiscal.Num_csf as varchar) + ' - ' + CodigoServicoFiscal.Descr_csf", "Natureza_cf")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodVerificacao_nfse", "CodVerificacao_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.NaturezaOperacao_nfse", "NaturezaOperacao_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.RegimeEspecialTributacao_nfse", "RegimeEspecialTributacao_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.OptanteSimplesNacional_nfse", "OptanteSimplesNacional_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.IncetivadorCultural_nfse", "IncetivadorCultural_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodTributacaoMunicipio_nfse", "CodTributacaoMunicipio_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.EmpresaNfSub_nfse", "EmpresaNfSub_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.NumNfSub_nfse", "NumNfSub_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CEIObra_nfse", "CEIObra_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodigoART_nfse", "CodigoART_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.NumGuia_nfse", "NumGuia_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.DataQuitacaoGuia_nfse", "DataQuitacaoGuia_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.MatriculaObraPrefeitura_nfse", "MatriculaObraPrefeitura_nfse")
            ' A missing emission environment is reported as 0 instead of NULL.
            colNotasFiscais.Query.AddResultExpression("ISNULL(NotaFiscalServElet.AmbienteEmissao_nfse, 0)", "AmbienteEmissao_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ArquivoXML_nfse", "ArquivoXML_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ChaveNFSe_nfse", "ChaveNFSe_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.STCBS_nfse", "STCBS_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ClassTribCBS_nfse", "ClassTribCBS_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.STCBSReg_nfse", "STCBSReg_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.ClassTribCBSReg_nfse", "ClassTribCBSReg_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.CodigoTiop_nfse", "CodigoTiop_nfse")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalServElet.TipoOperacao_nfse", "TipoOperacao_nfse")
            ' NotaFiscalTotalServico is LEFT joined, so an invoice without a totals row still
            ' comes back. The COALESCE calls turn its absent amounts and rates into 0. The Deduzir
            ' flags are not wrapped and stay NULL in that case.
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValTotServ_nfts, 0)", "ValTotServ_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValBaseCalculoISS_nfts, 0)", "ValBaseCalculoISS_nfts")
            ' Other deductions equal total services minus the ISS base minus the discount, but the
            ' discount is subtracted only when IncideDescTotServ_nfts is 1 (a NULL counts as -1).
            ' Example: total 1000, base 800, discount 50 and flag 1 gives 150. A flag of 0 or NULL
            ' gives 200. The outer COALESCE yields 0 when any operand is NULL, including a NULL
            ' discount with flag 1.
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValTotServ_nfts - NotaFiscalTotalServico.ValBaseCalculoISS_nfts - CASE WHEN COALESCE(NotaFiscalTotalServico.IncideDescTotServ_nfts, -1) = 1 THEN NotaFiscalTotalServico.ValDesconto_nfts ELSE 0 END, 0)", "ValOutrasDed_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValPIS_nfts ,0)", "ValPIS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcPIS_nfts, 0)", "PorcPIS_nfts")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfPIS_nfts", "DeduzirNfPIS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValCOFINS_nfts, 0)", "ValCOFINS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcCOFINS_nfts, 0)", "PorcCOFINS_nfts")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfCOFINS_nfts", "DeduzirNfCOFINS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValINSS_nfts, 0)", "ValINSS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcINSS_nfts, 0)", "PorcINSS_nfts")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfINSS_nfts", "DeduzirNfINSS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValIRRF_nfts, 0)", "ValIRRF_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcIRRF_nfts, 0)", "PorcIRRF_nfts")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfIRRF_nfts", "DeduzirNfIRRF_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValCSSL_nfts, 0)", "ValCSSL_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcCSSL_nfts, 0)", "PorcCSSL_nfts")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfCSSL_nfts", "DeduzirNfCSSL_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValISS_nfts, 0)", "ValISS_nfts")
            colNotasFiscais.Query.AddResultExpression("NotaFiscalTotalServico.DeduzirNfISS_nfts", "DeduzirNfISS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.PorcISS_nfts, 0)", "PorcISS_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValDesconto_nfts, 0)", "ValDesconto_nfts")
            colNotasFiscais.Query.AddResultExpression("COALESCE(NotaFiscalTotalServico.ValBaseCalculoPIS_nfts, 0)", "ValBaseCalculoPIS_nfts")
            ' Provider fields, read from the EnderecoPrestador derived table that
            ' MontaEnderecoNFSaida builds for the company's bookkeeping address.
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.TipoPes", "Prestador_TipoPes_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CNPJ", "Prestador_CNPJ_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.InscEstadual", "Prestador_InscrEst_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.InscMunicipal", "Prestador_InscrMunic_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodPessoa", "Prestador_CodPes_nf")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.Endereco", "Prestador_Endereco_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.NumEndereco", "Prestador_NumEnd_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.Complemento", "Prestador_Compl_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.Bairro", "Prestador_Bairro_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.Cidade", "Prestador_Cidade_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CEP", "Prestador_CEP_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.UF", "Prestador_UF_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.NumCidade", "Prestador_NumCidade_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodIBGE", "Prestador_CodIBGE_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodMunicipio", "Prestador_CodMunicipio_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodSIAF", "Prestador_CodSIAF_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodNacaoBancoCentral", "Prestador_CodNacao_NfEnd")
            ' Added only under the same condition that is passed to MontaEnderecoNFSaida for this
            ' derived table, so the column request and the derived SQL both depend on the one
            ' TipoCidadeExterna value.
            If TipoCidadeExterna <> -1 Then colNotasFiscais.Query.AddResultExpression("EnderecoPrestador.CodCidadeExterno", "Prestador_CodCidadeExterno")
            ' Company fields come from the Empresas join on Empresa_nf, which is the issuing
            ' company.
            colNotasFiscais.Query.AddResultExpression("Empresas.Desc_emp", "Desc_emp")
            colNotasFiscais.Query.AddResultExpression("Empresas.fone_emp", "fone_Prestador")
            colNotasFiscais.Query.AddResultExpression("Empresas.DDDFone_Emp", "ddd_Prestador")
            colNotasFiscais.Query.AddResultExpression("Empresas.email_emp", "email_Prestador")
            ' Codes for the city where the service was rendered, taken from the invoice's own
            ' NumCid_nf through the Cidades join rather than from any address. The nation code
            ' comes from Nacao, which is chained off Cidades.
            colNotasFiscais.Query.AddResultExpression("Cidades.CodIBGE_cid", "Servico_CodIBGE_cid")
            colNotasFiscais.Query.AddResultExpression("Cidades.CodMunicipio_cid", "Servico_CodMunicipio_cid")
            colNotasFiscais.Query.AddResultExpression("Cidades.CodSIAF_cid", "Servico_CodSIAF_cid")
            colNotasFiscais.Query.AddResultExpression("Nacao.CodBancoCentral_Nacao", "Servico_CodNacao_cid")
            ' Taker fields, read from the EnderecoTomador derived table, which is built for the
            ' recipient address.
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.TipoPes", "Tomador_TipoPes_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CNPJ", "Tomador_CNPJ_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.InscEstadual", "Tomador_InscrEst_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.InscMunicipal", "Tomador_InscrMunic_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CodPessoa", "Tomador_CodPes_nf")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.Endereco", "Tomador_Endereco_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.NumEndereco", "Tomador_NumEnd_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.Complemento", "Tomador_Compl_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.Bairro", "Tomador_Bairro_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.Cidade", "Tomador_Cidade_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CEP", "Tomador_CEP_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.UF", "Tomador_UF_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.NumCidade", "Tomador_NumCidade_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CodIBGE", "Tomador_CodIBGE_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CodMunicipio", "Tomador_CodMunicipio_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CodSIAF", "Tomador_CodSIAF_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CodNacaoBancoCentral", "Tomador_CodNacao_NfEnd")
            ' Same condition as for the provider's external city code, and it matches the
            ' TipoCidadeExterna value given to the EnderecoTomador derived SQL.
            If TipoCidadeExterna <> -1 Then colNotasFiscais.Query.AddResultExpression("EnderecoTomador.CodCidadeExterno", "Tomador_CodCidadeExterno")
            ' Name, e-mail and trade name of the person linked by CodPes_nf, through the unaliased
            ' Pessoas join.
            colNotasFiscais.Query.AddResultExpression("Pessoas.Nome_pes", "Tomador_Nome_pes")
            colNotasFiscais.Query.AddResultExpression("Pessoas.Email_pes", "Tomador_Email_pes")
            colNotasFiscais.Query.AddResultExpression("Pessoas.NomeFant_Pes", "Tomador_NomeFant_Pes")
            ' One phone row per taker, taken from the PesTel derived join.
            colNotasFiscais.Query.AddResultExpression("PesTel.Ddd_tel", "Tomador_Ddd_tel")
            colNotasFiscais.Query.AddResultExpression("PesTel.Fone_tel", "Tomador_Fone_tel")
            ' Intermediary fields, read from the EnderecoIntermediario derived table. This set has
            ' no registration, municipal or SIAF columns.
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.TipoPes", "Intermediario_TipoPes_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CNPJ", "Intermediario_CNPJ_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Endereco", "Intermediario_Endereco_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.NumEndereco", "Intermediario_NumEnd_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Complemento", "Intermediario_Compl_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Bairro", "Intermediario_Bairro_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.Cidade", "Intermediario_Cidade_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CEP", "Intermediario_CEP_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.UF", "Intermediario_UF_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CodIBGE", "Intermediario_CodIBGE_NfEnd")
            colNotasFiscais.Query.AddResultExpression("EnderecoIntermediario.CodNacaoBancoCentral", "Intermediario_CodNacao_NfEnd")
            ' The raw intermediary person code is returned next to the name, which is resolved
            ' through the PessoasIntermediario alias of Pessoas.
            colNotasFiscais.Query.AddResultExpression("NotasFiscais.CodPesIntermediario_nf", "Intermediario_CodPes_nf")
            colNotasFiscais.Query.AddResultExpression("PessoasIntermediario.Nome_pes", "Intermediario_Nome_pes")
            colNotasFiscais.Query.AddResultExpression("Empresas.Desc_emp", "descricao_EmpresaPrestador")
            colNotasFiscais.Query.AddResultExpression("Empresas.fone_emp", "fone_Prestador")
            colNotasFiscais.Query.AddResultExpression("Empresas.email_emp", "email_Prestador")
            ' The external code mapped to the invoice's service city, available only when the
            ' CidadeDePara join below exists.
            If TipoCidadeExterna <> -1 Then colNotasFiscais.Query.AddResultExpression("CidadeDePara.CodigoExterno_Ciddp", "CodCidadeExterno_NF")
            ' Work-site CEP, address and district from the Obras join, which matches on both the
            ' work code and the company.
            colNotasFiscais.Query.AddResultExpression("Obras.cep_obr", "Obra_CEP_Obr")
            colNotasFiscais.Query.AddResultExpression("Obras.ender_obr", "Obra_Endereco_Obr")
            colNotasFiscais.Query.AddResultExpression("Obras.setor_obr", "Obra_Bairro_Obr")

            ' A derived table of NotaFiscalEnvio rows whose lot has TipoEnvio_nflt = 0. Because
            ' the join is INNER, an invoice that was never sent in such a lot returns no row. It
            ' is passed with True, like every other join here whose first argument is SQL text
            ' rather than a table name.
            colNotasFiscais.Joins.Add("SELECT * FROM NotaFiscalEnvio INNER JOIN NotaFiscalLoteRPSNfse ON NotaFiscalLoteRPSNfse.Num_nflt = NotaFiscalEnvio.NumNflt_nfev WHERE NotaFiscalLoteRPSNfse.TipoEnvio_nflt = 0", "NotaFiscalEnvio", JoinParameter.enumJoinType.INNER, True)
            ' Links the derived table to the invoice key through its Empresa_nfev and NumNf_nfev
            ' columns.
            colNotasFiscais.Joins.Item("NotaFiscalEnvio").Empresa_nf.JoinColumn = "Empresa_nfev"
            colNotasFiscais.Joins.Item("NotaFiscalEnvio").Num_nf.JoinColumn = "NumNf_nfev"

            ' LEFT join so that missing totals don't drop the invoice. The COALESCE expressions
            ' above depend on this.
            colNotasFiscais.Joins.Add("NotaFiscalTotalServico", JoinParameter.enumJoinType.LEFT)
            colNotasFiscais.Joins.Item("NotaFiscalTotalServico").Empresa_nf.JoinColumn = "Empresa_nfts"
            colNotasFiscais.Joins.Item("NotaFiscalTotalServico").Num_nf.JoinColumn = "NumNf_nfts"

            ' INNER: only invoices that have an electronic service record are returned.
            colNotasFiscais.Joins.Add("NotaFiscalServElet", JoinParameter.enumJoinType.INNER)
            colNotasFiscais.Joins.Item("NotaFiscalServElet").Empresa_nf.JoinColumn = "Empresa_nfse"
            colNotasFiscais.Joins.Item("NotaFiscalServElet").Num_nf.JoinColumn = "NumNf_nfse"

            ' The provider address uses a LEFT join, so a missing address row leaves the
            ' Prestador_ fields NULL instead of dropping the invoice. Each address derived table
            ' is matched on Empresa_NfEnd and NumNf_NfEnd.
            colNotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EmpresaEscrituracao, , , , TipoCidadeExterna), "EnderecoPrestador", JoinParameter.enumJoinType.LEFT, True)
            colNotasFiscais.Joins.Item("EnderecoPrestador").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            colNotasFiscais.Joins.Item("EnderecoPrestador").Num_nf.JoinColumn = "NumNf_NfEnd"

            'Código Para carregar o Destinatário
            colNotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.Destinatario, , , , TipoCidadeExterna), "EnderecoTomador", JoinParameter.enumJoinType.LEFT, True)

            ' Same key mapping as the provider join. The derived table for each address kind
            ' exposes the same column names.
            colNotasFiscais.Joins.Item("EnderecoTomador").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            colNotasFiscais.Joins.Item("EnderecoTomador").Num_nf.JoinColumn = "NumNf_NfEnd"

            'Código carregar o intermediário
            colNotasFiscais.Joins.Add(MontaEnderecoNFSaida(TipoEnderecoSaida.EnderecoIntermediario, , , , TipoCidadeExterna), "EnderecoIntermediario", JoinParameter.enumJoinType.INNER, True)
            colNotasFiscais.Joins.Item("EnderecoIntermediario").Empresa_nf.JoinColumn = "Empresa_NfEnd"
            colNotasFiscais.Joins.Item("EnderecoIntermediario").Num_nf.JoinColumn = "NumNf_NfEnd"


            ' The unaliased Pessoas join holds the taker person. It is matched on CodPes_nf, and
            ' the PesTel join below refers back to it.
            colNotasFiscais.Joins.Add(_Pessoas.TableName, JoinParameter.enumJoinType.INNER)
            colNotasFiscais.Joins.Item(_Pessoas.TableName).CodPes_nf.JoinColumn = _Pessoas.ColumnNames.Cod_pes

            'Intermediário
            colNotasFiscais.Joins.Add(_Pessoas.TableName, "PessoasIntermediario", JoinParameter.enumJoinType.INNER, False)
            colNotasFiscais.Joins.Item("PessoasIntermediario").CodPesIntermediario_nf.JoinColumn = _Pessoas.ColumnNames.Cod_pes


            ' Cidades must be added before Nacao and CidadeDePara, because both of them attach
            ' their conditions to this join rather than to NotasFiscais.
            colNotasFiscais.Joins.Add(_Cidades.TableName, JoinParameter.enumJoinType.INNER)
            colNotasFiscais.Joins.Item(_Cidades.TableName).NumCid_nf.JoinColumn = _Cidades.ColumnNames.Num_cid

            colNotasFiscais.Joins.Add(_Nacao.Schema.TableName, JoinParameter.enumJoinType.INNER)
            ' AddJoinCondition chains Nacao to Cidades.CodNacao_cid, giving Cidades.CodNacao_cid =
            ' Nacao.Codigo_Nacao, not a column of the invoice.
            colNotasFiscais.Joins.Item(_Nacao.Schema.TableName).AddJoinCondition(colNotasFiscais.Joins.Item(_Cidades.TableName), _Cidades.Parameters.CodNacao_cid, WhereParameter.Operand.Equal).JoinColumn = _Nacao.ColumnNames.Codigo_Nacao

            colNotasFiscais.Joins.Add(_Empresas.TableName, JoinParameter.enumJoinType.INNER)
            ' The invoice's company code matched to Empresas.Codigo_emp.
            colNotasFiscais.Joins.Item(_Empresas.TableName).Empresa_nf.JoinColumn = _Empresas.ColumnNames.Codigo_emp

            colNotasFiscais.Joins.Add("CodigoServicoFiscal", JoinParameter.enumJoinType.INNER)
            ' Supplies the service-code description and the formatted Natureza_cf expression.
            colNotasFiscais.Joins.Item("CodigoServicoFiscal").NumCsf_nf.JoinColumn = _CodigoServicoFiscal.ColumnNames.Num_csf

            ' With a type given, builds a subquery of city numbers and external codes for that one
            ' type and joins it to the service city.
            If TipoCidadeExterna <> -1 Then
                objCodigoDePara.Query.AddResultColumn(CidadeDePara.ColumnNames.CodigoExterno_Ciddp)
                objCodigoDePara.Query.AddResultColumn(CidadeDePara.ColumnNames.NumCid_Ciddp)
                ' UseParameter = False writes the type value straight into the generated SQL text,
                ' which is then embedded as a join source.
                objCodigoDePara.Where.Tipo_Ciddp.UseParameter = False
                objCodigoDePara.Where.Tipo_Ciddp.Value = TipoCidadeExterna
                ' INNER: when a type is given, an invoice whose service city has no mapping for
                ' that type returns no row.
                colNotasFiscais.Joins.Add(objCodigoDePara.Query.GenerateSQL("AND"), "CidadeDePara", JoinParameter.enumJoinType.INNER, True)
                ' Matched on Cidades.Num_cid against the subquery's NumCid_Ciddp.
                colNotasFiscais.Joins.Item("CidadeDePara").AddJoinCondition(colNotasFiscais.Joins.Item(_Cidades.TableName), _Cidades.Parameters.Num_cid, WhereParameter.Operand.Equal).JoinColumn = CidadeDePara.ColumnNames.NumCid_Ciddp
            End If

            ' The shared one-phone-per-person SQL is used as a derived table, and it is joined to
            ' the taker through the unaliased Pessoas join on Pes_tel.
            Dim sqlPesTel As New StringBuilder
            sqlPesTel.Append(SQL_PESTEL_UM_TELEFONE_POR_PESSOA)
            colNotasFiscais.Joins.Add(sqlPesTel.ToString(), "PesTel", JoinParameter.enumJoinType.INNER, True)
            ' INNER: a taker with no row in this phone query drops the invoice.
            colNotasFiscais.Joins.Item("PesTel").AddJoinCondition(colNotasFiscais.Joins(_Pessoas.TableName), _Pessoas.Parameters.Cod_pes, WhereParameter.Operand.Equal).JoinColumn = "Pes_tel"

            ' Joined through the derived table's NumNflt_nfev, so the lot is the one the invoice
            ' was sent in. The lot number must match Num_nflt.
            colNotasFiscais.Joins.Add("NotaFiscalLoteRPSNfse", JoinParameter.enumJoinType.INNER)
            colNotasFiscais.Joins.Item("NotaFiscalLoteRPSNfse").AddJoinCondition(colNotasFiscais.Joins("NotaFiscalEnvio"), _NotaFiscalEnvio.Parameters.NumNflt_nfev, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_nflt"

            colNotasFiscais.Joins.Add("NotaFiscalLoteRPSRet", JoinParameter.enumJoinType.INNER)
            ' INNER: only lots that already have a return row (NumNflt_nflr) are returned, which
            ' makes protocol and lot situation available.
            colNotasFiscais.Joins.Item("NotaFiscalLoteRPSRet").AddJoinCondition(colNotasFiscais.Joins("NotaFiscalLoteRPSNfse"), _NotaFiscalLoteRPSNfse.Parameters.Num_nflt, WhereParameter.Operand.Equal).JoinColumn = "NumNflt_nflr"

            colNotasFiscais.Joins.Add(_Obras.TableName, JoinParameter.enumJoinType.INNER)
            ' Obras is matched on both the work code and the company, because a work code alone is
            ' matched together with its company.
            colNotasFiscais.Joins.Item(_Obras.TableName).Obra_nf.JoinColumn = _Obras.ColumnNames.Cod_obr
            colNotasFiscais.Joins.Item(_Obras.TableName).Empresa_nf.JoinColumn = _Obras.ColumnNames.Empresa_obr

            ' The only filters: company and invoice number. Load("AND") combines them with the
            ' join conditions and runs the whole query.
            colNotasFiscais.Where.Empresa_nf.Value = Empresa_nf
            colNotasFiscais.Where.Num_nf.Value = Num_nf
            colNotasFiscais.Query.Load("AND")
            ' The rows are handed back through the collection's DefaultView, typed as a Recordset
            ' for callers.
            Return colNotasFiscais.DefaultView

        Catch ex As System.Exception
            ' A bare Throw rethrows the exception with its original stack. Nothing is logged or
            ' translated here.
            Throw
        End Try

    End Function

End Class
