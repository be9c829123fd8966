' Copies proposal data held in recordset-style wrappers (clients, items and generated
' installments) into lists of API model objects, and balances a list of installment plans against
' the net proposal total. Each reader walks its wrapper's DefaultView from the current row until
' EOF, building one model object per row and calling MoveNext on the wrapper to advance. Because
' the cursor is left at EOF, a second read of the same wrapper returns an empty list unless it is
' repositioned first. The methods share no state; each takes its source as a parameter and returns
' a new list.
Imports System.Net.Http
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.Utils.Web.UI
Imports UAUApi.Models
Imports UAUApi.Models.ModeloVenda
Imports UAUApi.Models.Proposta
Imports System.Data.Odbc
Imports Talledex.Utils.Web.Utilitarios
Imports TalleDex.UI.Web
Imports Talledex.UAU.DAL
Imports Talledex.UAU.WUI
Imports System.Web.Http.Results
Imports System.Web.Http.Controllers
Imports TalleDex.UI.Web.Utilitarios
Imports UAUApi.Models.ModeloVenda.ContratoVenda
Imports SWs = UAU.ContratosVendas.Services
Imports UAUApi.Models.Comercial
Imports System.Net.Mail
Imports System.Linq
Imports UAUApi.Models.Reserva
Imports FluentValidation.WebApi
Imports UAUApi.Models.Proposta.Validation
Imports UAUApi.Models.Retorno
Imports UAU.ContratosVendas.Services

Namespace Proposta

#Region "ProspostaController"

    Partial Public Class PropostaController
        Inherits System.Web.Http.ApiController

#Region "Métodos Privados"

