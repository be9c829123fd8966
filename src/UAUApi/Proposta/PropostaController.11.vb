' Two private helpers of the proposal controller turn recordset-style repository objects into
' lists of API models. Each one walks its object's DefaultView from the current row until EOF and
' creates one model per row. It copies every column that is not DBNull into the matching property
' with a cast, appends the model and advances with MoveNext. Neither helper rewinds the view
' first, so rows already passed before the call are left out, and the view is at EOF when the
' helper returns.
Imports System.Net.Http
Imports System.Web.Http
Imports System.Web.Http.Description
Imports System.Web.Http.Cors
Imports System.Web.Http.ModelBinding
Imports System.Security.Claims

Imports UAUApi.Services
Imports UAUApi.Services.ServicesCore
Imports UAUApi.Models
Imports UAUApi.Models.Proposta

Imports UAUApi.ExternalServices.ExternalServicesCore
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports UAU.CalculoParcelas.Services.Interfaces
Imports UAU.Helpers
Imports Swashbuckle.Swagger.Annotations

Namespace Proposta
	Partial Public Class PropostaController
		Inherits System.Web.Http.ApiController

		''' <summary>
		''' Builds one propostaParametroParcelas for each remaining row of installment parameters.
		''' If the view is already at EOF, it returns an empty list rather than Nothing.
		''' </summary>
		Private Function PreencherDadosParamParcelasProposta(propParamParc As PropostaLogParc) As List(Of Models.Proposta.propostaParametroParcelas)
			Dim lista As List(Of Models.Proposta.propostaParametroParcelas) = New List(Of Models.Proposta.propostaParametroParcelas)
			Dim obj As Models.Proposta.propostaParametroParcelas
			' The outer With lets .DefaultView and .MoveNext refer to the parameter. Inside the
			' inner With obj, a leading dot means the model, so each field read names
			' propParamParc explicitly.
			With propParamParc

				' The loop ends only through MoveNext reaching EOF. If a cast fails on any row,
				' the exception leaves the method and none of the rows read so far are returned.
				Do While Not (.DefaultView.EOF)
					obj = New Models.Proposta.propostaParametroParcelas

					With obj

						' A DBNull column leaves its property at the model's default. CType to
						' Short throws if the stored number is outside Short's range.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("NumParam_plp").Value)) Then .NumParametro = CType(propParamParc.DefaultView.Fields("NumParam_plp").Value, Short)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("TipoPar_plp").Value)) Then .tipoParcela = CType(propParamParc.DefaultView.Fields("TipoPar_plp").Value, String)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("NumParc_plp").Value)) Then .numParcela = CType(propParamParc.DefaultView.Fields("NumParc_plp").Value, Integer)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("Valor_plp").Value)) Then .valorParcela = CType(propParamParc.DefaultView.Fields("Valor_plp").Value, Double)
						' Group total is the installment value times the installment count,
						' rounded to two places. For example, 333.333 × 3 = 999.999, which becomes
						' 1000.00. Both Valor_plp and NumParc_plp are checked for DBNull here.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("Valor_plp").Value)) AndAlso (Not IsDBNull(propParamParc.DefaultView.Fields("NumParc_plp").Value)) Then .valorTotalParcela = MetodosGerais.ArredN(CType(propParamParc.DefaultView.Fields("Valor_plp").Value * propParamParc.DefaultView.Fields("NumParc_plp").Value, Double), 2)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("PorcJuros_plp").Value)) Then .juros = CType(propParamParc.DefaultView.Fields("PorcJuros_plp").Value, Double)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("CodTv_plp").Value)) Then .frequencia = CType(propParamParc.DefaultView.Fields("CodTv_plp").Value, String)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("IdxReaj_plp").Value)) Then .reajuste = CType(propParamParc.DefaultView.Fields("IdxReaj_plp").Value, String)
						' Amort_plp, BeginEnd_plp and DtJurosComJuros_plp are cast to Byte, so a
						' value above 255 or below 0 throws an overflow exception.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("Amort_plp").Value)) Then .amortizacao = CType(propParamParc.DefaultView.Fields("Amort_plp").Value, Byte)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("BeginEnd_plp").Value)) Then .beginEnd = CType(propParamParc.DefaultView.Fields("BeginEnd_plp").Value, Byte)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("DataParc_plp").Value)) Then .dataParcela = CType(propParamParc.DefaultView.Fields("DataParc_plp").Value, Date)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("DataJuros_plp").Value)) Then .dataJuros = CType(propParamParc.DefaultView.Fields("DataJuros_plp").Value, Date)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("DataReaj_plp").Value)) Then .dataReajuste = CType(propParamParc.DefaultView.Fields("DataReaj_plp").Value, Date)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("DtJurosComJuros_plp").Value)) Then .jurosComJuros = CType(propParamParc.DefaultView.Fields("DtJurosComJuros_plp").Value, Byte)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("GrupoIdx_plp").Value)) Then .planoIndexParcela = CType(propParamParc.DefaultView.Fields("GrupoIdx_plp").Value, Short)
						' TipoValor_plp is compared with True and mapped to a byte flag. A true
						' value gives 1 and anything else gives 0, so the model stores 0/1 rather
						' than a Boolean. IIf returns Object, hence the outer CType.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("TipoValor_plp").Value)) Then .tipoValor = CType(IIf(propParamParc.DefaultView.Fields("TipoValor_plp").Value = True, 1, 0), Byte)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("CarenciaAtraso_plp").Value)) Then .carenciaAtraso = CType(propParamParc.DefaultView.Fields("CarenciaAtraso_plp").Value, Integer)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("CarenciaAtrasoCorrecao_plp").Value)) Then .carenciaAtrasoCorrecao = CType(propParamParc.DefaultView.Fields("CarenciaAtrasoCorrecao_plp").Value, Integer)
						If (Not IsDBNull(propParamParc.DefaultView.Fields("CobrarJurosProRata_plp").Value)) Then .cobrarJurosProRata = CType(propParamParc.DefaultView.Fields("CobrarJurosProRata_plp").Value, Byte)
						' Cast to a nullable Date, unlike the other date columns, which use a
						' plain Date.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("DataSegJuros_plp").Value)) Then .dataSegundoJuros = CType(propParamParc.DefaultView.Fields("DataSegJuros_plp").Value, Date?)
						' The second interest percentage keeps 6 places, as the model parameters'
						' one does (PorcSegJuros_pmp).
						If (Not IsDBNull(propParamParc.DefaultView.Fields("PorcSegJuros_plp").Value)) Then .percentualSegundoJuros = CType(MetodosGerais.ArredN(propParamParc.DefaultView.Fields("PorcSegJuros_plp").Value, 6), Double?)
						' Same True-to-1, otherwise-0 mapping as TipoValor_plp.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_plp").Value)) Then .cobrarJurosProRataPrimeiroMes = CType(IIf(propParamParc.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_plp").Value = True, 1, 0), Byte)
						' Competencia_plp goes to a nullable Byte, so values outside 0–255 still
						' throw.
						If (Not IsDBNull(propParamParc.DefaultView.Fields("Competencia_plp").Value)) Then .competencia = CType(propParamParc.DefaultView.Fields("Competencia_plp").Value, Byte?)

					End With
					' The model is added even when every column was DBNull, so the list has
					' exactly one entry per row visited.
					lista.Add(obj)
					' This dot binds to the outer With, so it advances propParamParc. Without it,
					' the loop would never reach EOF.
					.MoveNext()
				Loop
			End With
			Return lista
		End Function
		''' <summary>
		''' Mirrors the installment helper for commission rows. It builds one comissaoProposta per
		''' remaining row of the commission view, starting at its current position.
		''' </summary>
		Private Function PreencherDadosComissaoProposta(propComissao As PropostaComissao) As List(Of Models.Proposta.comissaoProposta)
			Dim lista As List(Of Models.Proposta.comissaoProposta) = New List(Of Models.Proposta.comissaoProposta)
			Dim obj As Models.Proposta.comissaoProposta
			With propComissao

				' An empty or already-exhausted view yields an empty list.
				Do While Not (.DefaultView.EOF)
					obj = New Models.Proposta.comissaoProposta

					With obj

						If (Not IsDBNull(propComissao.DefaultView.Fields("Num_pcs").Value)) Then .numComissao = CType(propComissao.DefaultView.Fields("Num_pcs").Value, Integer)
						If (Not IsDBNull(propComissao.DefaultView.Fields("CodPes_pcs").Value)) Then .codPessoa = CType(propComissao.DefaultView.Fields("CodPes_pcs").Value, Integer)
						' The percentage and the value are copied independently. Neither is
						' derived from the other here, so a row can carry both, either or neither.
						If (Not IsDBNull(propComissao.DefaultView.Fields("PorcComissao_pcs").Value)) Then .PorcComissao = CType(propComissao.DefaultView.Fields("PorcComissao_pcs").Value, Double)
						If (Not IsDBNull(propComissao.DefaultView.Fields("ValComissao_pcs").Value)) Then .valorComissao = CType(propComissao.DefaultView.Fields("ValComissao_pcs").Value, Double)
						If (Not IsDBNull(propComissao.DefaultView.Fields("TipoPgto_pcs").Value)) Then .tipoPagamento = CType(propComissao.DefaultView.Fields("TipoPgto_pcs").Value, Byte)
						If (Not IsDBNull(propComissao.DefaultView.Fields("TipoLanc_pcs").Value)) Then .tipoLancamento = CType(propComissao.DefaultView.Fields("TipoLanc_pcs").Value, Byte)
						' Only RegraLiberacao_pcs uses a nullable Byte. The other byte flags in
						' this method are plain Byte.
						If (Not IsDBNull(propComissao.DefaultView.Fields("RegraLiberacao_pcs").Value)) Then .regraLiberacao = CType(propComissao.DefaultView.Fields("RegraLiberacao_pcs").Value, Byte?)
						If (Not IsDBNull(propComissao.DefaultView.Fields("GerarProcesso_pcs").Value)) Then .gerarProcesso = CType(propComissao.DefaultView.Fields("GerarProcesso_pcs").Value, Byte)
						If (Not IsDBNull(propComissao.DefaultView.Fields("IndicaCaptador_pcs").Value)) Then .indicaCaptador = CType(propComissao.DefaultView.Fields("IndicaCaptador_pcs").Value, Byte)
						' CodCad_pcs is read as text, even though it fills a property named for a
						' code.
						If (Not IsDBNull(propComissao.DefaultView.Fields("CodCad_pcs").Value)) Then .codigoCargo = CType(propComissao.DefaultView.Fields("CodCad_pcs").Value, String)
						' CType to Boolean turns any nonzero number into True and zero into False.
						' ParteHierarquia_pcs and GerarComissao_pcs are stored as Boolean, unlike
						' the byte flags above.
						If (Not IsDBNull(propComissao.DefaultView.Fields("ParteHierarquia_pcs").Value)) Then .parteHierarquia = CType(propComissao.DefaultView.Fields("ParteHierarquia_pcs").Value, Boolean)
						If (Not IsDBNull(propComissao.DefaultView.Fields("GerarComissao_pcs").Value)) Then .gerarComissao = CType(propComissao.DefaultView.Fields("GerarComissao_pcs").Value, Boolean)
						If (Not IsDBNull(propComissao.DefaultView.Fields("ValAcrescimo_pcs").Value)) Then .valorAcrescimo = CType(propComissao.DefaultView.Fields("ValAcrescimo_pcs").Value, Double)
						' The user and date for the surcharge are copied as stored. They are not
						' checked against ValAcrescimo_pcs, and likewise the discount user and
						' date are not checked against ValDesconto_pcs.
						If (Not IsDBNull(propComissao.DefaultView.Fields("UsrAcrescimo_pcs").Value)) Then .usrAcrescimo = CType(propComissao.DefaultView.Fields("UsrAcrescimo_pcs").Value, String)
						If (Not IsDBNull(propComissao.DefaultView.Fields("DataAcrescimo_pcs").Value)) Then .dataAcrescimo = CType(propComissao.DefaultView.Fields("DataAcrescimo_pcs").Value, Date)
						If (Not IsDBNull(propComissao.DefaultView.Fields("ValDesconto_pcs").Value)) Then .valorDesconto = CType(propComissao.DefaultView.Fields("ValDesconto_pcs").Value, Double)
						If (Not IsDBNull(propComissao.DefaultView.Fields("UsrDesconto_pcs").Value)) Then .usrDesconto = CType(propComissao.DefaultView.Fields("UsrDesconto_pcs").Value, String)
						If (Not IsDBNull(propComissao.DefaultView.Fields("DataDesconto_pcs").Value)) Then .dataDesconto = CType(propComissao.DefaultView.Fields("DataDesconto_pcs").Value, Date)

					End With
					lista.Add(obj)
					' Advances the commission view. This is the only thing that ends the loop.
					.MoveNext()
				Loop
			End With

			' The returned list holds new model objects filled with converted values, in the
			' view's row order.
			Return lista
		End Function

	End Class
End Namespace
