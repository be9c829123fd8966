' Computes and checks balances for payment processes within the partial GerProcessoPagamento
' class. It covers a process balance net of the amount linked in measurements, whether a split's
' parcels add up to the process total, and whether the process is an advance, by its own flag or
' by a contract link with or without additions and discounts. It also checks whether purchase
' order items already had material issued, and whether process items agree with their detail rows
' and with the purchase order total. Several checks return a ResultadoExecucao, with Sucesso
' carrying the answer and Mensagem explaining it, while the item checks return a plain Boolean.
' Every method rethrows exceptions as raised.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Enumeracoes
Imports UAUADODB
Imports Talledex.UAU.Infra.WcfHelpers
Imports System.Data.SqlClient
Imports Talledex.UAU.Utils
Imports System.Text
Imports Talledex.UAU.Repositorio.Excecoes
Imports Talledex.UAU.Repositorio.Infos
Imports Talledex.UAU.DAL.Contracts
Imports Talledex.UAU.Infra

Partial Public Class GerProcessoPagamento


    ''' <summary>
    ''' Obtém o saldo de um processo deduzindo o valor vinculado em medição
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ConsultarSaldoProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer, Optional ByRef valorParcProc As Double = -1, Optional ByRef acrescParcProc As Double = -1, Optional ByRef descParcProc As Double = -1, Optional ByRef valorVinculadoEmMedicao As Double = -1) As Double

        ' The balance is the process total from ConsultarValorTotalProcesso minus the amount
        ' BuscarTotalVincAdiantMedicao reports as linked in measurements. The optional ByRef
        ' arguments are handed on to ConsultarValorTotalProcesso, and valorVinculadoEmMedicao is
        ' overwritten, so a caller that passes its own variable receives the linked amount back.
        Dim valorTotalProcesso As Double = -1
        Dim saldoDoProcesso As Double = -1
        Dim objGerContratos As New GerContratos
        Dim somenteLeitura As Byte = 0

        Try

            'Obter o valor total do processo
            valorTotalProcesso = ConsultarValorTotalProcesso(codEmpresa, codObra, numProcesso, somenteLeitura, valorParcProc, acrescParcProc, descParcProc, False)

            'Obtém valor vinculado em medição
            valorVinculadoEmMedicao = objGerContratos.BuscarTotalVincAdiantMedicao(codEmpresa, codObra, numProcesso)

            ' Only a positive linked amount is deducted, and zero or a negative value leaves the
            ' total as it is. Example: a total of 1000.00 with 250.00 linked gives 750.00, while 0
            ' linked returns 1000.00.
            If valorVinculadoEmMedicao > 0 Then
                saldoDoProcesso = valorTotalProcesso - valorVinculadoEmMedicao
            Else
                saldoDoProcesso = valorTotalProcesso
            End If

            ConsultarSaldoProcesso = saldoDoProcesso

        Catch ex As Exception
            ' The handler only rethrows with Throw, which keeps the original stack trace, so
            ' failures in the lookups reach the caller as they were raised; the other methods
            ' below use the same pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que deve validar o saldo do processo a ser dividido com os saldos dos processos a serem gerados 
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <param name="listasParcela"></param>
    ''' <returns></returns>
    Public Function ValidarSaldoProcessosDivisao(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer, ByVal listasParcela As ParcelasDeProcessos) As ResultadoExecucao
        ' Compares the split's parcels, original and new together, with the process total net of
        ' the measurement-linked amount. Mensagem reports every intermediate figure whether or not
        ' they match.
        Dim resultado As New ResultadoExecucao
        Dim valorTotalProcesso As Double = -1
        Dim saldoDoProcessoADividir As Double = -1
        Dim valorVinculadoEmMedicao As Double
        Dim objGerContratos As New GerContratos
        Dim somaSaldoParcProcOriginal As Double = 0
        Dim somaSaldoParcNovoProc As Double = 0
        Dim somaSaldosParcProcessos As Double = 0
        Dim listaProcessoOriginal As New List(Of Parc_ProcInfo)
        Dim listNovoProcesso As New List(Of Parc_ProcInfo)
        Dim saldosSaoValidos As Boolean
        Dim mensagem As String
        Dim valorAcrescParcProcOriginal As Double = -1
        Dim valorDescParcProcOriginal As Double = -1
        Dim valorTotalParcProcOriginal As Double = -1

        saldosSaoValidos = False
        mensagem = ""

        Try
            'Obter o valor total do processo
            valorTotalProcesso = ConsultarValorTotalProcesso(codEmpresa, codObra, numProcesso, 0, valorTotalParcProcOriginal, valorAcrescParcProcOriginal, valorDescParcProcOriginal, False)

            'Obtém valor vinculado em medição
            valorVinculadoEmMedicao = objGerContratos.BuscarTotalVincAdiantMedicao(codEmpresa, codObra, numProcesso)

            ' A Nothing container or list leaves the matching list empty, and an empty list sums
            ' to 0, so missing input counts as a zero balance instead of raising an error.
            If Not IsNothing(listasParcela) Then
                If Not IsNothing(listasParcela.listProcessoOriginal) Then
                    listaProcessoOriginal = listasParcela.listProcessoOriginal.ToList
                End If
                If Not IsNothing(listasParcela.listNovoProcesso) Then
                    listNovoProcesso = listasParcela.listNovoProcesso.ToList
                End If
            End If

            ' Each side is summed per parcel as value minus discount plus addition, through
            ' CalcularSaldoParcelasProcesso.
            somaSaldoParcProcOriginal = CalcularSaldoParcelasProcesso(listaProcessoOriginal)
            somaSaldoParcNovoProc = CalcularSaldoParcelasProcesso(listNovoProcesso)

            '>>>> Definir o saldo do processo a ser dividido 
            saldoDoProcessoADividir = valorTotalProcesso

            ' Format rounds the combined sum to two decimals, and the string is converted back to
            ' Double on assignment. Example: 300.004 + 199.999 = 500.003 becomes 500.00. The
            ' process total is rounded only when the subtraction below runs.
            somaSaldosParcProcessos = Format(somaSaldoParcProcOriginal + somaSaldoParcNovoProc, "###,###,###,###,##0.00")

            ' The same linked amount is taken from both sides, so apart from rounding the test
            ' still asks whether the parcels add up to the process total. Example: total 1000.00,
            ' linked 200.00 and parcels 600.00 + 400.00 give 800.00 against 800.00, which is
            ' valid.
            If valorVinculadoEmMedicao > 0 Then
                saldoDoProcessoADividir = Format(saldoDoProcessoADividir - valorVinculadoEmMedicao, "###,###,###,###,##0.00")
                somaSaldosParcProcessos = Format(somaSaldosParcProcessos - valorVinculadoEmMedicao, "###,###,###,###,##0.00")
            End If

            '>> Definir se os saldos são validos:
            If somaSaldosParcProcessos = saldoDoProcessoADividir Then saldosSaoValidos = True

            ' The equality test uses exact Double values, so even a one-cent difference leaves
            ' saldosSaoValidos False and selects the error text.
            If Not saldosSaoValidos Then
                mensagem = "Erro de validação sobre o saldo dos processos a serem gerados -saldos do processo original e das parcelas divergentes-:" & vbCrLf &
                           " * Valor das parcelas do processo original:" & valorTotalParcProcOriginal & vbCrLf &
                           " * Valor de acréscimo  do processo original:" & valorAcrescParcProcOriginal & vbCrLf &
                           " * Valor de desconto do processo original:" & valorDescParcProcOriginal & vbCrLf &
                            " * Valor total do processo para divisão: " & valorTotalProcesso & vbCrLf &
                        " * Valor vinculado em medição: " & valorVinculadoEmMedicao & vbCrLf &
                        " * Saldo do processo para divição de processos: " & saldoDoProcessoADividir & vbCrLf &
                        " * Saldo das parcelas do processo original:" & somaSaldoParcProcOriginal & vbCrLf &
                        " * Saldo das parcelas do processo novo:" & somaSaldoParcNovoProc
            Else
                mensagem = "Saldos do processo original e das parcelas validados:" & vbCrLf &
                           " * Valor das parcelas do processo original:" & valorTotalParcProcOriginal & vbCrLf &
                           " * Valor de acréscimo  do processo original:" & valorAcrescParcProcOriginal & vbCrLf &
                           " * Valor de desconto do processo original:" & valorDescParcProcOriginal & vbCrLf &
                        " * Valor total do processo para divisão: " & valorTotalProcesso & vbCrLf &
                        " * Valor vinculado em medição: " & valorVinculadoEmMedicao & vbCrLf &
                        " * Saldo do processo para divição de processos: " & saldoDoProcessoADividir & vbCrLf &
                        " * Saldo das parcelas do processo original:" & somaSaldoParcProcOriginal & vbCrLf &
                        " * Saldo das parcelas do processo novo:" & somaSaldoParcNovoProc
            End If

            ' Sucesso holds the verdict. Mensagem carries the same breakdown in both outcomes and
            ' differs only in its heading line.
            resultado.Mensagem = mensagem
            resultado.Sucesso = saldosSaoValidos
            ValidarSaldoProcessosDivisao = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Metodo que só é utilizado no novo webservice
    ''' Serve para calcular o saldo das parcelas passadas de parcelas do processo
    ''' </summary>
    ''' <param name="listParc"></param>
    ''' <returns></returns>
    Public Function CalcularSaldoParcelasProcesso(ByVal listParc As List(Of Parc_ProcInfo)) As Double
        ' Nothing returns 0; otherwise each parcel adds its value minus its discount plus its
        ' addition, with no rounding. Example: a parcel of 100.00 with a 10.00 discount and a 5.00
        ' addition adds 95.00.
        Dim saldoParcelasProcesso As Double = 0
        Dim parcProcInfo As Parc_ProcInfo

        Try
            If Not IsNothing(listParc) Then
                For Each parcProcInfo In listParc
                    saldoParcelasProcesso += (parcProcInfo.ValorParc_Proc - parcProcInfo.DescParc_Proc) + parcProcInfo.AcrescParc_Proc
                Next
            End If

            CalcularSaldoParcelasProcesso = saldoParcelasProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se o processo é um processo antecipado
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ValidarProcessoAntecipado(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ResultadoExecucao
        Try
            ' Loads only the Adiantamento_ProcPar column of the DadosProcParam rows for the
            ' company, site and process. Sucesso reports the flag, and Mensagem states it in
            ' words.
            Dim realizarDateRollover As ResultadoExecucao = New ResultadoExecucao
            Dim objisAntecipado As DadosProcParam = New DadosProcParam


            With objisAntecipado
                .Query.AddResultColumn("Adiantamento_ProcPar")
                .Where.Empresa_ProcPar.Value = codEmpresa
                .Where.Obra_ProcPar.Value = codObra
                .Where.NumProc_ProcPar.Value = numProcesso
                .Query.Load()
            End With

            Dim isAntecipado As Boolean

            'Caso tenha algum valor, verifica se é adiantamento
            If objisAntecipado.RowCount > 0 Then

                ' Only the value GetColumn returns right after Load is tested, through VB's
                ' implicit conversion to Boolean, and no later rows are visited. When no row
                ' matches, the process counts as not advanced.
                If objisAntecipado.GetColumn("Adiantamento_ProcPar") Then
                    isAntecipado = True
                Else
                    isAntecipado = False
                End If

            Else
                isAntecipado = False
            End If

            If isAntecipado Then
                realizarDateRollover.Mensagem = "Este processo é antecipado"
            Else
                realizarDateRollover.Mensagem = "Este processo não é antecipado"
            End If

            realizarDateRollover.Sucesso = isAntecipado

            Return realizarDateRollover
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função para validar se um processo é um adiantamento de um ou mais contratos
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <param name="numContratoAd"></param>
    ''' <returns></returns>
    Public Function ValidarProcessoAdiantamento(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer, Optional ByRef numContratoAd As Integer = -1) As Boolean
        Try

            ' Grouping by NumContrato_AdSi yields one AdContSi row per distinct contract linked to
            ' the process.
            Dim objAdContSi As New AdContSi
            ValidarProcessoAdiantamento = False

            With objAdContSi
                .Query.AddResultColumn("NumContrato_AdSi")
                .Where.Empresa_AdSi.Value = codEmpresa
                .Where.Obra_AdSi.Value = codObra
                .Where.NumProc_AdSi.Value = numProcesso
                .Query.AddGroupBy("NumContrato_AdSi")
                .Query.Load()
            End With

            ' Any row makes the result True, and numContratoAd receives the contract number from
            ' the row GetColumn reads, so with several contracts only that one comes back. With no
            ' rows, numContratoAd keeps the caller's value, which is -1 by default.
            If objAdContSi.RowCount > 0 Then
                ValidarProcessoAdiantamento = True
                numContratoAd = objAdContSi.GetColumn("NumContrato_AdSi")
            End If

            ValidarProcessoAdiantamento = ValidarProcessoAdiantamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validação para verificar se o processo é um adiantamento de um ou mais contratos com acrescimo ou desconto no processo
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ValidarAcrescDescProcessoAdiantamento(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ResultadoExecucao
        Try
            ' Sucesso is True only when the process is linked to a contract and also carries an
            ' addition or a discount. The message separates three cases: an advance with an
            ' addition or discount, an advance without them, and no advance.
            Dim resultado As New ResultadoExecucao
            Dim numContrato As Integer = 0
            Dim somenteLeitura As Byte = 0
            Dim valorAcrescProcesso As Double = 0
            Dim valorDescProcesso As Double = 0
            Dim eAntecipado As Boolean = False

            'Obter o numero do contato ad se o processo for adiantamento de um contrato
            If ValidarProcessoAdiantamento(codEmpresa, codObra, numProcesso, numContrato) AndAlso numContrato > 0 Then

                'Obter o valor total do desconto do processo
                ConsultarValorTotalProcesso(codEmpresa, codObra, numProcesso, somenteLeitura, , valorAcrescProcesso, valorDescProcesso, False)

                ' numContrato starts at 0 and changes only when ValidarProcessoAdiantamento finds
                ' a row, so the amounts are fetched only for linked processes, and the empty
                ' argument skips the optional parcel value. Example: an addition of 0.00 with a
                ' discount of 50.00 marks the process, while 0.00 for both does not.
                If valorAcrescProcesso > 0 Or valorDescProcesso > 0 Then eAntecipado = True
            End If

            ' Without a contract link numContrato stays 0, so the ElseIf falls through to the
            ' not-an-advance message.
            If eAntecipado Then
                resultado.Mensagem = "Este processo é um adiantamento, com número: " & numContrato & ", de um ou mais contratos com valor acrescimo de: " & valorAcrescProcesso.ToString("N") & " e desconto no processo de:" & valorDescProcesso.ToString("N")
            ElseIf numContrato > 0 Then
                resultado.Mensagem = "Este processo é um adiantamento de um ou mais contratos sem acrescimo ou desconto no processo"
            Else
                resultado.Mensagem = "Este processo não é um adiantamento de um ou mais contratos"
            End If

            resultado.Sucesso = eAntecipado
            ValidarAcrescDescProcessoAdiantamento = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se algum item da ordem de compra do processo possui aplicação de material realizada
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ValidarAplicMatItensProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As ResultadoExecucao
        ' Finds the purchase order of the process and asks ValidarAplicMatInsumoProcesso about the
        ' input code of each of its items. It stops at the first code with a material issue
        ' recorded, and that code is named in the message.
        Dim resultado As ResultadoExecucao
        Dim objDadosProc As New Dados_Proc
        Dim objItensOrdemCompra As New ItensOrdemCompra
        Dim objDadosProcInfo As Dados_ProcInfo
        Dim ordemCompra As Integer = -1
        Dim codInsumo As String = ""
        Dim possuiAplicMatFeita As Boolean = False

        Try
            resultado = New ResultadoExecucao

            'Primeiro carrega os dados do processo
            objDadosProcInfo = New Dados_ProcInfo
            ' LoadByPrimaryKey takes company, process and site in that order. A load with no
            ' records returns early with Processo não encontrado, but if LoadByPrimaryKey returns
            ' False the code goes on with ordemCompra still at -1.
            If objDadosProc.LoadByPrimaryKey(codEmpresa, numProcesso, codObra) Then

                'Caso tenha carregado, armazena o número da ordem de compra
                If objDadosProc.DefaultView.RecordCount > 0 Then
                    objDadosProcInfo = objDadosProc.GetInfoData
                    ordemCompra = objDadosProcInfo.OrdemCompra_Proc
                Else
                    possuiAplicMatFeita = False
                    resultado.Sucesso = possuiAplicMatFeita
                    resultado.Mensagem = "Processo não encontrado"
                    ValidarAplicMatItensProcesso = resultado
                    Exit Function
                End If
            End If

            'Obter os itens da OC deste processo
            With objItensOrdemCompra
                .Query.AddResultColumn("Empresa_Ioc")
                .Query.AddResultColumn("Obra_Ioc")
                .Query.AddResultColumn("NumeroOC_Ioc")
                .Query.AddResultColumn("CodInsumo_Ioc")
                .Where.Empresa_Ioc.Value = codEmpresa
                .Where.Empresa_Ioc.UseParameter = False
                ' With UseParameter False the values go straight into the SQL text, which is why
                ' the site code is wrapped in quotes with any embedded quote doubled. Example:
                ' O'BRA becomes 'O''BRA'.
                .Where.Obra_Ioc.Value = "'" & Replace(codObra, "'", "''") & "'"
                .Where.Obra_Ioc.UseParameter = False
                .Where.NumeroOC_Ioc.Value = ordemCompra
                .Where.NumeroOC_Ioc.UseParameter = False
                .Query.Load()
            End With

            'Verifica se encontrou algum item
            If objItensOrdemCompra.RowCount > 0 Then
                'Se encontrou, percorre todos os itens e verifica se já existe uma aplicação de material para o cod insumo
                While objItensOrdemCompra.DefaultView.EOF = False
                    ' Each item costs one extra Saida query. After Exit While, codInsumo keeps the
                    ' code of the matching item; otherwise the loop runs to EOF.
                    codInsumo = objItensOrdemCompra.GetColumn("CodInsumo_Ioc")

                    If ValidarAplicMatInsumoProcesso(codEmpresa, codObra, numProcesso, codInsumo).Sucesso Then
                        possuiAplicMatFeita = True
                        Exit While
                    End If

                    objItensOrdemCompra.DefaultView.MoveNext()
                End While
            End If

            If possuiAplicMatFeita Then
                resultado.Mensagem = "Processo possui item(ns) com aplicação de material realizada - Insumo: " & codInsumo
            Else
                resultado.Mensagem = "Processo não possui item(ns) com aplicação de material realizada."
            End If

            resultado.Sucesso = possuiAplicMatFeita
            ValidarAplicMatItensProcesso = resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verificar se o insumo do processo possui aplicação de material realizada
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <param name="codInsumo"></param>
    ''' <returns></returns>
    Public Function ValidarAplicMatInsumoProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer, ByVal codInsumo As String) As ResultadoExecucao
        ' Any Saida row for the company, site, process and input code counts as material already
        ' applied. Sucesso reports that, and the message names the input code either way.
        Dim resultado As ResultadoExecucao
        Dim objSaida As New Saida
        Dim possuiAplicMat As Boolean = False

        Try
            resultado = New ResultadoExecucao

            'Obter as saídas do insumo no processo
            With objSaida
                .Where.Empresa_sai.Value = codEmpresa
                .Where.Obra_sai.Value = codObra
                .Where.NumProc_sai.Value = numProcesso
                .Where.Ins_sai.Value = codInsumo
                .Query.Load()
            End With

            If objSaida.RowCount > 0 Then possuiAplicMat = True

            If possuiAplicMat Then
                resultado.Mensagem = "Processo possui item(ns) com aplicação de material realizada - Insumo: " & codInsumo
            Else
                resultado.Mensagem = "Processo não possui item(ns) com aplicação de material realizada - Insumoo: " & codInsumo
            End If

            resultado.Sucesso = possuiAplicMat
            ValidarAplicMatInsumoProcesso = resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que faz a validação se do valor total dos itens do processo, com o valor total de cada um dos insumos
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ValidarSisPorItensProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Boolean
        ' itensCompostos starts True, so a process with no items passes. The first item that fails
        ' any check sets it False and leaves the outer loop.
        Dim objItens As New Itens_Proc
        Dim objItemProcSI As ItemProcSI
        Dim valorTotalItemProc As Double = 0
        Dim valorTotalItemSI As Double = 0
        Dim qtdeItemProc As Double = 0
        Dim qtdeItemSI As Double = 0
        Dim itensCompostos As Boolean = True

        Try
            With objItens
                .Where.Empresa_item.Value = codEmpresa
                .Where.ObraProc_Item.Value = codObra
                .Where.NumProc_Item.Value = numProcesso
                .Query.Load()
            End With

            While objItens.DefaultView.EOF = False
                ' A fresh ItemProcSI for each process item loads that item's detail rows, keyed by
                ' CodInsProc_Item and joined to Insumos, with the newest PLMes_itsi first.
                objItemProcSI = New ItemProcSI
                With objItemProcSI
                    .Query.AddResultColumn("G1G2_ins")
                    .Query.AddResultColumn("Preco_itsi")
                    .Query.AddResultColumn("Qtde_itsi")
                    .Joins.Add("Insumos", JoinParameter.enumJoinType.InnerJoin)
                    .Joins("Insumos").Empresa_itsi.JoinColumn = "Empresa_ins"
                    .Joins("Insumos").Obra_itsi.JoinColumn = "Obra_ins"
                    .Joins("Insumos").InsumoPL_itsi.JoinColumn = "Cod_ins"
                    .Where.Empresa_itsi.Value = codEmpresa
                    .Where.Obra_itsi.Value = codObra
                    .Where.NumProc_itsi.Value = numProcesso
                    .Where.InsumoProc_itsi.Value = objItens.GetColumn("CodInsProc_Item")
                    .Query.AddOrderBy("PLMes_itsi", [DAL].WhereParameter.Dir.DESC)
                    .Query.Load()
                End With

                valorTotalItemProc = objItens.GetColumn("Total_Item")
                qtdeItemProc = objItens.GetColumn("QtdeProc_Item")
                valorTotalItemSI = 0
                qtdeItemSI = 0

                ' An item without detail rows fails the whole check.
                If objItemProcSI.RowCount > 0 Then
                    'Verificar se é composto
                    If objItemProcSI.DefaultView.RecordSet.Fields("G1G2_ins").Value = 2 Then
                        ' The G1G2_ins value of the first row, the newest period, decides the
                        ' branch for all of the item's rows, and value 2 sums the prices. Example:
                        ' prices of 100.004 and 49.998 sum to 150.002, which rounds to 150.00 and
                        ' matches a Total_Item of 150.00.
                        While objItemProcSI.DefaultView.EOF = False
                            valorTotalItemSI += objItemProcSI.DefaultView.RecordSet.Fields("Preco_itsi").Value
                            objItemProcSI.DefaultView.MoveNext()
                        End While
                        ' The summed sub-item prices are compared with Total_Item, both rounded to
                        ' cents.
                        If Math.Round(valorTotalItemSI, 2) = Math.Round(valorTotalItemProc, 2) Then
                            ' GoTo proximoRegistro only jumps to the MoveNext below, which is
                            ' where the If would arrive anyway.
                            GoTo proximoRegistro
                        Else
                            itensCompostos = False
                            ' This Exit While sits after the inner loop, so it leaves the outer
                            ' loop over process items.
                            Exit While
                        End If
                    Else
                        ' Otherwise the quantities are summed and compared exactly, with no
                        ' rounding. Example: detail quantities 4 and 6 match a QtdeProc_Item of
                        ' 10, while 4 and 5.9999 fail.
                        While objItemProcSI.DefaultView.EOF = False
                            qtdeItemSI += objItemProcSI.DefaultView.RecordSet.Fields("Qtde_itsi").Value
                            objItemProcSI.DefaultView.MoveNext()
                        End While
                        If qtdeItemSI = qtdeItemProc Then
                            GoTo proximoRegistro
                        Else
                            itensCompostos = False
                            Exit While
                        End If
                    End If
                Else
                    itensCompostos = False
                    Exit While
                End If

proximoRegistro:
                objItens.DefaultView.MoveNext()
            End While

            ValidarSisPorItensProcesso = itensCompostos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que faz a validação se do valor total dos itens do processo, com o valor total de ordem de compra
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ValidarIntensOCPorItensProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Boolean
        ' Compares the sum of Total_Item over the process items with the purchase order value,
        ' which sums (quantity + extra quantity) × price for each order item. The result is True
        ' only when the two totals match to the cent.
        Dim objDadosProc As New Dados_Proc
        Dim objItensOrdemCompra As New ItensOrdemCompra
        Dim objItensOrdemCompraAux As New ItensOrdemCompra
        Dim objDadosProcInfo As Dados_ProcInfo
        Dim ordemCompra As Integer = -1
        Dim query As New StringBuilder
        Dim totalPorItemProc As Double = 0
        Dim totalPorItemOC As Double = 0
        Dim dtTmp As New Recordset
        Dim itensCompostos As Boolean = True

        Try
            ' The process-side total is computed before the process lookup, through
            ' ConsultarValorTotalPorItensProcesso.
            totalPorItemProc = ConsultarValorTotalPorItensProcesso(codEmpresa, codObra, numProcesso)

            'Primeiro carrega os dados do processo
            objDadosProcInfo = New Dados_ProcInfo
            ' As in ValidarAplicMatItensProcesso, a False from LoadByPrimaryKey leaves ordemCompra
            ' at -1, and the query still runs.
            If objDadosProc.LoadByPrimaryKey(codEmpresa, numProcesso, codObra) Then

                'Caso tenha carregado, armazena o número da ordem de compra
                If objDadosProc.DefaultView.RecordCount > 0 Then
                    objDadosProcInfo = objDadosProc.GetInfoData
                    ordemCompra = objDadosProcInfo.OrdemCompra_Proc
                Else
                    ' Not flips the initial True to False, and Exit Try skips the final
                    ' assignment, so for a process without records the function returns its
                    ' Boolean default, False.
                    itensCompostos = Not itensCompostos
                    Exit Try
                End If
            End If

            'Obter os itens da OC deste processo
            With objItensOrdemCompra
                .Query.AddResultColumn("Empresa_Ioc")
                .Query.AddResultColumn("Obra_Ioc")
                .Query.AddResultColumn("NumeroOC_Ioc")
                .Query.AddResultColumn("CodInsumo_Ioc")
                ' The computed column is aliased VlTotal so that the outer query can sum it.
                .Query.AddResultColumn("(ItensOrdemCompra.Qtde_Ioc + ItensOrdemCompra.QtdeAMais_Ioc) * ItensOrdemCompra.Preco_Ioc", "VlTotal")
                .Where.Empresa_Ioc.Value = codEmpresa
                .Where.Empresa_Ioc.UseParameter = False
                .Where.Obra_Ioc.Value = "'" & Replace(codObra, "'", "''") & "'"
                .Where.Obra_Ioc.UseParameter = False
                .Where.NumeroOC_Ioc.Value = ordemCompra
                .Where.NumeroOC_Ioc.UseParameter = False

                ' objItensOrdemCompra is never loaded and only produces its SELECT through
                ' GenerateSQL. That SELECT becomes a derived table summed per company, site and
                ' order, and the auxiliary instance runs the combined text. Example: items of 10 +
                ' 2 at 5.00 and 3 + 0 at 10.00 give a ValorOC of 90.00.
                query.AppendLine("SELECT Empresa_Ioc, Obra_Ioc, NumeroOC_Ioc, SUM(VlTotal) AS ValorOC FROM ( ")
                query.AppendLine(.Query.GenerateSQL())
                query.AppendLine(" ) AS TabResultado GROUP BY Empresa_Ioc, Obra_Ioc, NumeroOC_Ioc")

                dtTmp = objItensOrdemCompraAux.LoadSqlRecordset(query.ToString)

                ' With no recordset or no rows, totalPorItemOC stays 0, so a process whose items
                ' total anything other than 0 fails.
                If Not IsNothing(dtTmp) Then
                    If dtTmp.RecordCount > 0 Then
                        totalPorItemOC = MetodosGerais.ValC(dtTmp.Fields("ValorOC").Value)
                    End If
                End If

                ' Both totals are rounded to cents before comparison, so the OC total and the
                ' process items must match to the cent.
                If Math.Round(totalPorItemOC, 2) <> Math.Round(totalPorItemProc, 2) Then
                    ' Exit Try skips the final assignment, so a mismatch also returns the Boolean
                    ' default, False.
                    itensCompostos = False
                    Exit Try
                End If

            End With

            ' This line is reached only when both totals agree, so it returns True.
            ValidarIntensOCPorItensProcesso = itensCompostos

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método que consulta o valor total dos itens do processo
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codObra"></param>
    ''' <param name="numProcesso"></param>
    ''' <returns></returns>
    Public Function ConsultarValorTotalPorItensProcesso(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal numProcesso As Integer) As Double
        ' Adds Total_Item across every Itens_Proc row of the process without rounding, and returns
        ' 0 when there are no rows.
        Dim objItens As New Itens_Proc
        Dim valorTotalItemProc As Double = 0
        Try
            With objItens
                .Where.Empresa_item.Value = codEmpresa
                .Where.ObraProc_Item.Value = codObra
                .Where.NumProc_Item.Value = numProcesso
                .Query.Load()
            End With

            While objItens.DefaultView.EOF = False
                valorTotalItemProc += objItens.GetColumn("Total_Item")
                objItens.DefaultView.MoveNext()
            End While

            ConsultarValorTotalPorItensProcesso = valorTotalItemProc

        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