#Region "Proposta"

        ''' <summary>
        ''' Builds one propostaCliente per remaining client row, copying the client number, holder
        ''' percentage, client type and boleto flag. The result is empty when the cursor is already
        ''' at EOF on entry.
        ''' </summary>
        Private Function PreencherDadosClienteProposta(ByVal propCliente As PropostaClientes) As List(Of propostaCliente)
            Dim itemClienteProposta As New List(Of propostaCliente)
            ' The loop ends only because propCliente.MoveNext advances the same view whose EOF is
            ' tested here; without that call it would never terminate.
            While propCliente.DefaultView.EOF = False
                Dim pessoa As New propostaCliente
                ' Field values arrive as Object and are converted implicitly to the property
                ' types, so a value that does not convert raises an exception and aborts the whole
                ' read, discarding the rows already built.
                pessoa.numCliente = propCliente.DefaultView.Fields("NumPptCliente_pcli").Value
                pessoa.porcTitular = propCliente.DefaultView.Fields("PorcTitular_Pcli").Value
                pessoa.tipocliente = propCliente.DefaultView.Fields("Tipo_Pcli").Value
                pessoa.emiteBoleto = propCliente.DefaultView.Fields("EmiteBoleto_pcli").Value
                itemClienteProposta.Add(pessoa)
                propCliente.MoveNext()
            End While
            Return itemClienteProposta
        End Function

        ''' <summary>
        ''' Função que preenche os dados de itens da proposta
        ''' </summary>
        ''' <param name="propItens">Objeto penPropostaItem </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function PreencherDadosItensProposta(ByVal propItens As PropostaItens) As List(Of itensProposta)
            ' One itensProposta is created per row still ahead of the cursor; an empty result
            ' means the cursor was at EOF on entry.
            Dim itemPorposata As New List(Of itensProposta)
            While propItens.DefaultView.EOF = False
                Dim item As New itensProposta

                ' Each column is copied only when it is not DBNull, so a null column leaves the
                ' property at whatever value New itensProposta gives it instead of attempting a
                ' conversion from DBNull.
                If Not IsDBNull(propItens.DefaultView.Fields("Empresa_pit").Value) Then item.codEmpresa = propItens.DefaultView.Fields("Empresa_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("Prod_pit").Value) Then item.codProduto = propItens.DefaultView.Fields("Prod_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("NumPer_pit").Value) Then item.NumPersonalizacao = propItens.DefaultView.Fields("NumPer_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("PrecoProd_pit").Value) Then item.precoProduto = propItens.DefaultView.Fields("PrecoProd_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("Qtde_pit").Value) Then item.qtdeProduto = propItens.DefaultView.Fields("Qtde_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("Contrato_pit").Value) Then item.Contrato = propItens.DefaultView.Fields("Contrato_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("Item_pit").Value) Then item.itemProduto = propItens.DefaultView.Fields("Item_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("ValComissaoDir_pit").Value) Then item.valComissaoDireta = propItens.DefaultView.Fields("ValComissaoDir_pit").Value
                If Not IsDBNull(propItens.DefaultView.Fields("PorcentComissao_pit").Value) Then item.porcentualComissao = propItens.DefaultView.Fields("PorcentComissao_pit").Value
                itemPorposata.Add(item)
                ' Advancing here moves to the next item row; the loop condition re-reads EOF on
                ' DefaultView after each move.
                propItens.MoveNext()
            End While

            Return itemPorposata
        End Function

        ''' <summary>
        ''' Maps each remaining installment row to a PropostaParcelasGeradas, covering number,
        ''' dates, value, interest, index plan, group and the charge flags. Like the item reader,
        ''' every column is copied only when it is not DBNull, so absent columns keep the new
        ''' object's defaults.
        ''' </summary>
        Private Function PreencherDadosParcelasProposta(ByVal propParcelas As PropostaParcela) As List(Of Models.ModeloVenda.PropostaParcelasGeradas)
            Dim itemParcelasGeradas As New List(Of Models.ModeloVenda.PropostaParcelasGeradas)
            While propParcelas.DefaultView.EOF = False
                Dim parcela As New Models.ModeloVenda.PropostaParcelasGeradas

                With parcela
                    If Not IsDBNull(propParcelas.DefaultView.Fields("NumParcGer_ppar").Value) Then .chaveParcelaGerada = propParcelas.DefaultView.Fields("NumParcGer_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("Tipo_pPar").Value) Then .tipoParcela = propParcelas.DefaultView.Fields("Tipo_pPar").Value

                    If Not IsDBNull(propParcelas.DefaultView.Fields("NumParc_ppar").Value) Then .numeroParcela = propParcelas.DefaultView.Fields("NumParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("DataParc_ppar").Value) Then .dataIncioParcela = propParcelas.DefaultView.Fields("DataParc_ppar").Value
                    ' Double.Parse takes a String, so the field value is first turned into text
                    ' and then parsed with the current culture; a value such as 1500.75 comes back
                    ' as 1500.75 when both steps use the same culture.
                    If Not IsDBNull(propParcelas.DefaultView.Fields("Valor_ppar").Value) Then .valorParcela = Double.Parse(propParcelas.DefaultView.Fields("Valor_ppar").Value)
                    If Not IsDBNull(propParcelas.DefaultView.Fields("JurosParc_ppar").Value) Then .jurosParcela = Double.Parse(propParcelas.DefaultView.Fields("JurosParc_ppar").Value)
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CodTv_ppar").Value) Then .tipoVencimentoParcela = propParcelas.DefaultView.Fields("CodTv_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CodIdx_ppar").Value) Then .planoIndexReajuste = propParcelas.DefaultView.Fields("CodIdx_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("AmortParc_ppar").Value) Then .amortizacaoParcela = propParcelas.DefaultView.Fields("AmortParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("BeginEndParc_ppar").Value) Then .beginEndParcela = propParcelas.DefaultView.Fields("BeginEndParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("DataIdxParc_ppar").Value) Then .dataPlanoIndexParcela = propParcelas.DefaultView.Fields("DataIdxParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("DataJurParc_ppar").Value) Then .dataJurosParcela = propParcelas.DefaultView.Fields("DataJurParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("TotParc_ppar").Value) Then .qtdTotalParcela = propParcelas.DefaultView.Fields("TotParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("Data_ppar").Value) Then .dataVencimento = propParcelas.DefaultView.Fields("Data_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("GrupoIdx_ppar").Value) Then .planoIndexParcela = propParcelas.DefaultView.Fields("GrupoIdx_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("GrupoParc_ppar").Value) Then .grupoParcela = propParcelas.DefaultView.Fields("GrupoParc_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarMulta_ppar").Value) Then .cobrarMulta = propParcelas.DefaultView.Fields("CobrarMulta_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarJurosAtr_ppar").Value) Then .cobrarJurosAtraso = propParcelas.DefaultView.Fields("CobrarJurosAtr_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarImposto_ppar").Value) Then .cobrarImposto = propParcelas.DefaultView.Fields("CobrarImposto_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarCPMF_ppar").Value) Then .cobrarCPMF = propParcelas.DefaultView.Fields("CobrarCPMF_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("TotParcGrupo_ppar").Value) Then .qtdTotalGrupo = propParcelas.DefaultView.Fields("TotParcGrupo_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("DtJurosComJuros_ppar").Value) Then .jurosComJuros = propParcelas.DefaultView.Fields("DtJurosComJuros_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CarenciaAtraso_ppar").Value) Then .carenciaAtraso = propParcelas.DefaultView.Fields("CarenciaAtraso_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CarenciaAtrasoCorrecao_ppar").Value) Then .carenciaAtrasoCorrecao = propParcelas.DefaultView.Fields("CarenciaAtrasoCorrecao_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarJurosProRata_ppar").Value) Then .cobrarJurosProRata = propParcelas.DefaultView.Fields("CobrarJurosProRata_ppar").Value

                    If Not IsDBNull(propParcelas.DefaultView.Fields("DataSegJuros_ppar").Value) Then .dataSegundoJuros = propParcelas.DefaultView.Fields("DataSegJuros_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("PorcSegJuros_ppar").Value) Then .percentualSegundoJuros = Double.Parse(propParcelas.DefaultView.Fields("PorcSegJuros_ppar").Value)
                    ' IIf turns the column's truth value into 1 or 0, so True is stored as 1 and
                    ' False as 0, whereas the other flag columns are copied as they are.
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_ppar").Value) Then .cobrarJurosProRataPrimeiroMes = IIf(propParcelas.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_ppar").Value, 1, 0)

                    If Not IsDBNull(propParcelas.DefaultView.Fields("DataIniPeriodoAluguel_ppar").Value) Then .dataInicioAluguel = propParcelas.DefaultView.Fields("DataIniPeriodoAluguel_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("CobrarTaxaAdm_ppar").Value) Then .cobrarTaxaAdministrativa = propParcelas.DefaultView.Fields("CobrarTaxaAdm_ppar").Value
                    If Not IsDBNull(propParcelas.DefaultView.Fields("NumMdrPreferencial_ppar").Value) Then .meioPreferencialRecebimento = propParcelas.DefaultView.Fields("NumMdrPreferencial_ppar").Value

                End With

                itemParcelasGeradas.Add(parcela)
                propParcelas.MoveNext()
            End While
            ' The list keeps the order in which the rows were read from the view.
            Return itemParcelasGeradas
        End Function

        ''' <summary>
        ''' Adjusts only the last plan in paramParc so that the plan totals add up to
        ''' totPropostaLiqProp, with that plan absorbing the whole difference. An empty list leaves
        ''' everything unchanged because the loop body never runs. The function declares no return
        ''' type and has no Return statement, so the call is made for its effect on the list, not
        ''' for its result.
        ''' </summary>
        Private Function RetirarDifParamParcelas(ByRef paramParc As List(Of propostaParametroParcelas), totPropostaLiqProp As Double)
            Try

                ' AsEnumerable makes Reverse bind to the LINQ extension, which yields the elements
                ' last-to-first without reordering the list; List(Of T).Reverse would reverse
                ' paramParc in place and return nothing. The first element visited is therefore
                ' the last plan.
                For Each parametro As propostaParametroParcelas In paramParc.AsEnumerable.Reverse
                    ' The sum covers every plan, fixed-value ones too, and includes the last plan's
                    ' current value. Example: net total 1000, the plans sum to 990, so the last
                    ' plan gains 10. If they sum to 1010, it loses 10.
                    parametro.valorTotalParcela += totPropostaLiqProp - paramParc.Select(Function(parcelas) parcelas.valorTotalParcela).Sum()
                    ' Leaving after the first iteration is what limits the correction to a single
                    ' plan; without it every plan would be adjusted in turn, each against a sum
                    ' that already includes the earlier corrections.
                    Exit For
                Next
            Catch
                ' Throw with no argument rethrows the caught exception with its original stack
                ' trace, so the Try block adds no handling of its own and any failure reaches the
                ' caller unchanged.
                Throw
            End Try

        End Function

#End Region

#End Region

    End Class
#End Region

End Namespace
