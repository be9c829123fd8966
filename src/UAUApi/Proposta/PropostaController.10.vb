' Turns the installment-model rows of a proposal recordset into a list of PropostaParamModeloVenda
' objects. It walks DefaultView from the current row to EOF and copies each non-null column onto a
' new object. Along the way it derives a total per row, passes the percentages through ArredN and
' maps two flag columns to 1 or 0. Option Strict Off is needed because every field value is
' late-bound Object data, multiplied and assigned to typed properties by implicit conversion.
Option Strict Off
Imports UAUApi.Models
Imports UAUApi.Middlewares
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Controllers
Imports UAUApi.Models.ModeloVenda
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Microsoft.Ajax.Utilities
Imports System.ComponentModel.DataAnnotations
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.ModeloVenda.TabelaPrecoVenda
Imports UAUApi.Models.TaxaDesconto
Imports Microsoft.ApplicationInsights
Imports UAUApi.Models.Cnab
Imports UAUApi.Models.ModeloVenda.PropostaVenda

Namespace Proposta

    Partial Public Class PropostaController
        Inherits ApiController

        ''' <summary>
        ''' Reading starts at whatever row the recordset is on, not the first, and finishes with the
        ''' cursor at EOF. A second call on the same recordset without repositioning therefore
        ''' returns an empty list, as does an already empty recordset.
        ''' </summary>
        Private Function PreencherDadosParamModeloParcelasProposta(propModeloParc As PropostaModeloParc) As List(Of Models.ModeloVenda.PropostaParamModeloVenda)
            Dim lstPropParam = New List(Of Models.ModeloVenda.PropostaParamModeloVenda)

            ' Each pass handles exactly one row, and the loop ends only through the MoveNext at
            ' the bottom. Removing or skipping that call would spin forever on the same row.
            While Not propModeloParc.DefaultView.EOF
                ' A new object is created for every row, so each list entry is independent and no
                ' values carry over from the previous row.
                Dim oPropM = New Models.ModeloVenda.PropostaParamModeloVenda()

                With oPropM
                    ' Each column is guarded by IsDBNull, so a null column leaves its property at
                    ' the model's default instead of failing the implicit conversion.
                    If Not IsDBNull(propModeloParc.DefaultView.Fields("NumParam_pmp").Value) Then
                        .numParametro = propModeloParc.DefaultView.Fields("NumParam_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("TipoPar_pmp").Value) Then
                        .tipoParcela = propModeloParc.DefaultView.Fields("TipoPar_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("NumParc_pmp").Value) Then
                        .numParcela = propModeloParc.DefaultView.Fields("NumParc_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("Valor_pmp").Value) Then
                        .valorParcela = propModeloParc.DefaultView.Fields("Valor_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("Valor_pmp").Value) AndAlso Not IsDBNull(propModeloParc.DefaultView.Fields("NumParc_pmp").Value) Then
                        ' Total is the per-installment value times the installment count, passed
                        ' to ArredN with 2 decimals. For example, 150.25 × 12 gives 1803.00. Both
                        ' Valor_pmp and NumParc_pmp are checked here, so a row with a value but no
                        ' count leaves the total unset.
                        .valorTotalParcela = MetodosGerais.ArredN(propModeloParc.DefaultView.Fields("Valor_pmp").Value * propModeloParc.DefaultView.Fields("NumParc_pmp").Value, 2)
                    End If
                    ' The percentage goes through ArredN with 6 places rather than the 2 used for
                    ' the total, so fine fractional percentages keep their precision.
                    If Not IsDBNull(propModeloParc.DefaultView.Fields("PorcParc_pmp").Value) Then
                        .percentualParcela = MetodosGerais.ArredN(propModeloParc.DefaultView.Fields("PorcParc_pmp").Value, 6)
                    End If

                    ' Unlike percentualParcela and percentualSegundoJuros, the first interest rate
                    ' is copied as stored, without ArredN.
                    If Not IsDBNull(propModeloParc.DefaultView.Fields("PorcJuros_pmp").Value) Then
                        .juros = propModeloParc.DefaultView.Fields("PorcJuros_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("CodTv_pmp").Value) Then
                        .frequencia = propModeloParc.DefaultView.Fields("CodTv_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("IdxReaj_pmp").Value) Then
                        .reajuste = propModeloParc.DefaultView.Fields("IdxReaj_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("Amort_pmp").Value) Then
                        .amortizacao = propModeloParc.DefaultView.Fields("Amort_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("BeginEnd_pmp").Value) Then
                        .beginEnd = propModeloParc.DefaultView.Fields("BeginEnd_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("DataParc_pmp").Value) Then
                        .dataParcela = propModeloParc.DefaultView.Fields("DataParc_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("DataJuros_pmp").Value) Then
                        .dataJuros = propModeloParc.DefaultView.Fields("DataJuros_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("DataReaj_pmp").Value) Then
                        .dataReajuste = propModeloParc.DefaultView.Fields("DataReaj_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("DtJurosComJuros_pmp").Value) Then
                        .JurosComJuros = propModeloParc.DefaultView.Fields("DtJurosComJuros_pmp").Value
                    End If

                    ' The stored flag is compared with True under late binding, so a true bit
                    ' gives 1 and any other non-null value gives 0. IIf evaluates both branches,
                    ' which is harmless here because both are constants.
                    If Not IsDBNull(propModeloParc.DefaultView.Fields("TipoValor_pmp").Value) Then
                        .tipoValor = IIf(propModeloParc.DefaultView.Fields("TipoValor_pmp").Value = True, 1, 0)
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("CarenciaAtraso_pmp").Value) Then
                        .carenciaAtraso = propModeloParc.DefaultView.Fields("CarenciaAtraso_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("CarenciaAtrasoCorrecao_pmp").Value) Then
                        .carenciaAtrasoCorrecao = propModeloParc.DefaultView.Fields("CarenciaAtrasoCorrecao_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("CobrarJurosProRata_pmp").Value) Then
                        .cobrarJurosProRata = propModeloParc.DefaultView.Fields("CobrarJurosProRata_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("DataSegJuros_pmp").Value) Then
                        .dataSegundoJuros = propModeloParc.DefaultView.Fields("DataSegJuros_pmp").Value
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("PorcSegJuros_pmp").Value) Then
                        ' The second interest percentage gets the same 6-place ArredN as
                        ' percentualParcela, which keeps the two percentage fields consistent with
                        ' each other.
                        .percentualSegundoJuros = MetodosGerais.ArredN(propModeloParc.DefaultView.Fields("PorcSegJuros_pmp").Value, 6)
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_pmp").Value) Then
                        ' Uses the same True-to-1, otherwise-0 mapping as tipoValor, so consumers
                        ' see this flag as an integer rather than a boolean.
                        .cobrarJurosProRataPrimeiroMes = IIf(propModeloParc.DefaultView.Fields("CobrarJurosProRataPrimeiroMes_pmp").Value = True, 1, 0)
                    End If

                    If Not IsDBNull(propModeloParc.DefaultView.Fields("Competencia_pmp").Value) Then
                        .competencia = propModeloParc.DefaultView.Fields("Competencia_pmp").Value
                    End If
                End With

                ' The object is added even when every column was null, so the list has one entry
                ' per row from the starting position to the end.
                lstPropParam.Add(oPropM)

                ' Advancing here is what lets the EOF test eventually end the loop.
                propModeloParc.MoveNext()
            End While

            ' The caller receives the rows in recordset order, and the recordset itself is left at
            ' EOF.
            Return lstPropParam
        End Function

    End Class
End Namespace
