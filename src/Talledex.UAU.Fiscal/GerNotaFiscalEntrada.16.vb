' Fills the service totals of an incoming fiscal note. It sums the service and product items held
' in the note DTO, then either applies the tax configuration found for the note's service code or,
' when the payment process parameter has no NumCsf_ProcPar value, writes a set of zero-rate taxes.
' In the configured branch, ISS, IRRF, PIS, COFINS, CSLL, INSS and additional INSS each get a
' number, code, base percentage, base value, rate and value, mostly through
' NFCalcularValorImpostoServico, after company minimum values are looked up. PIS, COFINS and CSLL
' can be treated jointly as CSRF and cleared together when their combined value falls below a
' company setting. Both branches end by taking CBS and IBS rates for the note date and company
' location and passing the totals to GerReformaTributaria, whose result fills the CBS/IBS fields.
' Everything is written into DTONFEntrada.infoNotaFiscalEntTotalServico and a few header fields of
' infoNotasFiscaisEnt, which the caller reads afterwards.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Integracao.Service.Senior.UAU
Imports Talledex.UAU.Fiscal.EnviarNFe
Imports Talledex.UAU.Fiscal.Service
Imports Talledex.UAU.Fiscal.Impostos
Imports Talledex.UAU.Repositorio.EventosReinf.Helper
Imports Talledex.UAU.Fiscal.Interfaces
Imports Talledex.UAU.Interfaces.Infra

Partial Public Class GerNotaFiscalEntrada

