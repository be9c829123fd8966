' These members validate a delivery confirmation on a purchase process before it is accepted, and
' each returns a ResultadoExecucao carrying Sucesso and a user-facing Mensagem. Some checks read
' instance state set elsewhere in the class (the _possuiPreco/_possuiQuantidade flags and
' _descartaResto), and ValidarMaterialDescarte writes TotalDescartado for later readers. Checks
' that walk recordsets owned by the caller's ProcessoAcompanhamento move the cursor back to the
' first row afterwards, so the caller can iterate them again. The public
' ValidarSiAdiantamentosMedicao also writes to VincAdiantMedicao when its check passes. Every
' Catch simply rethrows with Throw, so exceptions reach the caller with their original stack.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompEntrega


    ''' <summary>
    ''' The report lookup runs only when one of the four price or quantity deviation flags is set.
    ''' If the process's fiscal documents are tied to a works-administration report, the report
    ''' number, company, report works, process, type, process works and fiscal document are written
    ''' into Mensagem, and Sucesso becomes False.
    ''' </summary>
    Private Function ValidarSeProcPossuiRelAdmObra(codEmpresa As Integer, codObra As String, codProcesso As Integer) As ResultadoExecucao


        'Criada a partir da classe GerAcompEntrega a qual descarta o item restante um uma entrega por acompanhamento.
        'Sendo assim, esta função irá retornar mensagem para o usuário.

        Dim rest As New ResultadoExecucao
        Dim notasFiscaisEnt As New NotasFiscaisEnt()


        Dim erros = New Text.StringBuilder
        Dim gerEmp As New GerEmpresas
        Dim gerObras As New GerObras
        Dim gerRelAdmObra As New GerRelAdmObra

        Try
            If _possuiPrecoMaior Or _possuiPrecoMenor Or _possuiQuantidadeAcompMaior Or _possuiQuantidadeAcompMenor Then
                notasFiscaisEnt = gerRelAdmObra.ConsultarSeNFPossuiRelAdmObraPorProcesso(codEmpresa, codObra, codProcesso)
                ' GetColumn reads the row the result is positioned on, so the message describes
                ' that one row even when several rows match.
                If notasFiscaisEnt.RowCount > 0 Then

                    rest.Mensagem = "O processo esta vinculado a um relatório de administração de obra, desta forma só será possível o recebimento total." & vbNewLine
                    rest.Mensagem = "Relatório: " & notasFiscaisEnt.GetColumn("Num_RelAdmObr") & vbNewLine
                    ' CShort raises an OverflowException if the stored company code is outside the
                    ' Short range; the same applies to the works lookups below.
                    rest.Mensagem = "Empresa: " & notasFiscaisEnt.GetColumn("Empresa_Proc") & " - " & gerEmp.ConsultarEmpresaChave(CShort(notasFiscaisEnt.GetColumn("Empresa_Proc"))).Desc_emp & vbNewLine
                    rest.Mensagem = "Obra Relatório: " & notasFiscaisEnt.GetColumn("Obra_RelAdmObr") & " - " & gerObras.ConsultarObraChave(CShort(notasFiscaisEnt.GetColumn("Empresa_Proc")), CStr(notasFiscaisEnt.GetColumn("Obra_RelAdmObr"))).Descr_obr & vbNewLine
                    rest.Mensagem = "Processo: " & notasFiscaisEnt.GetColumn("Num_Proc") & vbNewLine
                    rest.Mensagem = "Tipo Relatório: " & notasFiscaisEnt.GetColumn("Tipo") & vbNewLine
                    ' A new GerObras instance serves the process's own works lookup, separate from
                    ' the instance that served the report's works.
                    gerObras = New GerObras
                    rest.Mensagem = "Obra Processo: " & notasFiscaisEnt.GetColumn("Obra_Proc") & " - " & gerObras.ConsultarObraChave(CShort(notasFiscaisEnt.GetColumn("Empresa_Proc")), CStr(notasFiscaisEnt.GetColumn("Obra_Proc"))).Descr_obr & vbNewLine
                    rest.Mensagem = "Doc. Fiscal: " & notasFiscaisEnt.GetColumn("NumNfAux_nfe") & vbNewLine & vbNewLine

                End If
            End If

            ' The second "=" is a comparison, not an assignment, so Sucesso becomes True exactly
            ' when Mensagem equals the empty string.
            rest.Sucesso = rest.Mensagem = ""
            Return rest
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' For each advance row in adContSiProc, this adds up the measurement-linked SI values for that
    ''' advance, net of any excess. It fails at the first advance whose Preco_adsi is below that
    ''' total. Example: measurement rows of 100 (excess null) and 80 (excess 30) give 100 + 50 =
    ''' 150, so a Preco_adsi of 140 fails and 150 passes.
    ''' </summary>
    Private Function ValidarSiAdiantamentosMedicao(dadosProcesso As ProcessoAcompanhamento) As ResultadoExecucao
        Try
            Dim rest As New ResultadoExecucao()
            Dim adContSiMed = New AdContSiMed

            Dim contratos = New GerContratos()

            Dim valorVinculado = 0.0

            rest.Sucesso = True

            ' The loop starts from the recordset's current position, not from its first row, so
            ' the caller must leave the cursor at the first advance.
            While Not dadosProcesso.adContSiProc.UAURecordset.EOF

                adContSiMed = contratos.ConsultarAdContSiMedPorNumero(dadosProcesso.adContSiProc.Num_AdSi)

                ' The total is reset for each advance so that one advance's measurements are not
                ' counted against the next.
                valorVinculado = 0.0

                While Not adContSiMed.UAURecordset.EOF

                    ' A null ValorExcedente_AdSiMed counts as zero, so the full Valor_AdSiMed is
                    ' added.
                    valorVinculado += Dec((adContSiMed.Valor_AdSiMed -
                                          If(adContSiMed.IsColumnNull("ValorExcedente_AdSiMed"),
                                             0, adContSiMed.ValorExcedente_AdSiMed)))

                    adContSiMed.UAURecordset.MoveNext()

                End While


                ' The comparison is strict: a price equal to the linked total passes.
                If Dec(dadosProcesso.adContSiProc.UAURecordset.Fields("Preco_adsi").Value) < valorVinculado Then
                    rest.Mensagem = ("Entrega não pode ser confirmada, pois haverá valor de SI de adiantamento do contrato menor que o valor já vinculado em medição!" & vbNewLine &
                                         $"Verifique os vínculos em medição para o adiantamento {dadosProcesso.adContSiProc.NumAd_AdSi} do contrato {dadosProcesso.adContSiProc.NumContrato_AdSi}.")
                    rest.Sucesso = False
                    ' The inner loop has already ended here, so Exit While leaves the outer loop
                    ' over advances, and the remaining advances are not checked.
                    Exit While
                End If

                dadosProcesso.adContSiProc.UAURecordset.MoveNext()
            End While

            ' The cursor is rewound for the caller. The rewind is skipped on an empty recordset,
            ' which has no first row to move to.
            If dadosProcesso.adContSiProc.UAURecordset.RecordCount > 0 Then
                dadosProcesso.adContSiProc.UAURecordset.MoveFirst()
            End If

            Return rest

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Faz a validação do confirmarRecebimento. 
    ''' Conta quantas vezes o valor de adiantamento foi medido nos itens do processo.
    ''' </summary>
    Public Function ValidarSiAdiantamentosMedicao(empresa As Integer, obra As String, contrato As Integer, processos As String) As ResultadoExecucao

        ' The query below sums the SI values of each advance within each measurement, then groups
        ' the result by measurement. It keeps a measurement only when its total SI differs from
        ' its total Valor_AdMed, and any such row makes the method fail. When no row comes back,
        ' the UPDATE aligns each advance's Valor_AdMed with its own SI sum. That can still change
        ' rows: advance A over by 10 and advance B under by 10 in one measurement balance at the
        ' measurement level, but both get updated.
        Try

            Dim adContSiMed = New AdContSiMed()
            Dim rest = New ResultadoExecucao()

            Dim medicoes As String = String.Empty
            ' Single quotes are doubled so that the works code stays inside the quoted '{2}'
            ' literal of both SQL statements.
            Dim obraSql As String = Replace(obra, "'", "''")
            ' The process list is rebuilt from parsed integers before it goes into the IN (...)
            ' clauses. Any entry that is not an integer raises an exception before any SQL runs.
            Dim processosSql As String = MontarListaProcessos(processos)

            rest.Sucesso = True

            adContSiMed.loadDefaultView(String.Format(" SELECT Empresa_AdCont,
                                               Obra_AdCont,
                                               Contrato_AdMed,
                                               CodMed_AdMed 
                                        FROM(select ac.Empresa_AdCont,
                                               ac.Obra_AdCont,
                                               Contrato_AdMed,
                                               vam.CodMed_AdMed,
                                               vam.Valor_AdMed,
                                               vam.NumAdiant_AdMed,
                                               SUM(AdContSiMed.Valor_AdSiMed) AS Valor_AdSiMed
                                        FROM VincAdiantMedicao  AS vam
                                         LEFT JOIN AdContSiMed
                                                      ON  vam.NumAdiant_AdMed = AdContSiMed.NumAdiantVinc_AdSiMed
                                                      AND vam.CodMed_AdMed = AdContSiMed.CodMed_AdSiMed
                                                      AND vam.Contrato_AdMed = AdContSiMed.Contrato_AdSiMed
                                                      AND vam.Empresa_AdMed = AdContSiMed.Empresa_AdSiMed
                                               INNER JOIN AdiantamentoContrato  AS ac 
                                                      ON  vam.Empresa_AdMed = ac.Empresa_AdCont
                                                      AND vam.Contrato_AdMed = ac.Contrato_AdCont
                                                      AND vam.NumAdiant_AdMed = ac.Num_AdCont
                                        WHERE  ac.Empresa_AdCont = {0}
                                               AND ac.Contrato_AdCont = {1}
                                               AND ac.Obra_AdCont = '{2}'
                                               AND ac.NumProc_AdCont IN ({3})
                                        GROUP BY
                                               ac.Empresa_AdCont,
                                               ac.Obra_AdCont,
                                               Contrato_AdMed,
                                               vam.CodMed_AdMed,
                                               vam.NumAdiant_AdMed,
                                               vam.Valor_AdMed) AS Tabela
                                        GROUP BY Empresa_AdCont,
                                               Obra_AdCont,
                                               Contrato_AdMed,
                                               CodMed_AdMed
                                               HAVING SUM(ISNULL(Valor_AdSiMed,0)) <> sum(Valor_AdMed)", empresa, contrato, obraSql, processosSql))


            ' A returned row means at least one measurement's SI total does not match its linked
            ' advance total.
            If adContSiMed.RowCount > 0 Then

                While Not adContSiMed.DefaultView.EOF
                    ' A code is appended only when it is not already an entry of the list built
                    ' so far.
                    If Not (", " & medicoes & ", ").Contains(", " & CStr(adContSiMed.GetColumn("CodMed_AdMed")) & ", ") Then
                        ' Example: rows with codes 5, 7, 5 produce "5, 7".
                        medicoes = If(medicoes <> String.Empty, medicoes & ", ", "") & adContSiMed.GetColumn("CodMed_AdMed")
                    End If

                    adContSiMed.MoveNext()

                End While


                rest.Mensagem = $"Entrega não pode ser confirmada, pois haverá valor de SI de adiantamento do contrato menor que o valor já vinculado em medição!" & vbNewLine &
                                    $"Verifique os vínculos nas medições {medicoes} do contrato {contrato}."
                rest.Sucesso = False

                ' Returning here means the UPDATE below never runs when the check fails.
                Return rest
            End If

            Dim valoresParaMedicao = adContSiMed

            ' Advances with no SI rows get Valor_AdMed set to 0, because the LEFT JOIN combined
            ' with ISNULL sums them as zero. Only pairs whose sum differs from the stored value
            ' are touched.
            valoresParaMedicao.ExecuteSql(String.Format("  UPDATE VincAdiantMedicao
                                       SET Valor_AdMed = Valor_AdSiMed
                                    FROM VincAdiantMedicao
                                  INNER JOIN(SELECT Empresa_AdMed,
		   	  		                                    ac.Obra_AdCont,
			                                    Contrato_AdMed,
			                                    NumAdiant_AdMed,
			                                    CodMed_AdMed,
			                                    Valor_AdMed,
			                                    SUM(ISNULL(AdContSiMed.Valor_AdSiMed,0)) AS Valor_AdSiMed 
	                                    FROM VincAdiantMedicao  
		                                    LEFT JOIN AdContSiMed WITH(NOLOCK)
					                                  ON  NumAdiant_AdMed = AdContSiMed.NumAdiantVinc_AdSiMed
					                                  AND CodMed_AdMed = AdContSiMed.CodMed_AdSiMed
					                                  AND Contrato_AdMed = AdContSiMed.Contrato_AdSiMed
					                                  AND Empresa_AdMed = AdContSiMed.Empresa_AdSiMed
		                                    INNER JOIN AdiantamentoContrato  AS ac WITH(NOLOCK)
					                                  ON  Empresa_AdMed = ac.Empresa_AdCont
					                                  AND Contrato_AdMed = ac.Contrato_AdCont
					                                  AND NumAdiant_AdMed = ac.Num_AdCont
	                                    WHERE ac.Empresa_AdCont = {0}
	                                      AND ac.Contrato_AdCont = {1}
	                                      AND ac.Obra_AdCont = '{2}'
	                                      AND ac.NumProc_AdCont IN ({3})
                                    GROUP BY
	                                    Empresa_AdMed,
	                                    ac.Obra_AdCont,
	                                    Contrato_AdMed,
	                                    NumAdiant_AdMed,
	                                    CodMed_AdMed,
	                                    Valor_AdMed
	                                    HAVING SUM(ISNULL(AdContSiMed.Valor_AdSiMed,0)) <> Valor_AdMed ) AS Tabela
	                                    ON  Tabela.Empresa_AdMed = VincAdiantMedicao.Empresa_AdMed
	                                    AND Tabela.Contrato_AdMed = VincAdiantMedicao.Contrato_AdMed
	                                    AND Tabela.NumAdiant_AdMed = VincAdiantMedicao.NumAdiant_AdMed
	                                    AND Tabela.CodMed_AdMed = VincAdiantMedicao.CodMed_AdMed ", empresa, contrato, obraSql, processosSql), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            ' Sucesso stays True whether or not the UPDATE changed any rows.
            Return rest

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each comma-separated entry is trimmed of spaces and single quotes, parsed as an
    ''' invariant-culture integer and written back. Example: "'12', 13" becomes "12, 13". An empty
    ''' input or an empty entry, as in "12,,13", makes Integer.Parse throw a FormatException.
    ''' </summary>
    Private Shared Function MontarListaProcessos(processos As String) As String
        Dim numeros = processos.Split(","c).
            Select(Function(p) Integer.Parse(p.Trim().Trim("'"c).Trim(), Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture))
        Return String.Join(", ", numeros)
    End Function

    ''' <summary>
    ''' This check runs only when a new process exists. It adds up the new process's installments by
    ''' due month in MM/yyyy format, counting each as value plus increase minus discount. Months
    ''' that also appear among the current process's installments are skipped. For every other
    ''' month, GerDesembolso.VerificarDesembolsoObra is asked about that month's total, and its
    ''' message is appended.
    ''' </summary>
    Private Function ValidarDesembolso(dadosProcesso As ProcessoAcompanhamento) As ResultadoExecucao

        Dim rest As New ResultadoExecucao()
        Dim desembolso As New GerDesembolso

        Dim mesVencimento As New List(Of String)
        Dim listaValorParMes As New List(Of ValorParcMes)
        Dim valor As Double
        Dim posVetor As Integer
        Try
            If Not IsNothing(dadosProcesso.novoProcesso) Then

                ' The CType casts read the fields of the row the cursor is on, so each pass of the
                ' loop sees the next installment.
                While Not dadosProcesso.novoProcesso.parcProc.DefaultView.EOF
                    valor = _
                        CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).ValorParc_Proc + _
                        CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).AcrescParc_Proc - _
                        CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).DescParc_Proc

                    ' -1 marks "month not yet in the list". The search is linear, and the first
                    ' match wins.
                    posVetor = -1
                    For i = 0 To listaValorParMes.Count - 1
                        If listaValorParMes.Item(i).mes_Proc.Equals(Format(CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).DtVencParc_Proc, "MM/yyyy")) Then
                            posVetor = i
                            Exit For
                        End If
                    Next

                    If posVetor >= 0 Then
                        ' Example: two installments due in the same month, one of 500 + 20 - 10
                        ' and one of 300, end up as a single entry of 810.
                        listaValorParMes.Item(posVetor).valor_Proc += valor
                    Else
                        listaValorParMes.Add(New ValorParcMes(valor, Format(CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).DtVencParc_Proc, "MM/yyyy")))
                    End If

                    dadosProcesso.novoProcesso.parcProc.DefaultView.MoveNext()
                End While
                ' Both recordsets are rewound after they are read, so other code can iterate them
                ' from the start.
                dadosProcesso.novoProcesso.parcProc.DefaultView.MoveFirst()

                While Not dadosProcesso.parcProc.DefaultView.EOF
                    mesVencimento.Add(Format(CType(dadosProcesso.parcProc, Parc_Proc).DtVencParc_Proc, "MM/yyyy"))
                    dadosProcesso.parcProc.DefaultView.MoveNext()
                End While
                dadosProcesso.parcProc.DefaultView.MoveFirst()

                For Each parcProcessos In listaValorParMes
                    ' A month is checked only when no installment of the current process falls due
                    ' in it.
                    If mesVencimento.Where(Function(x) parcProcessos.mes_Proc.Equals(x)).Count = 0 Then
                        ' The company and works come from the row the new process cursor sits on
                        ' after the rewind, which is its first installment.
                        rest.AddMensagem(desembolso.VerificarDesembolsoObra(CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).Empresa_proc, CType(dadosProcesso.novoProcesso.parcProc, Parc_Proc).Obra_Proc, parcProcessos.mes_Proc, parcProcessos.valor_Proc, 0).Mensagem)
                    End If
                Next

            End If

            ' Line breaks are removed before the test, so messages made only of CR/LF pairs still
            ' count as success.
            rest.Sucesso = rest.Mensagem.Replace(vbCrLf, "") = ""
            Return rest

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The discarded value is compared with the unpaid installments that are not yet DVQ-confirmed.
    ''' Discarding fails when nothing is left to pay, or when the discarded amount exceeds what is
    ''' left. Example: an item ordered at 10 units of 25 with 6 accompanied discards 4 × 25 = 100. A
    ''' valorAPagar of 80 then fails, and 0 fails with the "no installments" message.
    ''' </summary>
    Private Function ValidarMaterialDescarte(codEmpresa As Integer, codObra As String, numProc As Integer, itens As List(Of ItemAcompanhado), antecipado As Boolean) As ResultadoExecucao

        Dim rest As New ResultadoExecucao()
        Dim valorAPagar As Double
        Dim gerencia As New GerProcessoPagamento
        Try

            ' TotalDescartado is reset on every call. When the block below is skipped, readers of
            ' the field see 0 rather than the total from an earlier call.
            TotalDescartado = 0

            If antecipado And _descartaResto Then


                'verifica o valor restante a partir da quantidade que sobrou dos itens
                For Each item In itens.Where(Function(x) x.quantidadeAcompanhada < x.ItensProcesso.QtdeProc_Item AndAlso
                                                         x.AcompanhaRestante = False)
                    ' Only items accompanied below the ordered quantity and not marked
                    ' AcompanhaRestante add to the total.
                    TotalDescartado += (item.ItensProcesso.QtdeProc_Item - item.quantidadeAcompanhada) * _
                                                                           item.ItensProcesso.ValUnitProc_Item

                Next

                'valor a pagar do processo sem ser confirmer devollução ou quitação
                valorAPagar = gerencia.RetornarValorParcelasAPagarSemDVQ(codEmpresa, codObra, numProc)

                ' The Double is compared with exactly zero, so any nonzero remainder moves on to
                ' the amount comparison.
                If valorAPagar = 0 Then

                    rest.AddMensagem("Não é possível descartar o item." & vbNewLine _
                                     & "Não há parcelas a pagar ou já estão todas com confirmação DVQ. " & vbNewLine _
                                     & "Processo: " & numProc)

                ElseIf TotalDescartado > valorAPagar Then
                    rest.AddMensagem("Não é possível descartar o item a ser entregue." & vbNewLine _
                                     & "A soma das parcelas a pagar do processo sem confirmação DVQ está menor que o valor a ser descartado." & vbNewLine _
                                     & "Soma das parcelas a pagar sem DVQ: " & FormatNumber(valorAPagar, 2) & vbNewLine _
                                     & "Valor a ser descartado: " & FormatNumber(TotalDescartado, 2))
                End If

            End If

            rest.Sucesso = rest.Mensagem = ""
            Return rest

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The tolerance percentage is read from the works record: the delivery-tolerance column when
    ''' tipoValor is 0, otherwise the unit-price column, with COALESCE turning null into 0. Sucesso
    ''' starts False. It becomes True only when the record exists, the percentage is positive and
    ''' the absolute difference is within the limit. A missing record or a zero percentage returns
    ''' False with no message. Example: original 200 at 5% gives a limit of 10, so 208 passes and
    ''' 212 fails.
    ''' </summary>
    Public Function ValidarPercToleranciaObra(empresa As Int16, obra As String, tipoValor As Byte, valorOriginal As Double, valorEntrega As Double) As ResultadoExecucao


        'Esta função irá retornar uma mensagem a ser pergunta para o usuario se a quantidade ou o preço está fora dos limites da faixa (± percentual de tolerancia, em relação ao valor original) 
        'tipoValor => 0=Quantidade; 1=Preço
        'valorOriginal => Quantidade ou valor total original a ser entregue.
        'valorEntrega => Valor modificado na tela de confirmacao de recebimento.

        Dim rest As New ResultadoExecucao


        Dim gerObra As New Repositorio.Obras

        Try

            Dim percToleranciaObra As Double = 0
            Dim erros = ""
            Dim diferencaEntrega As Double

            rest.Sucesso = False

            With gerObra

                If tipoValor = 0 Then
                    .Query.AddResultColumn("COALESCE(PorcTolEntrega_obr, 0)", "PercTolerancia")
                Else
                    .Query.AddResultColumn("COALESCE(PorcTotPrecoUnit_Obr,0)", "PercTolerancia")
                End If

                ' The works row is selected by company and works code.
                .Where.Empresa_obr.Value = empresa
                .Where.Cod_obr.Value = obra
                .Query.Load("AND")

            End With

            If gerObra.RowCount > 0 Then
                If gerObra.DefaultView.Fields("PercTolerancia").Value > 0 Then

                    'verificacao para o valor de entrega x valor pedido
                    diferencaEntrega = (valorOriginal - valorEntrega)
                    percToleranciaObra = valorOriginal * (gerObra.DefaultView.Fields("PercTolerancia").Value / 100)

                    ' Math.Abs makes the band symmetric, so deliveries above or below the original
                    ' by more than the limit both fail.
                    If Math.Abs(diferencaEntrega) > percToleranciaObra Then
                        If tipoValor = 0 Then
                            erros = "A quantidade"
                        Else
                            erros = "O preço"
                        End If

                        rest.Mensagem = erros & " que está sendo entregue a mais não está dentro do limite de tolerância cadastrado na obra."
                    Else
                        rest.Sucesso = True
                    End If

                End If
            End If

            Return rest

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The tolerance is passed in, and the cases are tested in this order. An unchanged value
    ''' passes. A lower quantity passes with no limit applied. A zero delivery value passes. A zero
    ''' tolerance fails. A user without the ALACOMPTOLERANCIA Executar permission fails. Otherwise
    ''' the symmetric band decides. A lower price is therefore still checked against the band.
    ''' Example: tipoValor 1, original 50, delivery 53, tolerance 4% gives a limit of 2 and a
    ''' difference of 3, so the check fails and the message includes "4%".
    ''' </summary>
    Public Function ValidarPercToleranciaObra(tipoValor As Byte, porcTolerancia As Double, valorOriginal As Double, valorEntrega As Double, empresa As Integer, obra As String, usuario As String) As ResultadoExecucao


        'Esta função irá retornar uma mensagem a ser pergunta para o usuario se a quantidade ou o preço está fora dos limites da faixa (± percentual de tolerancia, em relação ao valor original) 
        'tipoValor => 0=Quantidade; 1=Preço
        'valorOriginal => Quantidade ou valor total original a ser entregue.
        'valorEntrega => Valor modificado na tela de confirmacao de recebimento.

        Dim rest As New ResultadoExecucao

        Try

            ' The result starts with an empty message, so whatever Mensagem holds at return comes
            ' from this call alone.
            rest.LimparMensagem()

            'não será feita nenhuma verificação caso o valor seja zero
            'nem caso seja pq a economia está sendo adicionada à entrega
            If valorEntrega = valorOriginal Then
                rest.Sucesso = True
                Return rest

            ElseIf tipoValor = 0 And valorEntrega < valorOriginal Then
                rest.Sucesso = True
                Return rest

            ElseIf valorEntrega <> 0 Then

                If porcTolerancia = 0 Then
                    rest.Mensagem = "Não existe limite de tolerância cadastrado para obra."
                    Return rest

                Else
                    Dim limiteTolerancia As Double

                    ' Using disposes GerPermissoes even on the early Return inside the block.
                    Using gerPermissoes As New GerPermissoes

                        Dim val = gerPermissoes.UsuarioPossuiPermissao(usuario,
                             CShort(empresa),
                             obra,
                             "ALACOMPTOLERANCIA",
                             EnumPermissaoUAU.Executar)

                        If Not val.TemPermissao Then
                            rest.Mensagem = val.MensValidacao
                            Return rest
                        End If

                    End Using

                    Dim diferencaEntrega = (valorOriginal - valorEntrega)
                    ' The limit is relative to the original value: 10% of 30 allows a difference
                    ' of at most 3.
                    limiteTolerancia = valorOriginal * (porcTolerancia / 100)

                    If Math.Abs(diferencaEntrega) > limiteTolerancia Then
                        rest.Mensagem = If(tipoValor = 0, "A quantidade", "O preço") &
                                        " que está sendo entregue não está dentro do limite de tolerância cadastrado na obra." &
                                        Environment.NewLine & "Percentual de tolerância: " & porcTolerancia & "%"
                    Else
                        rest.Sucesso = True
                    End If

                End If

            Else
                ' This branch is reached only when valorEntrega is 0, and it succeeds without a
                ' tolerance or permission check.
                rest.Sucesso = True
            End If

            Return rest

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
