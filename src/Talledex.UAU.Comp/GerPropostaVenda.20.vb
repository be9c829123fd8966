' Validates the rows of a sale proposal before use: one function walks the parcel-parameter rows,
' the other walks the indexer-plan rows, and each looks up the referenced codes through other
' managers. Each returns the first failure as a Portuguese message, or an empty string when every
' row passes. Both stop at the first problem by jumping to the label at the end, and rethrow any
' exception unchanged. The parcel check reads a general configuration flag once, before its loop,
' to decide whether a second interest rate is allowed.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Utils.ExceptionHandler
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils

Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' Before jumping to the end label, each failing check sets the function result, so the caller
    ''' receives only the first error found.
    ''' </summary>
    Public Function ValidarDadosPramProposta(ByVal propParmParc As Repositorio.PropostaLogParc, ByVal tipoContrato As Integer) As String

        Dim msg As String = String.Empty

        Dim g As New GerModeloVenda
        Dim i As New GerIndices
        Dim t As New Talledex.UAU.Repositorio.TipoVenc
        Dim configs As New GerConfiguracoesUAU

        Dim parGrupo As New Talledex.UAU.Repositorio.Parcelas

        Try

            Dim UsaSegTxJurosPropriedade As Boolean
            ' Only the value SIM, in any letter case, enables the second rate; the default -1 or
            ' any other value leaves the flag False.
            Dim confSegTxJuros As String = configs.ConsultarConfigGerais("ConfGeral", "wusa2taxajuros", "-1")

            If confSegTxJuros.ToUpper = "SIM" Then
                UsaSegTxJurosPropriedade = True
            End If

            ' Rewinds the cursor so validation starts from the first row.
            propParmParc.DefaultView.MoveFirst()
            While Not propParmParc.DefaultView.EOF

                'Validar se o tipo da parcela existe
                parGrupo = g.ConsultarParcelasPorChave(propParmParc.DefaultView.Fields("TipoPar_plp").Value)
                ' An empty result means the parcel type code is not registered.
                If parGrupo.DefaultView.RecordCount < 1 Then
                    msg = "O tipo da parcela [" & propParmParc.DefaultView.Fields("TipoPar_plp").Value & "] não está cadastrada."
                    ValidarDadosPramProposta = msg
                    GoTo fim
                End If

                'Nas proposta migrada não podem ter grupos sem parcelas categorizadas
                If tipoContrato = 5 Then
                    'validar se parcelas do grupo estão categorizadas
                    If IsDBNull(parGrupo.DefaultView.Fields("CategParc_par").Value) Then
                        ' This check applies only to contract type 5: a null category on the
                        ' group's current row rejects it.
                        msg = "O grupo de parcelas [" & propParmParc.DefaultView.Fields("TipoPar_plp").Value & "] não poderá ser usado porque não possui parcelas categorizadas."
                        ValidarDadosPramProposta = msg
                        GoTo fim
                    End If
                End If

                'Validar Código do indeces de reajuste associado ao tipo de parcelas
                If i.ConsultarIndicesPelaChave(propParmParc.DefaultView.Fields("IdxReaj_plp").Value).DefaultView.RecordCount < 1 Then
                    msg = "O código do indeces de reajuste [" & propParmParc.DefaultView.Fields("IdxReaj_plp").Value & "] não está cadastrado."
                    ValidarDadosPramProposta = msg
                    GoTo fim
                End If

                ' The same TipoVenc object is reused for every row, and its filter is overwritten
                ' with this row's code before each load. An empty result means the due type is
                ' unknown.
                t.Where.Cod_tv.Value = propParmParc.DefaultView.Fields("CodTv_plp").Value
                t.Query.Load("AND")
                If t.DefaultView.EOF Then
                    msg = "O tipo de vencimento: " & propParmParc.DefaultView.Fields("CodTv_plp").Value & " não está cadastrado."
                    ValidarDadosPramProposta = msg
                    GoTo fim
                End If

                ' A null second-rate percentage skips both second-rate checks.
                If Not IsDBNull(propParmParc.DefaultView.Fields("PorcSegJuros_plp").Value) Then
                    'validar a 2 Taxa de juros somente se a configgeral Nao permitir segunda taxa, 29/11/2016
                    If Not UsaSegTxJurosPropriedade And propParmParc.DefaultView.Fields("PorcSegJuros_plp").Value > 0 Then
                        ' With the flag off, only a positive percentage is rejected, so zero
                        ' passes.
                        msg = "O sistema está configurado para não gerar vendas com 2ª taxa de juros."
                        ValidarDadosPramProposta = msg
                        GoTo fim
                    End If

                    ' Both dates are reduced to month and year before comparing, so days are
                    ' ignored. For example, 03/2017 against 02/2017 passes, while 02/2017 against
                    ' 02/2017 fails because Compare does not return 1.
                    If Not IsDBNull(propParmParc.DefaultView.Fields("DataSegJuros_plp").Value) Then
                        'Verificar se a data da 2 taxa de Juros é apenas 1 mês maior do que a data da 1 taxa de juros, 29/11/2016
                        If Date.Compare(CDate(Format(propParmParc.DefaultView.Fields("DataSegJuros_plp").Value, "MM/yyyy")), CDate(Format(propParmParc.DefaultView.Fields("DataJuros_plp").Value, "MM/yyyy"))) <> 1 Then
                            msg = "A data início da 2ª taxa de juros deve ser maior que data início da 1ª taxa de juros, pelo menos um mês."
                            ValidarDadosPramProposta = msg
                            GoTo fim
                        End If
                    End If
                End If

                propParmParc.MoveNext()
            End While

            ' This line is reached only when the loop finishes without a failure, so msg is still
            ' empty.
            ValidarDadosPramProposta = msg

        Catch ex As Exception
            Throw
        End Try

