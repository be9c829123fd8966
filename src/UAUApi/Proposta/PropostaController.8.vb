' Turns a DataTable of generated installment rows into a list of PropostaParcelasGeradas objects
' for the PropostaController. The single helper reads the same fixed set of column names from
' every row and copies each value into a matching property. A null column is usually skipped,
' which leaves that property at whatever the new object starts with. Three columns become explicit
' nullable Date or Double values, and one falls back to zero, so callers can tell an absent value
' from a stored one. The list keeps the row order of the table.
Imports UAU.Comp.Negocio
Imports UAU.Comp.Vendas
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Newtonsoft.Json
Imports UAU.Emiss.Contratos
Imports UAU.Emiss.Contratos.Interfaces
Imports UAU.WUI
Imports UAUApi.Models
Imports UAU.Repositorio
Imports UAU.Repositorio.Interfaces
Imports UAUApi.Models.ModeloVenda
Imports System.Web
Imports UAU.VendasProxy
Imports UAU.Comp.DAL
Imports UAU.Comp.Vendas.Negocio
Imports UAU.Comp.Vendas.Modelo
Imports UAU.Geral.AppService.Interfaces
Imports UAU.Obras.Negocio
Imports UAU.Helpers.Replication
Imports UAU.Comp.Fiscal.Interfaces