#Region " Calcular Impostos "

	''' <summary>
	''' DTONFEntrada is both input and output: its item lists are read and its total-service record
	''' and header are overwritten. The tipoNF and especie parameters are used only to decide the
	''' SPED Reinf flag. numProcesso selects the process parameter row that chooses the branch, and
	''' it also selects the application row that supplies the CBS/IBS reduction percentages.
	''' </summary>
	Private Sub PreencheNFTotalServico(ByRef DTONFEntrada As DTONotaFiscalEntrada, tipoNF As String, especie As String, numProcesso As Integer)

		Dim vItensNotaFiscalEntInfoExtServ As New ItensNotaFiscalEntInfoExt
		Dim vItensNotaFiscalExtProd As New ItensNotaFiscalEntProdutoInfoExt
		Dim objGerCodigoServicos As New GerCodigoServicos
		Dim objConfigImpostosCodigoServico As New AliquotaImpostoCodigoServicoFiscal
		Dim objPessoas As New Repositorio.Pessoas
		Dim objGerPessoas As New Comp.GerPessoas
		Dim objGerEmpresas As New Comp.GerEmpresas
		Dim objGerProcessoPagamento As New Comp.GerProcessoPagamento
		Dim objDadosProcParam As New Repositorio.DadosProcParam
		Dim vValBasesCredito_PIS As Double
		Dim vValImpostosCredito_PIS As Double
		Dim vValBasesCredito_COFINS As Double
		Dim vValImpostosCredito_COFINS As Double
		Dim vValorTotalServicos As Double
		Dim vValorIsentoTributacao As Double
		Dim vValorTotalProduto As Double = 0
		Dim rst As New UAUADODB.Recordset
		Dim strCodigoCidadeNF As String = String.Empty
		Dim objGerConfiguracoesUAU As New Comp.GerConfiguracoesUAU
		Dim vValorMinimoISS As Double
		Dim vValorMinimoIR As Double
		Dim vValorMinimoPis_Pag As Double
		Dim vValorMinimoCof_Pag As Double
		Dim vValorMinimoCsll_Pag As Double
		Dim vValorMinimoINSS As Double
		Dim vValorMinimoINSSAdicional As Double
		Dim decCodClassTrib As String = ""
		Dim validacao As New Validacoes.ValidacoesNotaFiscal
		Dim boolSeCSRFPIS As Boolean
		Dim boolSeCSRFCOFINS As Boolean
		Dim boolSeCSRFCSLL As Boolean
		Dim camposNotaFiscal As New GerNotaFiscal
		Dim gervicesAplicacao As New GerAplicacao
		Dim SQLAplicProdInsumo As String
		Dim objAplicacaoProdInsumo As New Repositorio.AplicacaoProdInsumo
		Dim servicoTributacao As New GerReformaTributaria
		Dim rstEmpresa As New UAUADODB.Recordset

		Try

			' Each service item stores its amounts as text, so every field is parsed and added to
			' a running total. For example, items of "1000" and "500" give vValorTotalServicos =
			' 1500, and that total is the base for every tax below. A value that does not parse
			' throws, and the Catch at the end rethrows it.
			For iContadorDto As Integer = 0 To DTONFEntrada.TotalItensServico - 1
				vItensNotaFiscalEntInfoExtServ = DTONFEntrada.RetornarListaItensServico(iContadorDto)

				vValorTotalServicos += Double.Parse(vItensNotaFiscalEntInfoExtServ.Valor_Infe)
				vValBasesCredito_PIS += Double.Parse(vItensNotaFiscalEntInfoExtServ.ValBasePisCredito_infe)
				vValImpostosCredito_PIS += Double.Parse(vItensNotaFiscalEntInfoExtServ.ValPisCredito_infe)
				vValBasesCredito_COFINS += Double.Parse(vItensNotaFiscalEntInfoExtServ.ValBaseCofinsCredito_infe)
				vValImpostosCredito_COFINS += Double.Parse(vItensNotaFiscalEntInfoExtServ.ValCofinsCredito_infe)

				'Verifica se algum serviço não calcula a isenção
				If vItensNotaFiscalEntInfoExtServ.CalcImposto_infe = 0 Then
					' An item with CalcImposto_infe = 0 has its value added to
					' vValorIsentoTributacao as well as to the service total, so the total
					' services amount still includes it.
					vValorIsentoTributacao += Double.Parse(vItensNotaFiscalEntInfoExtServ.Valor_Infe)
				End If
			Next iContadorDto

			'Calcula o total do produto:
			'necessário para impedir o cálculo o INSS quando a nota é PF não contribuinte.
			For iContadorDto As Integer = 0 To DTONFEntrada.TotalItensProduto - 1
				' Product totals are gathered only to be passed to NFCalcularValorImpostoServico
				' together with the service total. They are not written to the service totals
				' record.
				vItensNotaFiscalExtProd = DTONFEntrada.RetornarListaItensProduto(iContadorDto)

				vValorTotalProduto += Double.Parse(vItensNotaFiscalExtProd.ValTotProd_infep)

			Next iContadorDto

			'Verificar o campo da tabela processo parametro("Calcular SEST SENAT")
			If Not IsDBNull(objGerProcessoPagamento.ConsultarDadosProcParamPorChave(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONFEntrada.infoNotasFiscaisEnt.Obra_nfe, numProcesso).DefaultView.Fields("NumCsf_ProcPar").Value) Then

				'Verifica se o serviço não é isento de calculo:
				objPessoas = objGerPessoas.ConsultarPessoasComEnderecoPorChave(DTONFEntrada.infoNotasFiscaisEnt.CodPes_nfe)

				' This branch runs only when the process parameter row for the company, work and
				' process has a NumCsf_ProcPar value. The supplier record loaded just above
				' supplies the city and TipoPes that drive the configuration lookup and the
				' per-person-type choices below.
				rst = objGerEmpresas.ConsultarEmpresaNotaFiscal(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe)
				'** Verifica se o fornecedor é não-residente.
				If Not IsDBNull(DTONFEntrada.infoNotasFiscaisEnt.NumCid_nfe) Then
					' The note's city code is kept as text. If it is left empty, the lookup below
					' receives -1 in its place.
					strCodigoCidadeNF = DTONFEntrada.infoNotasFiscaisEnt.NumCid_nfe
				End If

				' Tax settings are looked up by company, supplier, the note's service code, the
				' supplier's city, the note's city (or -1), the note direction and the supplier's
				' person type. Every rate, base percentage, tax number and code used in the rest
				' of this branch comes from this object.
				objConfigImpostosCodigoServico = objGerCodigoServicos.BuscaConfiguracaoImpostosCodigoServicoFiscal(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONFEntrada.infoNotasFiscaisEnt.CodPes_nfe, DTONFEntrada.infoNotasFiscaisEnt.NumCsf_nfe, CInt(objPessoas.DefaultView.Fields("CodigoCidade").Value), CInt(If(strCodigoCidadeNF = "", -1, Integer.Parse(strCodigoCidadeNF))), TipoNotaFiscais.Entrada, objPessoas.DefaultView.Fields("TipoPes").Value, "", "")

				'** Busca o valor mínimo de tributação de cada imposto da configuração da empresa, para servicos.
				vValorMinimoISS = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 6)
				' Each minimum is fetched from the company configuration by a numeric selector.
				' The same call is made with selectors 6, 0, 2, 3, 4 and 5, and the results are
				' stored in the variable named for each tax.
				vValorMinimoIR = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 0)

				'** Valor mínimo da tributação do PIS, COFINS e CSLL(servicos)
				vValorMinimoPis_Pag = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 2)
				vValorMinimoCof_Pag = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 3)
				vValorMinimoCsll_Pag = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 4)

				vValorMinimoINSS = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 5)
				' The additional INSS calculation is given a minimum of 0, while the other taxes
				' receive a value from the company configuration.
				vValorMinimoINSSAdicional = 0

				'**busca o codigo de classificação tributaria
				decCodClassTrib = camposNotaFiscal.NFPreencherValorMinimoDosImpostos(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe, 11)

				' The rest of this branch writes into the total-service record. A tax number is
				' copied only when it is set and greater than zero, and a tax code only when it is
				' set; otherwise the column is explicitly nulled, so no value from an earlier run
				' is left behind.
				With DTONFEntrada.infoNotaFiscalEntTotalServico
					.ValTotServ_nfets = vValorTotalServicos

					'IMPOSTO ISS:

					'** Grava o Nro de Imposto ISS para Serviço
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpISS) And objConfigImpostosCodigoServico.NumCimpISS > 0 Then
						.NumCimpISS_nfets = objConfigImpostosCodigoServico.NumCimpISS
					Else
						.SetColumnNull(.ColumnNames.NumCimpISS_nfets)
					End If

					'** Imposto ISS
					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoISS) Then
						.CodImpostoISS_nfets = objConfigImpostosCodigoServico.CodImpostoISS
					Else
						.SetColumnNull(.ColumnNames.CodImpostoISS_nfets)
					End If

					' The ISS base is the configured percentage of the service total, rounded to
					' two decimals by ArredN. For example, 80% of 1500 gives (80 / 100) * 1500 =
					' 1200.00.
					.PorcBaseCalculoISS_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoISS_csfp
					.ValBaseCalculoISS_nfets = Double.Parse(Comp.MetodosGerais.ArredN((.PorcBaseCalculoISS_nfets / 100) * vValorTotalServicos, 2))
					.PorcISS_nfets = objConfigImpostosCodigoServico.PorcISS_csfp
					.OrigemBaseCalcISS_nfets = OrigemValorBaseCalculo.Servicos

					'** Calcula o valor do Imposto ISS
					If objPessoas.DefaultView.Fields("TipoPes").Value = TiposPessoas.PessoaFisica Then
						'Verifica se o fornecedor é não-residente PF.
						.ValISS_nfets = Double.Parse(objConfigImpostosCodigoServico.ValorImpostoINSS)
					Else
						' For suppliers that are not individuals, the ISS value comes from
						' NFCalcularValorImpostoServico, using the ISS base, rate and company
						' minimum just set.
						.ValISS_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcISS_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoISS_nfets, 0, .PorcISS_nfets, 0, vValorMinimoISS, 0, False)
					End If

					' Deduct flags are copied from the configuration, and ISSNota is always set to
					' No in this method.
					.DeduzirNfISS_nfets = objConfigImpostosCodigoServico.DeduzirNfISS_csfp
					.ISSNota_nfets = NotaEmAbatimento.Nao

					'IMPOSTO IRRF:

					'** Grava o Nro de Imposto IRRF para Serviço
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpIRRF_csf) And objConfigImpostosCodigoServico.NumCimpIRRF_csf > 0 Then
						.NumCimpIRRF_nfets = objConfigImpostosCodigoServico.NumCimpIRRF_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpIRRF_nfets)
					End If

					'** Imposto IRRF
					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoIRRF_csf) Then
						.CodImpostoIRRF_nfets = objConfigImpostosCodigoServico.CodImpostoIRRF_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoIRRF_nfets)
					End If

					.PorcIRRF_nfets = objConfigImpostosCodigoServico.PorcIRRF_csf

					' For an individual supplier the IRRF base percentage is forced to 100, and
					' the base value is taken from the configuration's ValorImpostoIRRF instead of
					' a share of the service total.
					If objPessoas.DefaultView.Fields("TipoPes").Value = TiposPessoas.PessoaFisica Then
						'Verifica se o fornecedor é não-residente PF.
						.PorcBaseCalculoIRRF_nfets = 100
						.ValBaseCalculoIRRF_nfets = Double.Parse(objConfigImpostosCodigoServico.ValorImpostoIRRF)
					Else
						.PorcBaseCalculoIRRF_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoIRRF_csf
						' For other suppliers the base is the configured share of the service
						' total. For example, 100% of 1500 gives 1500.
						.ValBaseCalculoIRRF_nfets = Double.Parse(.PorcBaseCalculoIRRF_nfets / 100 * vValorTotalServicos)
					End If

					.OrigemBaseCalcIRRF_nfets = OrigemValorBaseCalculo.Servicos
					' IRRF is the only tax here that passes a deduction amount (ValorDeducaoIRRF)
					' to the calculation. The same amount is stored as the IRRF deduction
					' installment just below.
					.ValIRRF_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcIRRF_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoIRRF_nfets, _
																   0, .PorcIRRF_nfets, Double.Parse(objConfigImpostosCodigoServico.ValorDeducaoIRRF), vValorMinimoIR, _
																   1, False)

					.DeduzirNfIRRF_nfets = objConfigImpostosCodigoServico.DeduzirNfIRRF_csf
					.ValParcDeduzirIRRF_nfets = objConfigImpostosCodigoServico.ValorDeducaoIRRF

					'IMPOSTO PIS:

					'** Grava o Nro de Imposto PIS para Serviço
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpPIS_csf) And objConfigImpostosCodigoServico.NumCimpPIS_csf > 0 Then
						.NumCimpPIS_nfets = objConfigImpostosCodigoServico.NumCimpPIS_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpPIS_nfets)
					End If

					'** Imposto PIS
					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoPIS_csf) Then
						.CodImpostoPIS_nfets = objConfigImpostosCodigoServico.CodImpostoPIS_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoPIS_nfets)
					End If

					.PorcBaseCalculoPIS_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoPIS_csf
					' The PIS base follows the same rule as the others: percentage / 100 * service
					' total. For example, 65% of 2000 gives 1300.
					.ValBaseCalculoPIS_nfets = Double.Parse(.PorcBaseCalculoPIS_nfets / 100 * vValorTotalServicos)
					.PorcPIS_nfets = objConfigImpostosCodigoServico.PorcPIS_csf
					.OrigemBaseCalcPIS_nfets = OrigemValorBaseCalculo.Servicos
					' This first PIS value is computed with a zero minimum and the last argument
					' True. It is kept only when the PIS tax type counts as CSRF; otherwise the
					' Else below recomputes it with the PIS minimum and False.
					.ValPIS_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcPIS_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoPIS_nfets, 0, .PorcPIS_nfets, 0, 0, 3, True)
					.DeduzirNfPIS_nfets = objConfigImpostosCodigoServico.DeduzirNfPIS_csf

					'Valida PIS - CSRF
					boolSeCSRFPIS = False
					' PIS is flagged as CSRF only when its tax type is a CSRF type and a positive
					' tax number is configured. The joint CSRF test further down needs all three
					' of PIS, COFINS and CSLL to be flagged.
					If validacao.SeCodigoImpostoCSRF(CByte(objConfigImpostosCodigoServico.TipoImposto_PIS)) Then
						'Grava o Nro de Imposto PIS para Serviço
						If Not IsNothing(objConfigImpostosCodigoServico.NumCimpPIS_csf) And objConfigImpostosCodigoServico.NumCimpPIS_csf > 0 Then
							boolSeCSRFPIS = True
						End If
					Else
						' For a PIS that is not CSRF, this value replaces the one computed above,
						' now applying the company's own PIS minimum.
						.ValPIS_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcPIS_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoPIS_nfets, 0, .PorcPIS_nfets, 0, vValorMinimoPis_Pag, 3, False)

					End If


					'** Grava o Nro de Imposto COFINS para Serviço
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpCOFINS_csf) And objConfigImpostosCodigoServico.NumCimpCOFINS_csf > 0 Then
						' COFINS follows exactly the PIS steps: the number and code are copied or
						' nulled, the base and rate are set, a first value uses a zero minimum,
						' and a COFINS that is not CSRF is recomputed with its own minimum.
						.NumCimpCOFINS_nfets = objConfigImpostosCodigoServico.NumCimpCOFINS_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpCOFINS_nfets)
					End If


					'** Imposto COFINS
					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoCOFINS_csf) Then
						.CodImpostoCOFINS_nfets = objConfigImpostosCodigoServico.CodImpostoCOFINS_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoCOFINS_nfets)
					End If

					.PorcBaseCalculoCOFINS_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoCOFINS_csf
					.ValBaseCalculoCOFINS_nfets = Double.Parse(.PorcBaseCalculoCOFINS_nfets / 100 * vValorTotalServicos)
					.PorcCOFINS_nfets = objConfigImpostosCodigoServico.PorcCOFINS_csf
					.OrigemBaseCalcCOFINS_nfets = OrigemValorBaseCalculo.Servicos
					' The base value must already be set here, because it is passed as the COFINS
					' base.
					.ValCOFINS_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcCOFINS_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoCOFINS_nfets, 0, .PorcCOFINS_nfets, 0, 0, 4, True)
					.DeduzirNfCOFINS_nfets = objConfigImpostosCodigoServico.DeduzirNfCOFINS_csf

					'Valida COFINS - CSRF
					boolSeCSRFCOFINS = False

					' COFINS gets its CSRF flag on the same condition as PIS: a CSRF tax type and
					' a positive tax number.
					If validacao.SeCodigoImpostoCSRF(CByte(objConfigImpostosCodigoServico.TipoImposto_COFINS)) Then
						'Grava o Nro de Imposto COFINS
						If Not IsNothing(objConfigImpostosCodigoServico.NumCimpCOFINS_csf) And objConfigImpostosCodigoServico.NumCimpCOFINS_csf > 0 Then
							boolSeCSRFCOFINS = True
						End If
					Else
						.ValCOFINS_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcCOFINS_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoCOFINS_nfets, 0, .PorcCOFINS_nfets, 0, vValorMinimoCof_Pag, 4, False)

					End If

					'IMPOSTO CSLL:

					'** Grava o Nro de Imposto CSLL para Serviço
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpCSLL_csf) And objConfigImpostosCodigoServico.NumCimpCSLL_csf > 0 Then
						' CSLL repeats the PIS/COFINS pattern. Its target fields are spelled CSSL
						' while the configuration fields are spelled CSLL.
						.NumCimpCSLL_nfets = objConfigImpostosCodigoServico.NumCimpCSLL_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpCSLL_nfets)
					End If

					'** Imposto CSLL
					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoCSLL_csf) Then
						.CodImpostoCSSL_nfets = objConfigImpostosCodigoServico.CodImpostoCSLL_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoCSSL_nfets)
					End If

					.PorcBaseCalculoCSSL_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoCSLL_csf
					.ValBaseCalculoCSSL_nfets = Double.Parse(.PorcBaseCalculoCSSL_nfets / 100 * vValorTotalServicos)
					.PorcCSSL_nfets = objConfigImpostosCodigoServico.PorcCSLL_csf
					.OrigemBaseCalcCSSL_nfets = OrigemValorBaseCalculo.Servicos
					'** Calcula o valor do Imposto CSLL
					.ValCSSL_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcCSSL_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoCSSL_nfets, 0, .PorcCSSL_nfets, 0, 0, 5, True)

					.DeduzirNfCSSL_nfets = objConfigImpostosCodigoServico.DeduzirNfCSLL_csf

					'Valida CSLL - CSRF
					boolSeCSRFCSLL = False

					' CSLL completes the trio. Only when PIS, COFINS and CSLL are all flagged does
					' the joint threshold check run further down.
					If validacao.SeCodigoImpostoCSRF(CByte(objConfigImpostosCodigoServico.TipoImposto_CSLL)) Then
						' Grava o Nro de Imposto CSLL para Serviço
						If Not IsNothing(objConfigImpostosCodigoServico.NumCimpCSLL_csf) And objConfigImpostosCodigoServico.NumCimpCSLL_csf > 0 Then
							boolSeCSRFCSLL = True
						End If
					Else
						.ValCSSL_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcCSSL_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoCSSL_nfets, 0, .PorcCSSL_nfets, 0, vValorMinimoCsll_Pag, 5, False)

					End If

					'** Calcula deduções do INSS sobre vencimentos:

					'** Grava o Nro de Imposto INSS para Serviço
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpINSS_csf) And objConfigImpostosCodigoServico.NumCimpINSS_csf > 0 Then
						' INSS numbers and codes follow the same copy-or-null rule as ISS and
						' IRRF, including the check for a positive number.
						.NumCimpINSS_nfets = objConfigImpostosCodigoServico.NumCimpINSS_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpINSS_nfets)
					End If

					'** Imposto INSS
					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoINSS_csf) Then
						.CodImpostoINSS_nfets = objConfigImpostosCodigoServico.CodImpostoINSS_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoINSS_nfets)
					End If

					'Reforma Tributaria
					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpCBS_csf) Then
						' CBS and IBS numbers and codes are copied whenever they are set, without
						' the greater-than-zero check used for the older taxes.
						.NumCimpCBS_nfets = objConfigImpostosCodigoServico.NumCimpCBS_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpCBS_nfets)
					End If

					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoCBS_csf) Then
						.CodImpostoCBS_nfets = objConfigImpostosCodigoServico.CodImpostoCBS_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoCBS_nfets)
					End If

					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpIBSUF_csf) Then
						.NumCimpIBSUF_nfets = objConfigImpostosCodigoServico.NumCimpIBSUF_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpIBSUF_nfets)
					End If

					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoIBSUF_csf) Then
						.CodImpostoIBSUF_nfets = objConfigImpostosCodigoServico.CodImpostoIBSUF_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoIBSUF_nfets)
					End If

					If Not IsNothing(objConfigImpostosCodigoServico.NumCimpIBSMun_csf) Then
						.NumCimpIBSMun_nfets = objConfigImpostosCodigoServico.NumCimpIBSMun_csf
					Else
						.SetColumnNull(.ColumnNames.NumCimpIBSMun_nfets)
					End If

					If Not IsNothing(objConfigImpostosCodigoServico.CodImpostoIBSMun_csf) Then
						.CodImpostoIBSMun_nfets = objConfigImpostosCodigoServico.CodImpostoIBSMun_csf
					Else
						.SetColumnNull(.ColumnNames.CodImpostoIBSMun_nfets)
					End If

					' An individual supplier gets a 100% INSS base. Other suppliers use the
					' configured INSS base percentage.
					If objPessoas.DefaultView.Fields("TipoPes").Value = TiposPessoas.PessoaFisica Then
						'Verifica se o fornecedor é não-residente PF.
						.PorcBaseCalculoINSS_nfets = 100
					Else
						.PorcBaseCalculoINSS_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoINSS_csf
					End If


					' For example, with a 100% base and a service total of 1500, the INSS base is
					' 1500.
					.ValBaseCalculoINSS_nfets = Double.Parse(.PorcBaseCalculoINSS_nfets / 100 * vValorTotalServicos)
					.PorcINSS_nfets = objConfigImpostosCodigoServico.PorcINSS_csf
					.OrigemBaseCalcINSS_nfets = OrigemValorBaseCalculo.Servicos
					' The INSS value has to be final here, because the SPED Reinf marking on the
					' next statements reads ValINSS_nfets to decide whether the note is flagged.
					.ValINSS_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcINSS_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoINSS_nfets, 0, .PorcINSS_nfets, 0, vValorMinimoINSS, 6, False)
					.DeduzirNfINSS_nfets = objConfigImpostosCodigoServico.DeduzirNfINSS_csf

					'** Calcula a Base dos Benefícios Sociais: implementar depois...
					.ValBenSociais_nfets = 0

					'Verifica se a nota vai ser gerada EVENTO SPED REINF para o SERVIÇO
					DTONFEntrada.infoNotasFiscaisEnt.EnviarSPEDReinf_nfe = MarcarParaEnviarReinf(especie, tipoNF, .ValINSS_nfets, True, TipoNotaFiscais.Entrada)

					'** Calcula Imposto INSS Adicional:

					If objPessoas.DefaultView.Fields("TipoPes").Value = TiposPessoas.PessoaFisica Then
						'Verifica se o fornecedor é não-residente PF.
						.PorcBaseCalculoINSSAdicional_nfets = 100
					Else
						' Additional INSS uses the same base rule as INSS: 100% for an individual
						' supplier, otherwise the configured percentage of the service total.
						.PorcBaseCalculoINSSAdicional_nfets = objConfigImpostosCodigoServico.PorcBaseCalculoINSSAdicional_csf
					End If

					.ValBaseCalculoINSSAdicional_nfets = Double.Parse(.PorcBaseCalculoINSSAdicional_nfets / 100 * vValorTotalServicos)
					.PorcINSSAdicional_nfets = objConfigImpostosCodigoServico.PorcINSSAdicional_csf
					.OrigemBaseCalcINSSAdicional_nfets = OrigemValorBaseCalculo.Servicos
					.ValINSSAdicional_nfets = NFCalcularValorImpostoServico(.OrigemBaseCalcINSSAdicional_nfets, vValorTotalServicos, vValorTotalProduto, .ValBaseCalculoINSSAdicional_nfets, 0, .PorcINSSAdicional_nfets, 0, vValorMinimoINSSAdicional, 7, False)
					.DeduzirNfINSSAdicional_nfets = objConfigImpostosCodigoServico.DeduzirNfINSSAdicional_csf

					'**Tipo INSS Adicional
					If IsNothing(objConfigImpostosCodigoServico.TipoINSSAdicional_csf) Then
						.SetColumnNull(.ColumnNames.TipoINSSAdicional_nfets)
					Else
						' The configured additional INSS type is narrowed to a byte. When the type
						' is not set, the column is nulled instead.
						.TipoINSSAdicional_nfets = CByte(objConfigImpostosCodigoServico.TipoINSSAdicional_csf)
					End If

					' The two-argument If() puts an empty string in place of a missing service
					' code, so CodFisc_nfe is always assigned in this branch.
					DTONFEntrada.infoNotasFiscaisEnt.CodFisc_nfe = If(objConfigImpostosCodigoServico.CodServico_csfp, "")

					If Not IsNothing(objConfigImpostosCodigoServico.CodigoTtsr_csf) And (objConfigImpostosCodigoServico.CodigoTtsr_csf <> "") Then
						' These header codes are overwritten only when the configuration holds a
						' non-empty value. Otherwise the note keeps whatever it already had.
						DTONFEntrada.infoNotasFiscaisEnt.CodigoTtsr_nfe = objConfigImpostosCodigoServico.CodigoTtsr_csf
					End If

					If Not IsNothing(objConfigImpostosCodigoServico.CodigoTnrr_csf) And (objConfigImpostosCodigoServico.CodigoTnrr_csf <> "") Then
						DTONFEntrada.infoNotasFiscaisEnt.CodigoTnrr_nfe = objConfigImpostosCodigoServico.CodigoTnrr_csf
					End If

					'CodFisc_nfe - código de serviço
					If Not IsNothing(objConfigImpostosCodigoServico.CodServico_csfp) Then
						If objConfigImpostosCodigoServico.CodServico_csfp <> "" Then
							DTONFEntrada.infoNotasFiscaisEnt.CodFisc_nfe = objConfigImpostosCodigoServico.CodServico_csfp
						End If
					End If

					'CodTributacaoMunicipio_nfe - Codigo Trib Municipio
					If Not IsNothing(objConfigImpostosCodigoServico.CodTributacaoMunicipio_csfp) Then
						If objConfigImpostosCodigoServico.CodTributacaoMunicipio_csfp <> "" Then
							' The municipal tax code is copied only when it is non-empty, which
							' leaves any value already on the note in place.
							DTONFEntrada.infoNotasFiscaisEnt.CodTributacaoMunicipio_nfe = objConfigImpostosCodigoServico.CodTributacaoMunicipio_csfp
						End If
					End If

					' Credit bases and credit amounts are the per-item sums from the first loop,
					' stored as they are. The else branch stores them the same way.
					.ValBasePisCredito_nfets = vValBasesCredito_PIS
					.ValPisCredito_nfets = vValImpostosCredito_PIS
					.ValBaseCofinsCredito_nfets = vValBasesCredito_COFINS
					.ValCofinsCredito_nfets = vValImpostosCredito_COFINS

					' When all three are flagged as CSRF, their combined value from
					' CalcularValorCSRF is compared with the company setting read with selector 11
					' into decCodClassTrib. For example, a combined value of 8 against a setting
					' of 10 zeroes all three values and rates and clears their deduct flags
					' together.
					If boolSeCSRFPIS And boolSeCSRFCOFINS And boolSeCSRFCSLL Then
						If objGerCodigoServicos.CalcularValorCSRF(.ValPIS_nfets, .ValCOFINS_nfets, .ValCSSL_nfets) < CDbl(decCodClassTrib) Then
							.ValPIS_nfets = 0
							.ValCOFINS_nfets = 0
							.ValCSSL_nfets = 0
							.PorcPIS_nfets = 0
							.PorcCOFINS_nfets = 0
							.PorcCSSL_nfets = 0
							.DeduzirNfPIS_nfets = False
							.DeduzirNfCOFINS_nfets = False
							.DeduzirNfCSSL_nfets = False
						End If
					Else
						' When the joint CSRF rule does not apply, each tax is cleared on its own.
						' A tax whose value came out as 0 has its rate zeroed, so the note never
						' shows a rate without an amount.
						If .ValPIS_nfets = 0 Then
							.PorcPIS_nfets = 0
						End If
						If .ValCOFINS_nfets = 0 Then
							.PorcCOFINS_nfets = 0
						End If
						If .ValCSSL_nfets = 0 Then
							.PorcCSSL_nfets = 0
						End If
					End If
					' ISS, IRRF, INSS and additional INSS have the same rule applied whatever the
					' CSRF outcome: a zero value gets a zero rate.
					If .ValISS_nfets = 0 Then
						.PorcISS_nfets = 0
					End If
					If .ValIRRF_nfets = 0 Then
						.PorcIRRF_nfets = 0
					End If
					If .ValINSS_nfets = 0 Then
						.PorcINSS_nfets = 0
					End If
					If .ValINSSAdicional_nfets = 0 Then
						.PorcINSSAdicional_nfets = 0
					End If

					' The reductions are reset to 0 before the query, so they stay at 0 when the
					' process has no application row.
					.PorcentReducaoCBS_nfets = 0
					.PorcentReducaoIBS_nfets = 0
					SQLAplicProdInsumo = gervicesAplicacao.MontaConsultaAplicacaProdIns(numProcesso, DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe)
					' The query built for this process and company is run, and only its first row
					' is read. rst is reused here and no longer holds the company record loaded
					' earlier.
					rst = objAplicacaoProdInsumo.ExecuteSql(SQLAplicProdInsumo.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
					If Not rst.EOF Then
						.PorcentReducaoCBS_nfets = Double.Parse(rst.Fields("PorcentReducaoCBS_api").Value)
						.PorcentReducaoIBS_nfets = Double.Parse(rst.Fields("PorcentReducaoIBS_api").Value)
					End If

					'Caso o item não seja classif tributaria não exigir tributação cst vai com 00. Margens aliquotas ficam zeradas
					If servicoTributacao.ConsultarExigeTributacaoPorClassTrib(objConfigImpostosCodigoServico.NumClassTrib_csf) Then

						' CBS and IBS rates are taken only when the configured classification
						' requires taxation. The note date is passed as dd/MM/yyyy text, the state
						' rate uses the company UF and the municipal rate uses the company city.
						.PorcCBS_nfets = servicoTributacao.RetornaAliquotaCBSPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"))
						.PorcIBSUF_nfets = 0
						.PorcIBSMunicipio_nfets = 0

						' If no company row is found, both IBS rates stay at the 0 set just above,
						' while the CBS rate still applies.
						rstEmpresa = objGerEmpresas.ConsultarEmpresaNotaFiscal(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe)
						If Not (rstEmpresa.EOF) Then
							.PorcIBSUF_nfets = servicoTributacao.RetornaAliquotaIBSEstadualPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"), rstEmpresa.Fields("UF").Value.ToString())
							.PorcIBSMunicipio_nfets = servicoTributacao.RetornaAliquotaIBSMunicipalPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"), rstEmpresa.Fields("CodigoCidade").Value.ToString())
						End If
					Else
						' A classification that does not require taxation leaves all three rates
						' at 0, so the reform calculation below works with zero rates.
						.PorcCBS_nfets = 0
						.PorcIBSUF_nfets = 0
						.PorcIBSMunicipio_nfets = 0
					End If

					' PIS and COFINS are sent to the reform calculation only when they are
					' deducted from the note; otherwise 0 is sent. ISS is always sent, and the
					' discount is always 0.
					Dim dadosCalculoReformaTributaria As New GerReformaTributaria.DadosCalculoReformaTributariaDTO() With {
						.TotalServicos = vValorTotalServicos,
						.ValorDesconto = 0,
						.ValorPIS = If(DTONFEntrada.infoNotaFiscalEntTotalServico.DeduzirNfPIS_nfets, DTONFEntrada.infoNotaFiscalEntTotalServico.ValPIS_nfets, 0),
						.ValorCOFINS = If(DTONFEntrada.infoNotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets, DTONFEntrada.infoNotaFiscalEntTotalServico.ValCOFINS_nfets, 0),
						.ValorISS = DTONFEntrada.infoNotaFiscalEntTotalServico.ValISS_nfets,
						.AliquotaCBS = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcCBS_nfets,
						.AliquotaIBSUF = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcIBSUF_nfets,
						.AliquotaIBSMunicipio = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcIBSMunicipio_nfets,
						.PercentualReducaoCBS = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcentReducaoCBS_nfets,
						.PercentualReducaoIBS = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcentReducaoIBS_nfets,
						.NumClassTrib = objConfigImpostosCodigoServico.NumClassTrib_csf
					}

					' The values in the returned result replace all CBS/IBS base, value and
					' effective-rate fields of the totals.
					Dim resultadoCalculo As GerReformaTributaria.ResultadoCalculoReformaTributariaDTO = servicoTributacao.CalcularBaseEImpostosReformaTributaria(dadosCalculoReformaTributaria)

					'Preencher totais da NF
					.ValBaseCBSIBS_nfets = resultadoCalculo.BaseCalculo
					.ValCBS_nfets = resultadoCalculo.ValorCBS
					.ValIBSUF_nfets = resultadoCalculo.ValorIBSUF
					.ValIBSMunicipio_nfets = resultadoCalculo.ValorIBSMunicipio
					.PorcCBSEfetiva_nfets = resultadoCalculo.AliquotaCBSEfetiva
					.PorcIBSUFEfetiva_nfets = resultadoCalculo.AliquotaIBSUFEfetiva
					.PorcIBSMunicipioEfetiva_nfets = resultadoCalculo.AliquotaIBSMunicipioEfetiva

				End With
			Else

				'Se não preencheu "Calcular SEST SENAT" não traz codigo de cnae.
				With DTONFEntrada.infoNotaFiscalEntTotalServico
					' Without the process parameter, every tax gets a 100% base equal to the
					' service total, a 0 rate and the deduct flag set, and its number and code
					' columns are nulled.
					.ValTotServ_nfets = vValorTotalServicos

					'IMPOSTO ISS:

					'Nro de Imposto ISS
					.SetColumnNull(.ColumnNames.NumCimpISS_nfets)
					'Imposto ISS
					.SetColumnNull(.ColumnNames.CodImpostoISS_nfets)
					.PorcBaseCalculoISS_nfets = 100
					.ValBaseCalculoISS_nfets = vValorTotalServicos
					.PorcISS_nfets = 0
					.OrigemBaseCalcISS_nfets = OrigemValorBaseCalculo.Servicos
					' The value is still derived from the rate. For example, 0 / 100 * 1500 gives
					' 0, so every tax in this branch ends at 0.
					.ValISS_nfets = Double.Parse(.PorcISS_nfets / 100 * .ValBaseCalculoISS_nfets)
					.DeduzirNfISS_nfets = True
					.ISSNota_nfets = NotaEmAbatimento.Nao

					'IMPOSTO IRRF:

					'** Nro de Imposto IRRF
					.SetColumnNull(.ColumnNames.NumCimpIRRF_nfets)
					'** Imposto IRRF
					.SetColumnNull(.ColumnNames.CodImpostoIRRF_nfets)
					.PorcBaseCalculoIRRF_nfets = 100
					.ValBaseCalculoIRRF_nfets = vValorTotalServicos
					.PorcIRRF_nfets = 0
					.OrigemBaseCalcIRRF_nfets = OrigemValorBaseCalculo.Servicos
					.ValIRRF_nfets = Double.Parse(.PorcIRRF_nfets / 100 * .ValBaseCalculoIRRF_nfets)
					.DeduzirNfIRRF_nfets = True
					' No IRRF deduction installment applies in this branch.
					.ValParcDeduzirIRRF_nfets = 0

					'IMPOSTO PIS:

					'** Nro de Imposto PIS
					.SetColumnNull(.ColumnNames.NumCimpPIS_nfets)
					'** Imposto PIS
					.SetColumnNull(.ColumnNames.CodImpostoPIS_nfets)
					.PorcBaseCalculoPIS_nfets = 100
					.ValBaseCalculoPIS_nfets = vValorTotalServicos
					.PorcPIS_nfets = 0
					.OrigemBaseCalcPIS_nfets = OrigemValorBaseCalculo.Servicos
					.ValPIS_nfets = Double.Parse(.PorcPIS_nfets / 100 * .ValBaseCalculoPIS_nfets)
					.DeduzirNfPIS_nfets = True


					'IMPOSTO COFINS:

					'** Nro de Imposto COFINS
					.SetColumnNull(.ColumnNames.NumCimpCOFINS_nfets)
					'** Imposto COFINS
					.SetColumnNull(.ColumnNames.CodImpostoCOFINS_nfets)
					.PorcBaseCalculoCOFINS_nfets = 100
					.ValBaseCalculoCOFINS_nfets = vValorTotalServicos
					.PorcCOFINS_nfets = 0
					.OrigemBaseCalcCOFINS_nfets = OrigemValorBaseCalculo.Servicos
					.ValCOFINS_nfets = Double.Parse(.PorcCOFINS_nfets / 100 * .ValBaseCalculoCOFINS_nfets)
					.DeduzirNfCOFINS_nfets = True

					'IMPOSTO CSLL:

					'** Nro de Imposto CSLL
					.SetColumnNull(.ColumnNames.NumCimpCSLL_nfets)
					'** Imposto CSLL
					.SetColumnNull(.ColumnNames.CodImpostoCSSL_nfets)
					.PorcBaseCalculoCSSL_nfets = 100
					.ValBaseCalculoCSSL_nfets = vValorTotalServicos
					.PorcCSSL_nfets = 0
					.OrigemBaseCalcCSSL_nfets = OrigemValorBaseCalculo.Servicos
					.ValCSSL_nfets = Double.Parse(.PorcCSSL_nfets / 100 * .ValBaseCalculoCSSL_nfets)
					.DeduzirNfCSSL_nfets = True

					'** Calcula deduções do INSS sobre vencimentos:

					'** Nro de Imposto INSS
					.SetColumnNull(.ColumnNames.NumCimpINSS_nfets)
					'** Imposto INSS
					.SetColumnNull(.ColumnNames.CodImpostoINSS_nfets)
					.PorcBaseCalculoINSS_nfets = 100
					.ValBaseCalculoINSS_nfets = vValorTotalServicos
					.PorcINSS_nfets = 0
					.OrigemBaseCalcINSS_nfets = OrigemValorBaseCalculo.Servicos
					.ValINSS_nfets = Double.Parse(.PorcINSS_nfets / 100 * .ValBaseCalculoINSS_nfets)
					.DeduzirNfINSS_nfets = True

					'** Calcula a Base dos Benefícios Sociais: implementar depois...
					.ValBenSociais_nfets = 0

					'** Calcula Imposto INSS Adicional:

					.PorcBaseCalculoINSSAdicional_nfets = 100
					.ValBaseCalculoINSSAdicional_nfets = vValorTotalServicos
					.PorcINSSAdicional_nfets = 0
					.OrigemBaseCalcINSSAdicional_nfets = OrigemValorBaseCalculo.Servicos
					' Additional INSS ends at 0 here too, and its type column is nulled just
					' below.
					.ValINSSAdicional_nfets = Double.Parse(.PorcINSSAdicional_nfets / 100 * .ValBaseCalculoINSSAdicional_nfets)
					.DeduzirNfINSSAdicional_nfets = True
					'** Tipo INSS Adicional
					.SetColumnNull(.ColumnNames.TipoINSSAdicional_nfets)

					' The item-level credit sums are stored exactly as in the configured branch.
					.ValBasePisCredito_nfets = vValBasesCredito_PIS
					.ValPisCredito_nfets = vValImpostosCredito_PIS
					.ValBaseCofinsCredito_nfets = vValBasesCredito_COFINS
					.ValCofinsCredito_nfets = vValImpostosCredito_COFINS

					' *** REFORMA TRIBUTÁRIA ***

					'Nro de Imposto CBS
					.SetColumnNull(.ColumnNames.NumCimpCBS_nfets)
					'Imposto CBS
					.SetColumnNull(.ColumnNames.CodImpostoCBS_nfets)

					'Nro de Imposto IBSUF
					.SetColumnNull(.ColumnNames.NumCimpIBSUF_nfets)
					'Imposto IBSUF
					.SetColumnNull(.ColumnNames.CodImpostoIBSUF_nfets)

					'Nro de Imposto IBSMunicipio
					.SetColumnNull(.ColumnNames.NumCimpIBSMun_nfets)
					'Imposto IBSMunicipio
					.SetColumnNull(.ColumnNames.CodImpostoIBSMun_nfets)

					' These two assignments read and write the same fields, so the reduction
					' percentages keep whatever the record already held. The application query is
					' not run in this branch.
					.PorcentReducaoCBS_nfets = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcentReducaoCBS_nfets
					.PorcentReducaoIBS_nfets = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcentReducaoIBS_nfets

					' The CBS rate for the note date is applied here without any classification
					' check. The IBS rates again depend on finding the company row.
					.PorcCBS_nfets = servicoTributacao.RetornaAliquotaCBSPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"))
					.PorcIBSUF_nfets = 0
					.PorcIBSMunicipio_nfets = 0

					rstEmpresa = objGerEmpresas.ConsultarEmpresaNotaFiscal(DTONFEntrada.infoNotasFiscaisEnt.Empresa_nfe)
					If Not (rstEmpresa.EOF) Then
						.PorcIBSUF_nfets = servicoTributacao.RetornaAliquotaIBSEstadualPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"), rstEmpresa.Fields("UF").Value.ToString())
						.PorcIBSMunicipio_nfets = servicoTributacao.RetornaAliquotaIBSMunicipalPorDataNF(DTONFEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe.ToString("dd/MM/yyyy"), rstEmpresa.Fields("CodigoCidade").Value.ToString())
					End If


					' NumClassTrib is sent as 0 here, while the configured branch sends the
					' configuration's classification. PIS and COFINS arrive as 0 because both
					' values were set to 0 above.
					Dim dadosCalculoReformaTributaria As New GerReformaTributaria.DadosCalculoReformaTributariaDTO() With {
						.TotalServicos = vValorTotalServicos,
						.ValorDesconto = 0,
						.ValorPIS = If(DTONFEntrada.infoNotaFiscalEntTotalServico.DeduzirNfPIS_nfets, DTONFEntrada.infoNotaFiscalEntTotalServico.ValPIS_nfets, 0),
						.ValorCOFINS = If(DTONFEntrada.infoNotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets, DTONFEntrada.infoNotaFiscalEntTotalServico.ValCOFINS_nfets, 0),
						.ValorISS = DTONFEntrada.infoNotaFiscalEntTotalServico.ValISS_nfets,
						.AliquotaCBS = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcCBS_nfets,
						.AliquotaIBSUF = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcIBSUF_nfets,
						.AliquotaIBSMunicipio = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcIBSMunicipio_nfets,
						.PercentualReducaoCBS = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcentReducaoCBS_nfets,
						.PercentualReducaoIBS = DTONFEntrada.infoNotaFiscalEntTotalServico.PorcentReducaoIBS_nfets,
						.NumClassTrib = 0
					}

					' The result fills the CBS/IBS fields the same way as in the configured
					' branch.
					Dim resultadoCalculo As GerReformaTributaria.ResultadoCalculoReformaTributariaDTO = servicoTributacao.CalcularBaseEImpostosReformaTributaria(dadosCalculoReformaTributaria)

					'Preencher totais da NF com os valores calculados da Reforma Tributária
					.ValBaseCBSIBS_nfets = resultadoCalculo.BaseCalculo
					.ValCBS_nfets = resultadoCalculo.ValorCBS
					.ValIBSUF_nfets = resultadoCalculo.ValorIBSUF
					.ValIBSMunicipio_nfets = resultadoCalculo.ValorIBSMunicipio
					.PorcCBSEfetiva_nfets = resultadoCalculo.AliquotaCBSEfetiva
					.PorcIBSUFEfetiva_nfets = resultadoCalculo.AliquotaIBSUFEfetiva
					.PorcIBSMunicipioEfetiva_nfets = resultadoCalculo.AliquotaIBSMunicipioEfetiva
				End With
			End If

		Catch ex As Exception
			' The exception is rethrown unchanged with its original stack, so a parse or lookup
			' failure reaches the caller after part of the totals record has already been written.
			Throw
		End Try

	End Sub


#End Region


End Class
