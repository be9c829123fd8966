Imports UAUADODB
Imports UAU.Comp.Boletos.Entidade           'funcoes comuns gerboleto comp e naogerado
Imports UAU.Pagamentos.Entidade
Imports UAU.ContratosVendas.Entidade
Imports UAU.Recebimentos.Entidade
Imports UAU.Pagamentos.Servico
Imports UAU.Pessoas.Servico

Namespace Boletos


Partial Public Class GerBoleto
    Implements System.IDisposable

    ''' <summary>
    ''' Builds one pipe-separated text from every installment returned for seuNumero and the given
    ''' bank. When temMensagemSacado is set, it also fills the payer messages row by row.
    ''' </summary>
    Public Function MontarMensagens(ByVal codEmpresa As Short, ByVal banco As Short, ByVal seuNumero As String, Optional ByVal temMensagemSacado As Boolean = False, Optional ByVal mensagemBoleto As MensagensBoleto = Nothing) As MensagensBoleto

        Dim rs As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim rs1 As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim mensagens As MensagensBoleto = New MensagensBoleto
        Dim mensagem As Mensagem = New Mensagem
        Dim nParc As Integer = 0
        Dim valorParcelaSemDesconto As Double
        Dim valorParcela As Double
        Dim DescricaoDesconto As String = String.Empty
        Dim ValorDesconto As String = String.Empty
        Dim ValorAbatimentoICMS As Double
        Dim dataLimiteDescCond As String = String.Empty
        Dim ValorDescontoCondicional As Double = Nothing
        Dim ValDiaAtraso As Double
        Dim ValMulta As Double
        Dim Obs As String
        Dim nomeDoMes As String = String.Empty
        Dim dscDemonstrativos As New UAUADODB.Recordset
        Dim listaVendas As New DTOListaVendasDoBoleto


        Try
            rs = ConsultarParcelasBoleto(seuNumero, banco)


            With mensagens
                If mensagemBoleto Is Nothing OrElse mensagemBoleto.ArrayMensagem Is Nothing Then
                    ReDim .ArrayMensagem(0)
                    ReDim .ArrayMensagemSacado(0)
                Else
                    nParc = mensagemBoleto.ArrayMensagem.GetUpperBound(0) + 1
                    .ArrayMensagem = mensagemBoleto.ArrayMensagem
                    ReDim Preserve .ArrayMensagem(nParc)
                    .ArrayMensagemSacado = mensagemBoleto.ArrayMensagemSacado
                End If
                If rs.RecordCount > 0 Then
                    With mensagem
                        'zerando totalizadores 
                        .ValorResiduo = 0
                        .ValorTaxaBoleto = 0
                        .ValorMultaAtraso = 0
                        .ValorJurosAtraso = 0
                        .ValorDescontoCondicional = 0

                        .ValorParcela = String.Empty
                        .TipoNumeroValorParcela = String.Empty
                        .ValorParcelaSemTaxa = String.Empty
                        .TipoNumeroValorParcelaSemTaxa = String.Empty

                        .ValorDesconto = String.Empty
                        .ValorParcelaSemDesconto = String.Empty
                        .DescricaoDesconto = String.Empty
                        .ObsParcelaDeCusta = String.Empty
                        .ObraNumeroVenda = String.Empty
                        .TipoCompetenciaValorParcela = String.Empty
                        .TipoCompetenciaValorParcelaSemTaxa = String.Empty
                        .TipoCompetenciaValorParcelaNumero = String.Empty
                        .Competencia = String.Empty
                        .BalanceteDemonstrativo = String.Empty
                        .BalanceteDemonstrativoSemResumo = String.Empty
                        .DescrNumeroParcelaETotalParcela = String.Empty
                        .inicioMensagemAntecipacao = String.Empty
                        .valorDescontoUltimaParc = String.Empty
                        .valorUltimaParcela = String.Empty
                        .valorAntecipadoUltimaParc = String.Empty
                        .dataCalculoAntecipacao = String.Empty
                        .fimMensagemAntecipacao = String.Empty
                        .DescrCodigoTipoParcela = String.Empty
                        .DescrCodigoCliente = String.Empty

                        ' The "-" seed lets the "-value-" searches below match the first item too,
                        ' and keeps each list in the form "-A-B-". The output loop strips the
                        ' first and last dash, so these fields must never be empty when they get
                        ' there.
                        .DescricaoObra = "-"
                        .NumeroParcela = "-"
                        .NumeroVenda = "-"
                        .CodigoObra = "-"
                        .TipoParcela = "-"
                        .ValorTotalParcela = "-"
                        .DataVencimento = "-"
                        .DataLimiteDescontoCondicional = "-"

                        dataLimiteDescCond = ""

                        ' Fine and daily interest are slip-level columns read from the first row
                        ' only; the loop never updates them.
                        If Not CType(rs.Fields("ValMultaAtraso_Bol").Value, Object).Equals(DBNull.Value) Then
                            .ValorMultaAtraso = CType(rs("ValMultaAtraso_Bol").Value, String)
                        End If

                        If Not CType(rs.Fields("ValDiaAtraso_Bol").Value, Object).Equals(DBNull.Value) Then
                            .ValorJurosAtraso = CType(rs("ValDiaAtraso_Bol").Value, String)
                        End If

                        ' With more than one installment the value fields switch from overwrite to
                        ' append. Grouped slips show one "(value)" per installment, while single
                        ' slips show a bare value.
                        mensagens.BoletoAgrupado = rs.RecordCount > 1

                        Do While Not rs.EOF

                            If Not CType(rs("DataIniPeriodoAluguel_prc").Value, Object).Equals(DBNull.Value) Then
                                nomeDoMes = Format(rs("DataIniPeriodoAluguel_prc").Value, "MM/yyyy")
                            Else
                                nomeDoMes = String.Empty
                            End If

                            ' When this lookup returns a row, its ValorPar_Rea and Principal are
                            ' used in the per-installment texts below. With no row, the main row's
                            ' ValorPar_Rea is used for both the with-fee and without-fee forms.
                            rs1 = ConsultarParcelasSemTaxaBoleto(rs("Empresa_prc").Value, rs("Obra_Prc").Value, rs("NumVend_prc").Value, rs("NumParc_Prc").Value, rs("Tipo_Prc").Value, rs("NumParcGer_Prc").Value)

                            ' The project description is appended only when the project code is
                            ' new, so both lists keep the same count and order. Appending & ""
                            ' turns a DBNull into an empty string before the search.
                            If InStr(.CodigoObra, "-" & rs("Obra_Prc").Value & "" & "-") = 0 Then
                                .CodigoObra &= rs("Obra_Prc").Value & "-"
                                .DescricaoObra &= rs("Descr_obr").Value & "-"
                            End If
                            If InStr(.NumeroVenda, "-" & rs("NumVend_prc").Value & "" & "-") = 0 Then
                                .NumeroVenda &= rs("NumVend_prc").Value & "" & "-"
                            End If
                            ' Installment number and due date are appended for every row, without
                            ' the duplicate check used for project, sale and type.
                            .NumeroParcela &= rs("NumParc_Prc").Value & "" & "-"
                            .ValorResiduo += MetodosGerais.Dbl(rs("ValRes_Rea").Value & "")
                            .DataVencimento &= rs("Data_Prc").Value & "-"
                            If InStr(.TipoParcela, "-" & rs("Descricao_par").Value & "" & "-") = 0 Then
                                .TipoParcela &= rs("Descricao_par").Value & "-"
                            End If

                            If mensagens.BoletoAgrupado Then
                                If Not rs1.EOF Then
                                    .ValorParcela += "(" + MetodosGerais.Dbl(rs1("ValorPar_Rea").Value).ToString("N") & ")"
                                    .ValorParcelaSemTaxa += "(" + MetodosGerais.Dbl(rs1("Principal").Value).ToString("N") & ")"
                                Else
                                    .ValorParcela += "(" + MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                    .ValorParcelaSemTaxa += "(" + MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                End If
                            Else
                                .ValorParcela = MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N")
                                ' Only the single-installment path subtracts the slip fee, for
                                ' example 500.00 - 3.50 = 496.50. ToString("N") formats the result
                                ' according to the current culture.
                                Dim valor = MetodosGerais.Dbl(rs("ValorPar_Rea").Value) - MetodosGerais.Dbl(rs("ValorTaxaBol_prc").Value)
                                .ValorParcelaSemTaxa = (valor).ToString("N")
                            End If

                            .ValorTotalParcela &= rs("TotParcGrupo_prc").Value & "" & "-"

                            .ValorTaxaBoleto += MetodosGerais.Dbl(rs("ValorTaxaBol_prc").Value)

                            If Not rs1.EOF Then
                                .TipoNumeroValorParcela &= "(" & rs("Descricao_par").Value & " " & rs("NumParc_Prc").Value & " R$" & MetodosGerais.Dbl(rs1("ValorPar_Rea").Value).ToString("N") & ")"
                                .TipoNumeroValorParcelaSemTaxa &= "(" & rs("Descricao_par").Value & " " & rs("NumParc_Prc").Value & " R$" & MetodosGerais.Dbl(rs1("Principal").Value).ToString("N") & ")"
                                ' The competence variants take ValorPar_Rea from the main row in
                                ' both branches. Only the SemTaxa variant reads Principal from the
                                ' lookup.
                                .TipoCompetenciaValorParcela &= "(" & rs("Descricao_par").Value & " (" & nomeDoMes & ") R$ " & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                .TipoCompetenciaValorParcelaSemTaxa &= "(" & rs("Descricao_par").Value & " (" & nomeDoMes & ") R$ " & MetodosGerais.Dbl(rs1("Principal").Value).ToString("N") & ")"
                                .TipoCompetenciaValorParcelaNumero &= "(" & rs("Descricao_par").Value & " (" & nomeDoMes & ") R$ " & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & " " & rs("NumParc_Prc").Value & "/" & rs("TotParc_Prc").Value & ")"
                            Else
                                .TipoNumeroValorParcela &= "(" & rs("Descricao_par").Value & " " & rs("NumParc_Prc").Value & " R$" & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                .TipoNumeroValorParcelaSemTaxa &= "(" & rs("Descricao_par").Value & " " & rs("NumParc_Prc").Value & " R$" & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                .TipoCompetenciaValorParcela &= "(" & rs("Descricao_par").Value & " (" & nomeDoMes & ") R$ " & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                .TipoCompetenciaValorParcelaSemTaxa &= "(" & rs("Descricao_par").Value & " (" & nomeDoMes & ") R$ " & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & ")"
                                .TipoCompetenciaValorParcelaNumero &= "(" & rs("Descricao_par").Value & " (" & nomeDoMes & ") R$ " & MetodosGerais.Dbl(rs("ValorPar_Rea").Value).ToString("N") & " " & rs("NumParc_Prc").Value & "/" & rs("TotParc_Prc").Value & ")"
                            End If

                            ' Builds a SQL-style filter with one term per distinct project and
                            ' sale pair. The exact term text is searched for first, so a pair
                            ' repeated across installments appears only once.
                            If InStr(.ObraNumeroVenda, "(Obra_Itv = '" & Replace(rs("Obra_Prc").Value, "'", "''") & "' AND NumVend_Itv = " & rs("NumVend_prc").Value & ")") = 0 Then
                                .ObraNumeroVenda &= "(Obra_Itv = '" & Replace(rs("Obra_Prc").Value, "'", "''") & "' AND NumVend_Itv = " & rs("NumVend_prc").Value & ") OR "
                            End If

                            Dim mensagemCustasImposto As String = Nothing
                            MontarMensagemCustasImpostoDaParcela(rs("Empresa_prc").Value,
                                                           rs("Obra_Prc").Value,
                                                           rs("NumVend_prc").Value,
                                                           rs("NumParc_Prc").Value,
                                                           rs("NumParcGer_Prc").Value,
                                                           rs("Tipo_Prc").Value,
                                                           ValorDesconto,
                                                           DescricaoDesconto,
                                                           ValorAbatimentoICMS,
                                                           mensagemCustasImposto)

                            If mensagens.BoletoAgrupado Then
                                If ValorDesconto = "" Then
                                    ' An empty discount appends nothing. In grouped slips the
                                    ' discount and description lists can therefore hold fewer
                                    ' entries than there are installments.
                                    .ValorDesconto = .ValorDesconto
                                Else
                                    .ValorDesconto &= "(" & ValorDesconto & ")"
                                End If
                                ' Adds back everything already taken off the installment: 480.00
                                ' paid value + 0 ICMS abatement + 15.00 discount + 5.00
                                ' conditional discount = 500.00.
                                valorParcelaSemDesconto = MetodosGerais.Dbl(rs("ValorPar_Rea").Value) + ValorAbatimentoICMS + MetodosGerais.Dbl(rs("ValDesc_Rea").Value) + MetodosGerais.Dbl(rs("ValDescontoCondicional_Rea").Value)
                                .ValorParcelaSemDesconto &= "(" & valorParcelaSemDesconto.ToString("N") & ")"
                                If DescricaoDesconto = "" Then
                                    .DescricaoDesconto = .DescricaoDesconto
                                Else
                                    .DescricaoDesconto &= "(" & DescricaoDesconto & ")"
                                End If
                                .DescrNumeroParcelaETotalParcela &= rs("NumParc_Prc").Value & "/" & rs("TotParcGrupo_prc").Value & ", "
                            Else
                                'SÓ UMA PARCELA FROM BOLETO
                                .ValorDesconto = ValorDesconto
                                valorParcelaSemDesconto = MetodosGerais.Dbl(rs("ValorPar_Rea").Value) + ValorAbatimentoICMS + MetodosGerais.Dbl(rs("ValDesc_Rea").Value) + MetodosGerais.Dbl(rs("ValDescontoCondicional_Rea").Value)
                                .ValorParcelaSemDesconto = valorParcelaSemDesconto.ToString("N")
                                .DescricaoDesconto = DescricaoDesconto
                                .DescrNumeroParcelaETotalParcela &= rs("NumParc_Prc").Value & "/" & rs("TotParcGrupo_prc").Value & ", "
                            End If

                            ' Overwritten on every row, so the last installment's type and client
                            ' are the ones kept.
                            .DescrCodigoTipoParcela = rs("Tipo_Prc").Value
                            .DescrCodigoCliente = rs("ClienteVen_Bol").Value

                            If InStr(.Competencia, "(" & nomeDoMes & ")") = 0 Then
                                .Competencia &= "(" & nomeDoMes & ")"
                            End If

                            ' These two fields, and the start and end early-payment texts, are
                            ' never filled in this method. They are still written to the output so
                            ' every later field keeps its position.
                            .BalanceteDemonstrativo = ""
                            .BalanceteDemonstrativoSemResumo = ""
                            .ObsParcelaDeCusta &= rs("Obs_Prc").Value


                            ' The conditional discount is summed across installments, but the
                            ' limit date comes from the last row whose conditional discount is
                            ' positive. With no such row the field keeps its "-" seed and is
                            ' printed as is.
                            ValorDescontoCondicional += MetodosGerais.Dbl(rs("ValDescontoCondicional_Rea").Value)
                            If MetodosGerais.Dbl(rs("ValDescontoCondicional_Rea").Value) > 0 Then
                                dataLimiteDescCond = Format(rs("DataLimiteDescCond_Rea").Value, "dd/MM/yyyy")
                                .DataLimiteDescontoCondicional = dataLimiteDescCond
                            End If
                            .ValorDescontoCondicional = ValorDescontoCondicional

                            ' Unlike the slip-level figures above, fine and interest are re-read
                            ' for each row here. Each call's result replaces ArrayMensagemSacado,
                            ' and mensagens itself is passed into the call.
                            If temMensagemSacado Then
                                If CType(rs("ValMultaAtraso_Bol").Value, Object).Equals(DBNull.Value) Then
                                    ValMulta = 0
                                Else
                                    ' Double.TryParse leaves 0 when the text does not parse, so an
                                    ' unreadable value counts as no fine or interest.
                                    Double.TryParse(rs("ValMultaAtraso_Bol").Value, ValMulta)
                                End If

                                If CType(rs("ValDiaAtraso_Bol").Value, Object).Equals(DBNull.Value) Then
                                    ValDiaAtraso = 0
                                Else
                                    Double.TryParse(rs("ValDiaAtraso_Bol").Value, ValDiaAtraso)
                                End If

                                'MontarMensagemSacado
                                mensagens.ArrayMensagemSacado = MontarMensagemDoBoletoSacado(rs("Empresa_prc").Value,
                                                                                    rs("Obra_Prc").Value,
                                                                                    rs("NumVend_prc").Value,
                                                                                    rs("NumParc_Prc").Value,
                                                                                    rs("NumParcGer_Prc").Value,
                                                                                    CDbl(rs("ValRes_Rea").Value),
                                                                                    rs("Tipo_Prc").Value,
                                                                                    CDbl(rs("ValorTaxaBol_prc").Value),
                                                                                    rs("TotParc_Prc").Value,
                                                                                    ValMulta,
                                                                                    ValDiaAtraso,
                                                                                    rs("DataVenc_bol").Value,
                                                                                    rs("ValDesc_Rea").Value,
                                                                                    banco,
                                                                                    2,
                                                                                    2,
                                                                                    CDbl(rs("ValorPar_Rea").Value),
                                                                                    mensagens,
                                                                                    True,
                                                                                    seuNumero, rs("Obs_Prc").Value.ToString, 80, True, rs("ValDescontoCondicional_Rea").Value, dataLimiteDescCond, nomeDoMes, rs("ClienteVen_Bol").Value).ArrayMensagemSacado
                            End If

                            ' Keys of every installment on the slip, used after the loop to look
                            ' up the last readjusted installment.
                            Dim venda As VendasDoBoleto = New VendasDoBoleto With {
                                .empresa = rs("Empresa_prc").Value,
                                .obra = rs("Obra_Prc").Value,
                                .venda = rs("NumVend_prc").Value,
                                .numParc = rs("NumParc_Prc").Value,
                                .numParcGer = rs("NumParcGer_Prc").Value,
                                .tipoParc = rs("Tipo_Prc").Value
                                }

                            listaVendas.AdicionarParcela(venda)

                            rs.MoveNext()
                        Loop

                        dscDemonstrativos = ConsultaUltimaParcelaReajustada(listaVendas)



                    End With
                End If

                If dscDemonstrativos.RecordCount > 0 Then
                    ' The last readjusted installment's NumParcGer_crc is read by column position
                    ' (index 1) here and the values by name below, so that query's column order
                    ' must stay fixed. If any installment on the slip has a NumParcGer above that
                    ' value, the early-payment fields stay empty.
                    If listaVendas.ListaVendasDoBoleto.Exists(Function(x) x.numParcGer > dscDemonstrativos.Fields(1).Value) Then
                        mensagem.valorAntecipadoUltimaParc &= ""
                        mensagem.valorUltimaParcela &= ""
                        mensagem.valorDescontoUltimaParc &= ""
                        mensagem.dataCalculoAntecipacao &= ""
                    Else
                        mensagem.valorAntecipadoUltimaParc &= dscDemonstrativos("ValParcelaAntec_crc").Value
                        mensagem.valorUltimaParcela &= dscDemonstrativos("ValParcela_crc").Value
                        mensagem.valorDescontoUltimaParc &= dscDemonstrativos("DescontoAntecipacao").Value
                        mensagem.dataCalculoAntecipacao &= dscDemonstrativos("DataCalc_crc").Value
                    End If
                End If

                'COLOCAR TODOS SEPARADOS POR [|] CADA UM
                mensagens.ArrayMensagem.SetValue(mensagem, nParc)
                ' Each message contributes 37 fields in a fixed order, each followed by "|".
                ' Adding, removing or reordering one shifts the position of every later field.
                Dim tstrCampo As String = String.Empty

                ' limpar mensagem, se nao tiver e coloca a barras por parcela

                For Each msg As Mensagem In mensagens.ArrayMensagem

                    tstrCampo = msg.DescricaoObra
                    ' The Mid statement blanks the trailing dash and Mid(...,2) drops the leading
                    ' one, so "-12-15-" becomes "12-15 ". A Mid statement on an empty string would
                    ' throw, which the "-" seed rules out.
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.DescricaoObra = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.DescricaoObra & "|"

                    tstrCampo = msg.NumeroParcela
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.NumeroParcela = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.NumeroParcela & "|"

                    tstrCampo = msg.NumeroVenda
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.NumeroVenda = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.NumeroVenda & "|"

                    tstrCampo = msg.CodigoObra
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.CodigoObra = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.CodigoObra & "|"

                    ' The "Standard" format prints two decimals with group separators, so 1234.5
                    ' becomes 1,234.50 under an English culture.
                    msg.ValorResiduo = Format(msg.ValorResiduo, "Standard")
                    mensagens.MensagemMontada += msg.ValorResiduo & "|"

                    tstrCampo = msg.TipoParcela
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.TipoParcela = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.TipoParcela & "|"

                    msg.ValorParcela = msg.ValorParcela.Trim
                    mensagens.MensagemMontada += msg.ValorParcela & "|"

                    tstrCampo = msg.ValorTotalParcela
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.ValorTotalParcela = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.ValorTotalParcela & "|"

                    msg.ValorTaxaBoleto = Format(msg.ValorTaxaBoleto, "Standard")
                    mensagens.MensagemMontada += msg.ValorTaxaBoleto & "|"

                    msg.TipoNumeroValorParcela = msg.TipoNumeroValorParcela.Trim
                    mensagens.MensagemMontada += msg.TipoNumeroValorParcela & "|"

                    msg.ValorParcelaSemTaxa = Format(msg.ValorParcelaSemTaxa, "Standard")
                    mensagens.MensagemMontada += msg.ValorParcelaSemTaxa & "|"

                    msg.TipoNumeroValorParcelaSemTaxa = msg.TipoNumeroValorParcelaSemTaxa.Trim
                    mensagens.MensagemMontada += msg.TipoNumeroValorParcelaSemTaxa & "|"

                    msg.ValorMultaAtraso = Format(msg.ValorMultaAtraso, "Standard")
                    mensagens.MensagemMontada += msg.ValorMultaAtraso & "|"

                    msg.ValorJurosAtraso = Format(msg.ValorJurosAtraso, "Standard")
                    mensagens.MensagemMontada += msg.ValorJurosAtraso & "|"

                    tstrCampo = msg.DataVencimento
                    Mid(tstrCampo, Len(tstrCampo), 1) = " "
                    msg.DataVencimento = Mid(tstrCampo, 2)
                    mensagens.MensagemMontada += msg.DataVencimento & "|"

                    msg.ValorDesconto = Format(msg.ValorDesconto, "Standard")
                    mensagens.MensagemMontada += msg.ValorDesconto & "|"

                    msg.ValorParcelaSemDesconto = Format(msg.ValorParcelaSemDesconto, "Standard")
                    mensagens.MensagemMontada += msg.ValorParcelaSemDesconto & "|"

                    msg.DescricaoDesconto = msg.DescricaoDesconto.Trim
                    mensagens.MensagemMontada += msg.DescricaoDesconto & "|"

                    msg.ObsParcelaDeCusta = msg.ObsParcelaDeCusta.Trim
                    mensagens.MensagemMontada += msg.ObsParcelaDeCusta & "|"

                    msg.ValorDescontoCondicional = Format(msg.ValorDescontoCondicional, "Standard")
                    mensagens.MensagemMontada += msg.ValorDescontoCondicional & "|"

                    ' Unlike the dash-built lists, the limit date is copied unchanged: either a
                    ' single date or "-".
                    tstrCampo = msg.DataLimiteDescontoCondicional
                    mensagens.MensagemMontada += msg.DataLimiteDescontoCondicional & "|"

                    msg.TipoCompetenciaValorParcela = msg.TipoCompetenciaValorParcela.Trim
                    mensagens.MensagemMontada += msg.TipoCompetenciaValorParcela & "|"

                    msg.TipoCompetenciaValorParcelaSemTaxa = msg.TipoCompetenciaValorParcelaSemTaxa.Trim
                    mensagens.MensagemMontada += msg.TipoCompetenciaValorParcelaSemTaxa & "|"

                    msg.TipoCompetenciaValorParcelaNumero = msg.TipoCompetenciaValorParcelaNumero.Trim
                    mensagens.MensagemMontada += msg.TipoCompetenciaValorParcelaNumero & "|"

                    msg.Competencia = msg.Competencia.Trim
                    mensagens.MensagemMontada += msg.Competencia & "|"

                    msg.BalanceteDemonstrativo = msg.BalanceteDemonstrativo.Trim
                    mensagens.MensagemMontada += msg.BalanceteDemonstrativo & "|"

                    msg.BalanceteDemonstrativoSemResumo = msg.BalanceteDemonstrativoSemResumo.Trim
                    mensagens.MensagemMontada += msg.BalanceteDemonstrativoSemResumo & "|"

                    ' Trim drops the trailing space, but Len is taken on the untrimmed text, so
                    ' the cut removes only the comma. "3/12, 4/12, " has 12 characters and trims
                    ' to 11; Left keeps 10, giving "3/12, 4/12". This needs at least one
                    ' installment, because an empty text gives a negative length.
                    msg.DescrNumeroParcelaETotalParcela = Left(msg.DescrNumeroParcelaETotalParcela.Trim, Len(msg.DescrNumeroParcelaETotalParcela) - 2)
                    mensagens.MensagemMontada += msg.DescrNumeroParcelaETotalParcela & "|"

                    msg.inicioMensagemAntecipacao = msg.inicioMensagemAntecipacao.Trim
                    mensagens.MensagemMontada += msg.inicioMensagemAntecipacao & "|"

                    msg.valorUltimaParcela = msg.valorUltimaParcela.Trim
                    mensagens.MensagemMontada += msg.valorUltimaParcela & "|"

                    msg.valorDescontoUltimaParc = msg.valorDescontoUltimaParc.Trim
                    mensagens.MensagemMontada += msg.valorDescontoUltimaParc & "|"

                    msg.valorAntecipadoUltimaParc = msg.valorAntecipadoUltimaParc.Trim
                    mensagens.MensagemMontada += msg.valorAntecipadoUltimaParc & "|"

                    msg.dataCalculoAntecipacao = msg.dataCalculoAntecipacao.Trim
                    mensagens.MensagemMontada += msg.dataCalculoAntecipacao & "|"

                    msg.fimMensagemAntecipacao = msg.fimMensagemAntecipacao.Trim
                    mensagens.MensagemMontada += msg.fimMensagemAntecipacao & "|"

                    msg.DescrCodigoTipoParcela = msg.DescrCodigoTipoParcela.Trim
                    mensagens.MensagemMontada += msg.DescrCodigoTipoParcela & "|"

                    msg.DescrCodigoCliente = msg.DescrCodigoCliente.Trim
                    mensagens.MensagemMontada += msg.DescrCodigoCliente & "|"

                    ' The trailing " OR " is four characters. "(Obra_Itv = 'A' AND NumVend_Itv =
                    ' 3) OR " becomes "((Obra_Itv = 'A' AND NumVend_Itv = 3))". At least one term
                    ' must have been appended.
                    msg.ObraNumeroVenda = "(" & Left(msg.ObraNumeroVenda, Len(msg.ObraNumeroVenda) - 4) & ")"
                    mensagens.MensagemMontada += msg.ObraNumeroVenda & "|"


                Next
                If mensagens.MensagemMontada = String.Empty Then
                    mensagens.MensagemMontada = String.Empty
                Else
                    ' Drops only the final "|", so the text ends with the last field.
                    mensagens.MensagemMontada = Left(mensagens.MensagemMontada, Len(mensagens.MensagemMontada) - 1)
                End If
            End With
            Return mensagens
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace.
            Throw
        End Try
    End Function

End Class

End Namespace