Namespace Proposta
    Partial Public Class PropostaController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Builds one PropostaParcelasGeradas per DataRow and returns them in table order, so an
        ''' empty table gives an empty list. Every column named below must exist in the table,
        ''' because DataRow.Item throws ArgumentException for an unknown column name. Most values
        ''' come out of row.Item as Object and are converted to the property's type when assigned. A
        ''' value that cannot be converted throws, and the rest of the table is then not processed.
        ''' </summary>
        Private Function ConverterDataTableParaLista(dataTable As DataTable) As List(Of PropostaParcelasGeradas)
            Dim lista As New List(Of PropostaParcelasGeradas)()
            ' Each row is handled on its own, and no state carries over between iterations.
            For Each row As DataRow In dataTable.Rows
                Dim contrato As New PropostaParcelasGeradas()
                With contrato
                    ' The IsDBNull guard is what keeps a database null from being assigned to a
                    ' typed property, where the conversion would fail. When the column is null,
                    ' the property keeps its initial value instead.
                    If Not IsDBNull(row.Item("NumParcGer_Prc")) Then .chaveParcelaGerada = row.Item("NumParcGer_Prc")
                    If Not IsDBNull(row.Item("Tipo_Prc")) Then .tipoParcela = row.Item("Tipo_Prc")
                    If Not IsDBNull(row.Item("NumParc_Prc")) Then .numeroParcela = row.Item("NumParc_Prc")
                    ' DtParc_prc feeds dataIncioParcela here, while Data_Prc feeds dataVencimento
                    ' further down, so the two dates must not be swapped when columns are added or
                    ' renamed.
                    If Not IsDBNull(row.Item("DtParc_prc")) Then .dataIncioParcela = row.Item("DtParc_prc")
                    If Not IsDBNull(row.Item("Valor_Prc")) Then .valorParcela = row.Item("Valor_Prc")

                    ' IdxReaj_Prc goes to planoIndexReajuste, and GrupoIdx_Prc goes to the
                    ' separate planoIndexParcela below.
                    If Not IsDBNull(row.Item("IdxReaj_Prc")) Then .planoIndexReajuste = row.Item("IdxReaj_Prc")
                    If Not IsDBNull(row.Item("vlrJurosParcela")) Then .jurosParcela = row.Item("vlrJurosParcela")
                    If Not IsDBNull(row.Item("ValorReaj")) Then .valorReajustadoParcela = row.Item("ValorReaj")
                    If Not IsDBNull(row.Item("Data_Prc")) Then .dataVencimento = row.Item("Data_Prc")
                    If Not IsDBNull(row.Item("DtJurParc_Prc")) Then .dataJurosParcela = row.Item("DtJurParc_Prc")
                    If Not IsDBNull(row.Item("DtIdxParc_Prc")) Then .dataPlanoIndexParcela = row.Item("DtIdxParc_Prc")
                    If Not IsDBNull(row.Item("AmortParc_Prc")) Then .amortizacaoParcela = row.Item("AmortParc_Prc")
                    If Not IsDBNull(row.Item("BegEndParc_Prc")) Then .beginEndParcela = row.Item("BegEndParc_Prc")
                    If Not IsDBNull(row.Item("TotParc_Prc")) Then .qtdTotalParcela = row.Item("TotParc_Prc")
                    If Not IsDBNull(row.Item("GrupoIdx_Prc")) Then .planoIndexParcela = row.Item("GrupoIdx_Prc")
                    If Not IsDBNull(row.Item("GrupoParc_Prc")) Then .grupoParcela = row.Item("GrupoParc_Prc")
                    If Not IsDBNull(row.Item("TotParcGrupo_prc")) Then .qtdTotalGrupo = row.Item("TotParcGrupo_prc")
                    If Not IsDBNull(row.Item("DtJurosComJuros_Prc")) Then .jurosComJuros = row.Item("DtJurosComJuros_Prc")
                    ' A null column gives Nothing (the If takes its type from the Date? branch).
                    ' .Date drops the time of day, so a value at 14:30 becomes midnight of the same
                    ' day.
                    .dataSegundoJuros = If(Not IsDBNull(row.Item("DataSegJuros_prc")), Convert.ToDateTime(row.Item("DataSegJuros_prc")).Date, CType(Nothing, Date?))
                    ' The same typing rule applies here: a null percentage gives Nothing.
                    .percentualSegundoJuros = If(Not IsDBNull(row.Item("PorcSegJuros_prc")), Convert.ToDouble(row.Item("PorcSegJuros_prc")), CType(Nothing, Double?))
                    ' The Carencia and CobrarJurosProRata columns follow the same guarded pattern,
                    ' so each null leaves its property untouched.
                    If Not IsDBNull(row.Item("CarenciaAtraso_prc")) Then .carenciaAtraso = row.Item("CarenciaAtraso_prc")
                    If Not IsDBNull(row.Item("CarenciaAtrasoCorrecao_prc")) Then .carenciaAtrasoCorrecao = row.Item("CarenciaAtrasoCorrecao_prc")
                    If Not IsDBNull(row.Item("CobrarJurosProRata_prc")) Then .cobrarJurosProRata = row.Item("CobrarJurosProRata_prc")
                    If Not IsDBNull(row.Item("CobrarJurosProRataPrimeiroMes_prc")) Then .cobrarJurosProRataPrimeiroMes = row.Item("CobrarJurosProRataPrimeiroMes_prc")
                    ' As with the second-interest date, a null start date gives Nothing and any
                    ' time of day is dropped.
                    .dataInicioAluguel = If(Not IsDBNull(row.Item("DataIniPeriodoAluguel_prc")), Convert.ToDateTime(row.Item("DataIniPeriodoAluguel_prc")).Date, CType(Nothing, Date?))
                    If Not IsDBNull(row.Item("CobrarTxAdm_prc")) Then .cobrarTaxaAdministrativa = row.Item("CobrarTxAdm_prc")
                    ' The Cap_ columns are copied one to one into their cap properties. A null in
                    ' any one of them leaves only that property at its default.
                    If Not IsDBNull(row.Item("Cap_Prc")) Then .cap = row.Item("Cap_Prc")
                    If Not IsDBNull(row.Item("CapCorrecaoAtr_Prc")) Then .capCorrecaoAtraso = row.Item("CapCorrecaoAtr_Prc")
                    If Not IsDBNull(row.Item("CapJuros_Prc")) Then .capJuros = row.Item("CapJuros_Prc")
                    If Not IsDBNull(row.Item("CapCorrecao_Prc")) Then .capCorrecao = row.Item("CapCorrecao_Prc")
                    If Not IsDBNull(row.Item("CapMulta_Prc")) Then .capMulta = row.Item("CapMulta_Prc")
                    If Not IsDBNull(row.Item("CapJurosAtr_Prc")) Then .capJurosAtraso = row.Item("CapJurosAtr_Prc")
                    If Not IsDBNull(row.Item("CapAcrescimo_Prc")) Then .capAcrescimo = row.Item("CapAcrescimo_Prc")
                    If Not IsDBNull(row.Item("CapDesconto_Prc")) Then .capDesconto = row.Item("CapDesconto_Prc")
                    If Not IsDBNull(row.Item("CapDescontoAntec_Prc")) Then .capDescontoAntecipado = row.Item("CapDescontoAntec_Prc")
                    If Not IsDBNull(row.Item("CapTaxaBol_prc")) Then .capTaxaBoleto = row.Item("CapTaxaBol_prc")
                    If Not IsDBNull(row.Item("CapDescontoCusta_prc")) Then .capDescontoCusta = row.Item("CapDescontoCusta_prc")
                    If Not IsDBNull(row.Item("CapRepasse_Prc")) Then .capRepasse = row.Item("CapRepasse_Prc")
                    If Not IsDBNull(row.Item("CapDescontoCondicional_prc")) Then .capDescontoCondicional = row.Item("CapDescontoCondicional_prc")
                    If Not IsDBNull(row.Item("ComoParc_Prc")) Then .tipoVencimentoParcela = row.Item("ComoParc_Prc")
                    ' Unlike the guarded assignments, NumCtp is always set: a null column gives 0
                    ' explicitly. Convert.ToInt32 rounds a fractional numeric value to the nearest
                    ' even integer, so 2.5 becomes 2 and 3.5 becomes 4.
                    .NumCtp = If(Not IsDBNull(row.Item("NumCtp_prc")), Convert.ToInt32(row.Item("NumCtp_prc")), 0)
                    If Not IsDBNull(row.Item("OrigemCusta_prc")) Then .OrigemCusta = row.Item("OrigemCusta_prc")
                    ' The Cobrar flags below are independent of one another, and each one is
                    ' copied only when its column is not null.
                    If Not IsDBNull(row.Item("CobrarMulta_prc")) Then .cobrarMulta = row.Item("CobrarMulta_prc")
                    If Not IsDBNull(row.Item("CobrarJurosAtr_prc")) Then .cobrarJurosAtraso = row.Item("CobrarJurosAtr_prc")
                    If Not IsDBNull(row.Item("CobrarImposto_prc")) Then .cobrarImposto = row.Item("CobrarImposto_prc")
                    If Not IsDBNull(row.Item("CobrarCorrecao_prc")) Then .cobrarCorrecao = row.Item("CobrarCorrecao_prc")
                    If Not IsDBNull(row.Item("CobrarCPMF_prc")) Then .cobrarCPMF = row.Item("CobrarCPMF_prc")
                    If Not IsDBNull(row.Item("RepassarLocador_prc")) Then .repassarLocador = row.Item("RepassarLocador_prc")
                    If Not IsDBNull(row.Item("TipoSeguro_prc")) Then .tipoSeguro = row.Item("TipoSeguro_prc")
                    If Not IsDBNull(row.Item("NumMdrPreferencial_prc")) Then .meioPreferencialRecebimento = row.Item("NumMdrPreferencial_prc")

                End With

                ' The object is added even when every column was null, so the list count always
                ' equals the row count.
                lista.Add(contrato)

            Next

            ' The caller receives a new list holding new objects, and the source DataTable is left
            ' unchanged.
            Return lista
        End Function
    End Class

End Namespace
