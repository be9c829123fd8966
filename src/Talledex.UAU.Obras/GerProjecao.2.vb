' Handles two kinds of records: payments per contract measurement and projected measurement dates.
' It also simulates a measurement and payment schedule from a contract balance and builds discount
' payment entries for a measurement. Each record method creates a fresh repository object, runs
' one insert, alter, delete or load on it, and returns either that object or a ResultadoExecucao.
' SimularProjecaoMedicao splits the balance across measurements and calls
' SimularProjecaoPagamentoMedicao to split each measurement into parcels. It then hands out the
' amount already measured on the contract across the resulting rows in order.
' CalcularPagamentosSIDescontoMedicao creates one discount entry per discount source and subtracts
' each from the PagamentosSI record passed by reference.
Imports Talledex.UAU.Comp

Partial Public Class GerProjecao

    ''' <summary>
    ''' Sucesso is set to True only after Delete returns, and any exception propagates to the
    ''' caller. So a returned result always reports success, and failure arrives only as an
    ''' exception.
    ''' </summary>
    Public Function ExcluirMedicoesPagamentos(ByVal infoMedicoesPagamentos As Repositorio.MedicoesPagamentosInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao()
        Dim medPag As New Repositorio.MedicoesPagamentos
        retorno.Sucesso = False
        Try
            medPag.Delete(infoMedicoesPagamentos)
            retorno.Sucesso = True
            ExcluirMedicoesPagamentos = retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes every payment row of one contract, across all measurement and parcel numbers, in a
    ''' single statement. Both key values are numeric, so concatenating them writes them into the
    ''' SQL text as plain literals.
    ''' </summary>
    Public Function ExcluirMedicoesPagamentosPorContrato(empresa_medpag As Int16, codCont_medpag As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim medPag As New Repositorio.MedicoesPagamentos
        Dim query As New Text.StringBuilder
        retorno.Sucesso = False
        Try
            With query
                .AppendLine("DELETE FROM MedicoesPagamentos  ")
                .AppendLine("WHERE Empresa_medpag =  " & empresa_medpag & " ")
                .AppendLine("AND   CodCont_medpag =  " & codCont_medpag & " ")
            End With
            medPag.ExecuteSql(query.ToString, Nothing, 1, 0)
            retorno.Sucesso = True
            ExcluirMedicoesPagamentosPorContrato = retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads using whatever Where conditions the caller already set on the passed object, joined
    ''' with AND. It returns that same instance, now filled, so the filters must be set before
    ''' calling.
    ''' </summary>
    Public Function ConsultarMedicoesPagamentos(ByVal MedPagamentos As Repositorio.MedicoesPagamentos) As Repositorio.MedicoesPagamentos
        Try
            MedPagamentos.Query.Load("AND")
            ConsultarMedicoesPagamentos = MedPagamentos
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The key has four parts in this order: company, contract, measurement number and parcel
    ''' number.
    ''' </summary>
    Public Function ConsultarMedicoesPagamentosPorChave(ByVal Empresa_medpag As Int16, ByVal CodCont_medpag As Integer, ByVal NumMed_medpag As Integer, ByVal NumParc_medpag As Integer) As Repositorio.MedicoesPagamentos
        Dim medpag As New Repositorio.MedicoesPagamentos
        Try
            medpag.LoadByPrimaryKey(Empresa_medpag, CodCont_medpag, NumMed_medpag, NumParc_medpag)
            ConsultarMedicoesPagamentosPorChave = medpag
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Matches company and contract by equality. Rows are sorted by measurement and then by parcel,
    ''' so they come back in schedule order: measurement 1 parcels 1 and 2, then measurement 2
    ''' parcels 1 and 2.
    ''' </summary>
    Public Function ConsultarMedicoesPagamentosPorContrato(empresa_medpag As Int16, codCont_medpag As Integer) As Repositorio.MedicoesPagamentos
        Dim medpag As New Repositorio.MedicoesPagamentos
        Try
            With medpag
                .Where.Empresa_medpag.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_medpag.Value = empresa_medpag
                .Where.CodCont_medpag.Operator = DAL.WhereParameter.Operand.Equal
                .Where.CodCont_medpag.Value = codCont_medpag

                .Query.AddOrderBy(medpag.ColumnNames.NumMed_medpag, DAL.WhereParameter.Dir.ASC)
                .Query.AddOrderBy(medpag.ColumnNames.NumParc_medpag, DAL.WhereParameter.Dir.ASC)

                .Query.Load("AND")
            End With
            ConsultarMedicoesPagamentosPorContrato = medpag
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Uses the same contract filter but drops rows whose measured value is zero, and sorts both
    ''' keys descending. The first row loaded is therefore the latest measurement and parcel that
    ''' has a nonzero measured amount.
    ''' </summary>
    Public Function ConsultarMedicoesPagamentosPorContratoDesc(empresa_medpag As Int16, codCont_medpag As Integer) As Repositorio.MedicoesPagamentos
        Dim medpag As New Repositorio.MedicoesPagamentos
        Try
            With medpag
                .Where.Empresa_medpag.Operator = DAL.WhereParameter.Operand.Equal
                .Where.Empresa_medpag.Value = empresa_medpag
                .Where.CodCont_medpag.Operator = DAL.WhereParameter.Operand.Equal
                .Where.CodCont_medpag.Value = codCont_medpag
                .Where.ValorMedido_medpag.Operator = DAL.WhereParameter.Operand.NotEqual
                .Where.ValorMedido_medpag.Value = 0
                .Where.ValorMedido_medpag.UseParameter = False
                .Query.AddOrderBy(medpag.ColumnNames.NumMed_medpag, DAL.WhereParameter.Dir.DESC)
                .Query.AddOrderBy(medpag.ColumnNames.NumParc_medpag, DAL.WhereParameter.Dir.DESC)
                .Query.Load("AND")
            End With
            ConsultarMedicoesPagamentosPorContratoDesc = medpag
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Only copies the arguments onto a new info object and touches no database. Persisting the
    ''' result is left to the caller.
    ''' </summary>
    Public Function PreencheInfoMedicoesPagamentos(ByVal empresa As Int16, ByVal codContrato As Integer, ByVal numMedicao As Integer, ByVal numParcela As Integer, ByVal dataPag As Date, ByVal porcParc As Double, ByVal valorParc As Double, ByVal valorMedido As Double) As Repositorio.MedicoesPagamentosInfo
        Dim infoMedPag As New Repositorio.MedicoesPagamentosInfo
        Try
            infoMedPag.Empresa_medpag = empresa 'Empresa Origem
            infoMedPag.CodCont_medpag = codContrato
            infoMedPag.NumMed_medpag = numMedicao
            infoMedPag.NumParc_medpag = numParcela
            infoMedPag.DataPag_medpag = dataPag
            infoMedPag.PorcParc_medpag = porcParc
            infoMedPag.ValorParc_medpag = valorParc
            infoMedPag.ValorMedido_medpag = valorMedido
            PreencheInfoMedicoesPagamentos = infoMedPag
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Medição"

    ''' <summary>
    ''' Follows the same result rule as the delete methods: a returned result always has Sucesso
    ''' True, and failures surface as exceptions.
    ''' </summary>
    Public Function Inserirmedicoesprojetadas(ByVal infoMedicoesProjetadas As Repositorio.MedicoesProjetadasInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao()
        Dim medProjetadas As New Repositorio.MedicoesProjetadas()
        retorno.Sucesso = False
        Try
            medProjetadas.Insert(infoMedicoesProjetadas)
            retorno.Sucesso = True
            Inserirmedicoesprojetadas = retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AlterarMedicoesProjetadas(ByVal infoMedicoesProjetadas As Repositorio.MedicoesProjetadasInfo) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao()
        Dim medProjetadas As New Repositorio.MedicoesProjetadas()
        retorno.Sucesso = False
        Try
            medProjetadas.Alter(infoMedicoesProjetadas)
            retorno.Sucesso = True
            AlterarMedicoesProjetadas = retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The key has three parts: company, contract and projection number. The projection number is
    ''' the value PreencheInfoMedicoesProjetadas stores in Num_medproj.
    ''' </summary>
    Public Function ExcluirMedicoesProjetadas(ByVal Empresa_medproj As Int16, ByVal CodCont_medproj As Integer, ByVal Num_medproj As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao()
        Dim medProjetadas As New Repositorio.MedicoesProjetadas()
        retorno.Sucesso = False
        Try
            medProjetadas.Delete(Empresa_medproj, CodCont_medproj, Num_medproj)
            retorno.Sucesso = True
            ExcluirMedicoesProjetadas = retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removes every projected measurement of the contract at once, with the numeric keys written
    ''' into the SQL text as literals.
    ''' </summary>
    Public Function ExcluirMedicoesProjetadasPorContrato(empresa_medproj As Int16, codCont_medproj As Integer) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Dim medProjec As New Repositorio.MedicoesProjetadas
        Dim query As New Text.StringBuilder
        retorno.Sucesso = False
        Try
            With query
                .AppendLine("DELETE FROM MedicoesProjetadas  ")
                .AppendLine("WHERE Empresa_medproj =  " & empresa_medproj & " ")
                .AppendLine("AND   CodCont_medproj =  " & codCont_medproj & " ")
            End With
            medProjec.ExecuteSql(query.ToString, Nothing, 1, 0)
            retorno.Sucesso = True
            ExcluirMedicoesProjetadasPorContrato = retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Like ConsultarMedicoesPagamentos, this loads with the caller's preset Where conditions
    ''' joined by AND and returns the same instance.
    ''' </summary>
    Public Function ConsultarMedicoesProjetadas(ByVal MedProjetadas As Repositorio.MedicoesProjetadas) As Repositorio.MedicoesProjetadas
        Try
            MedProjetadas.Query.Load("AND")
            ConsultarMedicoesProjetadas = MedProjetadas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarMedicoesProjetadasPorChave(ByVal Empresa_medproj As Int16, ByVal CodCont_medproj As Integer, ByVal Num_medproj As Integer) As Repositorio.MedicoesProjetadas
        Dim medProjetadas As New Repositorio.MedicoesProjetadas
        Try
            medProjetadas.LoadByPrimaryKey(Empresa_medproj, CodCont_medproj, Num_medproj)
            ConsultarMedicoesProjetadasPorChave = medProjetadas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the info object expected by Inserirmedicoesprojetadas and AlterarMedicoesProjetadas.
    ''' numProjecao becomes Num_medproj, which is the third key part used for lookup and deletion.
    ''' </summary>
    Public Function PreencheInfoMedicoesProjetadas(ByVal empresa As Int16, ByVal codContrato As Integer, ByVal numProjecao As Integer, ByVal DataMedicao As Date, ByVal UsuarioCad As String, ByVal DataCad As Date) As Repositorio.MedicoesProjetadasInfo
        Dim infoMedProjetadas As New Repositorio.MedicoesProjetadasInfo
        Try
            infoMedProjetadas.Empresa_medproj = empresa 'Empresa Origem
            infoMedProjetadas.CodCont_medproj = codContrato
            infoMedProjetadas.Num_medproj = numProjecao
            infoMedProjetadas.DataMed_medproj = DataMedicao
            infoMedProjetadas.UsrCad_medproj = UsuarioCad
            infoMedProjetadas.DataCad_medproj = DataCad
            PreencheInfoMedicoesProjetadas = infoMedProjetadas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
#Region "Simulação de projeção"

    ''' <summary>
    ''' Returns a flat array holding every parcel of every measurement, ordered by measurement and
    ''' then by parcel. Each row carries its value, its share of the contract balance and the part
    ''' of it already measured.
    ''' </summary>
    Public Function SimularProjecaoMedicao(ByVal valorSaldoContrato As Double,
                                           ByVal numeroMedicoes As Integer,
                                           ByVal frequenciaMedicoes As String,
                                           ByVal dataBase As Date,
                                           ByVal empresa As Integer,
                                           ByVal contratoServico As Integer,
                                           ByVal numeroPagamentos As Integer,
                                           ByVal numeroDiasPrimeiraParc As String,
                                           ByVal frequenciaPagamentos As String,
                                           Optional ByRef verificaNumMedicao As ResultadoExecucao = Nothing) As ContratosServicos.Classes.ProjecaoMedicao()
        Dim ger As New GerTipoVencimento
        Dim i As Integer
        Dim j As Integer
        Dim dataMedicao As Date
        Dim valorMedicao As Double
        Dim tipoVencMedicao As Repositorio.TipoVencInfo
        Dim contrato As Repositorio.ContratosInfo
        Dim valorsaldo As Double

        Try
            ' A zero measurement count is replaced by a count derived from the contract's
            ' Obra_cont, the base date, the contract end date and the measurement frequency. When
            ' the caller passes verificaNumMedicao, it receives Sucesso True and a message
            ' explaining this substitution.
            If numeroMedicoes = 0 Then
                contrato = (New GerContratos).ConsultarContratoPorChave(empresa, contratoServico).GetInfoData()
                numeroMedicoes = ger.CalculaQuantidadeDeParcelasPorTipoDeVencimento(empresa, contrato.Obra_cont, dataBase, contrato.DtFim_cont, frequenciaMedicoes)
                If Not IsNothing(verificaNumMedicao) Then
                    verificaNumMedicao.Sucesso = True
                    verificaNumMedicao.Mensagem = "Para número de medição igual a zero é considerado o período do contrato em relação a frequência de medição."
                End If
            End If
            ' The frequency code is resolved once and reused for every measurement date in the
            ' loop.
            tipoVencMedicao = ger.ConsultarTipoVencimentoPorChave(frequenciaMedicoes).GetInfoData()
            dataMedicao = dataBase
            ' Each measurement share is rounded to two decimals through Format. For example, a
            ' balance of 1000 over 3 measurements gives 333.33.
            valorMedicao = Format(valorSaldoContrato / numeroMedicoes, "###,###,###,###,##0.00")
            Dim valorJaMedido As Double
            ' The contract's total already measured is read once and then used up row by row in
            ' the loop.
            Using medicaoDAL As New GerMedicaoCOM()
                valorJaMedido = medicaoDAL.BuscarTotalMedidoContrato(empresa, contratoServico)
            End Using

            ' The helper always returns exactly numeroPagamentos rows per measurement, so the
            ' array is filled exactly. For example, 3 measurements × 2 payments gives 6 slots,
            ' indexed 0 to 5.
            Dim tamanho As Integer = (numeroMedicoes * numeroPagamentos)

            Dim resultado(tamanho - 1) As ContratosServicos.Classes.ProjecaoMedicao
            Dim contador As Integer = 0
            For j = 1 To numeroMedicoes
                ' Dates are chained: each measurement date is computed from the previous one,
                ' starting from dataBase. The boolean argument is True only on the first step.
                dataMedicao = ger.ProximaData(dataMedicao, tipoVencMedicao, j = 1, 1, empresa, Nothing)
                ' The last measurement absorbs the rounding remainder so the shares sum exactly to
                ' the balance. For example, 1000 over 3 gives 333.33, 333.33 and 1000 − 666.66 =
                ' 333.34.
                If j = numeroMedicoes Then valorMedicao = (valorSaldoContrato - (valorMedicao * (numeroMedicoes - 1)))

                Dim medicaoPagamentos As New List(Of ContratosServicos.Classes.ProjecaoMedicao)
                medicaoPagamentos = SimularProjecaoPagamentoMedicao(numeroPagamentos,
                                                           numeroDiasPrimeiraParc,
                                                           frequenciaPagamentos,
                                                           dataMedicao,
                                                           empresa,
                                                           valorMedicao,
                                                           j,
                                                           valorSaldoContrato)

                ' The already-measured total fills rows in schedule order. For example, 500
                ' against rows of 333.33, 333.33 and 333.34 gives 333.33 (leaving 166.67), then
                ' 166.67, then 0.
                For Each projecao In medicaoPagamentos
                    If valorJaMedido < projecao.valor Then
                        projecao.valormedido = valorJaMedido
                        valorJaMedido = 0
                    Else
                        projecao.valormedido = projecao.valor
                        valorJaMedido = valorJaMedido - projecao.valor
                    End If
                    resultado(contador) = projecao
                    contador = contador + 1
                Next

            Next

            SimularProjecaoMedicao = resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Splits one measurement value into parcels. It uses the same two-decimal rounding, and the
    ''' last parcel absorbs the remainder. Payment dates are chained starting from the measurement
    ''' date.
    ''' </summary>
    Private Function SimularProjecaoPagamentoMedicao(ByVal numeroPagamentos As Integer,
                                             ByVal numeroDiasPrimeiraParc As String,
                                             ByVal frequenciaPagamentos As String,
                                             ByVal dataMedicao As Date,
                                             ByVal empresa As Integer,
                                             ByVal valorMedicao As Double,
                                             ByVal numeroDaMedicao As Integer,
                                             ByVal valorSaldoContrato As Double) As List(Of ContratosServicos.Classes.ProjecaoMedicao)

        Dim ger As New GerTipoVencimento
        Dim i As Integer
        Dim tipoVencMedicao As Repositorio.TipoVencInfo
        Dim tipoDiasPrimeiraParc As Repositorio.TipoVencInfo
        Dim dataPagamento As Date
        Dim valorPagamento As Double
        Dim proj As ContratosServicos.Classes.ProjecaoMedicao
        Dim resultado As New List(Of ContratosServicos.Classes.ProjecaoMedicao)

        Try
            tipoVencMedicao = ger.ConsultarTipoVencimentoPorChave(frequenciaPagamentos).GetInfoData()
            dataPagamento = dataMedicao
            ' For example, a measurement of 100 over 3 payments gives 33.33 per parcel, and the
            ' last parcel becomes 100 − 66.66 = 33.34.
            valorPagamento = Format(valorMedicao / numeroPagamentos, "###,###,###,###,##0.00")

            For i = 1 To numeroPagamentos
                ' When a first-parcel term code is supplied, only parcel 1 steps from the
                ' measurement date using that term. Later parcels step from the previous payment
                ' date using the payment frequency. An empty or Nothing code makes every parcel
                ' use the frequency.
                If i = 1 And Not String.IsNullOrEmpty(numeroDiasPrimeiraParc) Then
                    tipoDiasPrimeiraParc = ger.ConsultarTipoVencimentoPorChave(numeroDiasPrimeiraParc).GetInfoData()
                    dataPagamento = ger.ProximaData(dataPagamento, tipoDiasPrimeiraParc, i = 1, 1, empresa, Nothing)
                Else
                    dataPagamento = ger.ProximaData(dataPagamento, tipoVencMedicao, i = 1, 1, empresa, Nothing)
                End If
                proj = New ContratosServicos.Classes.ProjecaoMedicao
                proj.numeromedicao = numeroDaMedicao
                proj.datamedicao = dataMedicao
                proj.numeroparcela = i
                proj.datapagamento = dataPagamento
                ' The percentage is taken against the whole contract balance, not the measurement.
                ' For example, with a balance of 1000, parcels of 33.33 and 33.34 give 0.03333 and
                ' 0.03334.
                If i = numeroPagamentos Then
                    proj.valor = (valorMedicao - (valorPagamento * (numeroPagamentos - 1)))
                    proj.percentual = (proj.valor / valorSaldoContrato)
                Else
                    proj.percentual = (valorPagamento / valorSaldoContrato)
                    proj.valor = valorPagamento
                End If
                resultado.Add(proj)
            Next

            SimularProjecaoPagamentoMedicao = resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Pagamentos SI Desconto Medicao"

    ''' <summary>
    ''' Calcular o desconto de medição para gerar o mesmo percentual, considerando todos os pagamentos sem nota atrelado ao INSS e ISS considerando todos os códigos de serviço sem nota
    ''' </summary>
    Private Function CalcularPagamentosSIDescontoMedicao(ByRef PagSI As Repositorio.PagamentosSIInfo, ByVal percentualGerar As Double, ByVal dataMed As Date) As List(Of Repositorio.PagamentosSIInfo)
        ' Runs two passes: saldo rows by due-date type, then service-code tax rows. Each generated
        ' entry copies the payment's company, Obra, Ins, PlMes, contract and category. Its value
        ' is deducted from PagSI.Valor_psi, so the caller's record ends up holding the original
        ' value minus every discount.
        Dim GerCon As New GerContratos
        Dim GerCod As New Fiscal.GerCodigoServicos
        Dim GerTipoVenc As New Comp.GerTipoVencimento

        Dim PagSIAux As Repositorio.PagamentosSIInfo
        Dim ListaPagSI As New List(Of Repositorio.PagamentosSIInfo)
        Dim SaldoDescontoTipoVenc As Double
        Dim SaldoDescontoCodigoServico As Double

        Dim TipoVencDesc As Repositorio.TipoVencInfo
        Dim DataVencDesc As Date

        Dim DescontoCodigoServico() As Fiscal.DescontoImpostoCodigoServicoFiscal
        Dim FatorDesconto As Double
        Dim i As Integer

        Try
            'Desconto de outros descontos
            Dim rsSaldo As UAUADODB.Recordset
            ' The first pass produces one discount entry per row returned for the contract.
            rsSaldo = ObterSaldoDescontoPorTipoVenc(PagSI.Empresa_psi, PagSI.CodCont_psi)
            Do While rsSaldo.EOF = False

                ' A TipoPgto_DescCon of 1 bases the due date on the payment date; any other value
                ' bases it on the measurement date. Either date is then advanced by the row's
                ' Venc_descI term.
                If rsSaldo("TipoPgto_DescCon").Value = 1 Then 'Fixo
                    DataVencDesc = PagSI.DataPgto_psi
                Else
                    DataVencDesc = dataMed
                End If
                TipoVencDesc = ObterTipoVencimentoPorChave(rsSaldo("Venc_descI").Value)
                DataVencDesc = GerTipoVenc.ProximaData(DataVencDesc, TipoVencDesc, False, 1, PagSI.Empresa_psi)

                'Gerar PagSI com descontos
                PagSIAux = New Repositorio.PagamentosSIInfo
                PagSIAux.Empresa_psi = PagSI.Empresa_psi
                PagSIAux.Obra_psi = PagSI.Obra_psi
                PagSIAux.Ins_psi = PagSI.Ins_psi
                PagSIAux.PlMes_psi = PagSI.PlMes_psi
                PagSIAux.DataPgto_psi = DataVencDesc
                ' The row Total is scaled by percentualGerar, and a separately rounded share of
                ' the surcharge scaled by the row Taxa is added. For example, Total 200 at 0.25
                ' gives 50.00, and Acresc 10 × Taxa 0.1 × 0.25 gives 0.25, for an entry of 50.25.
                PagSIAux.Valor_psi = Format(rsSaldo("Total").Value * percentualGerar, "###,###,###,###,##0.00")
                'Verificação adicionada para considerar acrescimos
                PagSIAux.Valor_psi = PagSIAux.Valor_psi + Format(PagSI.Acresc_psi * rsSaldo("Taxa").Value * percentualGerar, "###,###,###,###,##0.00")
                ' The bank defaults to 0 and the account to Nothing when PagSI has no value in
                ' those columns.
                PagSIAux.Banco_psi = If(IsNothing(PagSI.GetValueColumn(PagSI.ColumnNames.Banco_psi)), 0, PagSI.Banco_psi)
                PagSIAux.Conta_psi = If(IsNothing(PagSI.GetValueColumn(PagSI.ColumnNames.Conta_psi)), Nothing, PagSI.Conta_psi)
                PagSIAux.CodCont_psi = PagSI.CodCont_psi
                ' The supplier of the entry comes from the discount row, not from the payment.
                PagSIAux.CodForn_psi = Dbl(rsSaldo("Forn_descI").Value)
                PagSIAux.CategMovFin_psi = PagSI.CategMovFin_psi
                PagSIAux.Sequencia_psi = -1
                ' This is a running deduction: the payment value shrinks by each entry as it is
                ' created.
                PagSI.Valor_psi = PagSI.Valor_psi - PagSIAux.Valor_psi

                ListaPagSI.Add(PagSIAux)
                rsSaldo.MoveNext()
            Loop

            'Desconto de INSS e ISS considerando codigos de servicos sem nota
            rsSaldo = ObterSaldoDescontoPorCodigoServico(PagSI.Empresa_psi, PagSI.CodCont_psi)
            ' Only the first row's ContratoAtual_cont is checked. A nonzero value, or no rows at
            ' all, returns just the first-pass entries.
            If (rsSaldo.RecordCount = 0) OrElse (rsSaldo("ContratoAtual_cont").Value <> 0) Then  'Somente para a ultima Obra
                Return ListaPagSI
            End If

            ' For each service-code row, tax retentions are requested over that row's
            ' SaldoCodigoServico. The period start is built as "01/01/" followed by the year of
            ' dataMed, and dataMed is also passed as the second date argument.
            Do While rsSaldo.EOF = False

                'Buscar desconto por código de servico
                DescontoCodigoServico = ObterDescontoRetencaoImpostoCodigoServico(PagSI.Empresa_psi, PagSI.Obra_psi, PagSI.CodForn_psi,
                                                                                  rsSaldo("NumCsf_comp").Value, Fiscal.TipoNotaFiscais.EntradaESaida,
                                                                                  rsSaldo("SaldoCodigoServico").Value, "01/01/" & Format(dataMed, "yyyy"), dataMed, PagSI.DataPgto_psi, rsSaldo("NumCid_obr").Value)

                ' Each returned tax item becomes one entry; an empty array adds nothing for that
                ' service code.
                For i = 0 To DescontoCodigoServico.Length - 1
                    'Cria um PagSI com desconto
                    PagSIAux = New Repositorio.PagamentosSIInfo
                    PagSIAux.Empresa_psi = PagSI.Empresa_psi
                    PagSIAux.Obra_psi = PagSI.Obra_psi
                    PagSIAux.Ins_psi = PagSI.Ins_psi
                    PagSIAux.PlMes_psi = PagSI.PlMes_psi
                    PagSIAux.DataPgto_psi = DescontoCodigoServico(i).DataVencimento
                    'Percentual Da Medicao no Desconto de INSS e ISS
                    PagSIAux.Valor_psi = Format(DescontoCodigoServico(i).ValorImposto * percentualGerar, "###,###,###,###,##0.00")

                    ' The factor is the tax's share of the service balance and is used to
                    ' apportion the surcharge. For example, a tax of 50 on a balance of 1000 gives
                    ' 0.05, and with Acresc 20 at 0.5 this adds 0.50.
                    FatorDesconto = DescontoCodigoServico(i).ValorImposto / rsSaldo("SaldoCodigoServico").Value
                    'Verificação adicionada para considerar acrescimos
                    PagSIAux.Valor_psi = PagSIAux.Valor_psi + Format(PagSI.Acresc_psi * FatorDesconto * percentualGerar, "###,###,###,###,##0.00")
                    PagSIAux.Banco_psi = If(IsNothing(PagSI.GetValueColumn(PagSI.ColumnNames.Banco_psi)), 0, PagSI.Banco_psi)
                    PagSIAux.Conta_psi = If(IsNothing(PagSI.GetValueColumn(PagSI.ColumnNames.Conta_psi)), Nothing, PagSI.Conta_psi)
                    PagSIAux.CodCont_psi = PagSI.CodCont_psi
                    ' Here the supplier comes from the tax item returned for the service code.
                    PagSIAux.CodForn_psi = DescontoCodigoServico(i).CodFornecedor
                    PagSIAux.CategMovFin_psi = PagSI.CategMovFin_psi
                    PagSIAux.Sequencia_psi = -1
                    PagSI.Valor_psi = PagSI.Valor_psi - PagSIAux.Valor_psi

                    ListaPagSI.Add(PagSIAux)
                Next

                rsSaldo.MoveNext()
            Loop

            Return ListaPagSI

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