' Early exits land here with the result already set.
fim:
    End Function

    ''' <summary>
    ''' Checks that each indexer code exists and that no group has two entries on the same date. A
    ''' Nothing table yields an empty string.
    ''' </summary>
    Public Function ValidarDadosPropostaPlanoIndexador(ByVal propPlanoIndx As Repositorio.PropostaPlanoIndexador, ByVal dataProposta As Date) As String
        Dim msg As String = String.Empty
        Dim i As New GerIndices
        Dim dataAnterior As Date = Date.MinValue
        Dim grupoAnterior As Integer = 0
        Try
            If Not IsNothing(propPlanoIndx) Then
                propPlanoIndx.DefaultView.MoveFirst()
                ' Sorting by group and then by date places any duplicate pair next to each other,
                ' so comparing each row with the previous one finds it.
                propPlanoIndx.DefaultView.Sort = "GrupoIdx_ppi, Data_ppi"
                While Not propPlanoIndx.DefaultView.EOF
                    'Validar Código do indeces de reajuste nos dados transfereidos
                    If i.ConsultarIndicesPelaChave(propPlanoIndx.DefaultView.Fields("CodIdx_ppi").Value).DefaultView.RecordCount < 1 Then
                        msg = "O código do indeces de reajuste [" & propPlanoIndx.DefaultView.Fields("CodIdx_ppi").Value & "] não está cadastrado."
                        ValidarDadosPropostaPlanoIndexador = msg
                        GoTo fim
                    End If

                    ' The first row is skipped because there is no previous key yet; a previous
                    ' group of 0 also disables the comparison.
                    If dataAnterior <> Date.MinValue And grupoAnterior > 0 Then
                        'verificação para não haver índice duplixado no pereceire
                        If dataAnterior = propPlanoIndx.DefaultView.Fields("Data_ppi").Value And grupoAnterior = propPlanoIndx.DefaultView.Fields("GrupoIdx_ppi").Value Then
                            msg = "Já possui índice nesta data [" & propPlanoIndx.DefaultView.Fields("Data_ppi").Value & "]."
                            ValidarDadosPropostaPlanoIndexador = msg
                            GoTo fim
                        End If
                    End If

                    ' Keeps this row's key for the comparison on the next row.
                    dataAnterior = propPlanoIndx.DefaultView.Fields("Data_ppi").Value
                    grupoAnterior = propPlanoIndx.DefaultView.Fields("GrupoIdx_ppi").Value

                    propPlanoIndx.MoveNext()
                End While

            End If

            ValidarDadosPropostaPlanoIndexador = msg

        Catch ex As Exception
            Throw
        End Try

fim:
    End Function

End Class
