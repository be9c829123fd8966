' Approves a service simulation by splitting each simulated item's quantity across the works
' (obras) of its quotation, writing per-work confirmed rows and then per-work totals. The file
' also holds the insert, delete and approval-flag updates for confirmed items, plus status queries
' over simulations and quotations. AprovarItensSimuladosServ drives the approval in order: it
' validates prices, seeds SimulacoesConf once per call, inserts ItensSimuladosConfServ rows, moves
' quotation items to stage 3, then rewrites each SimulacoesConf row from the per-work aggregates.
' Most queries are built as SQL text and run through whichever repository object is at hand, with
' text values escaped by doubling single quotes. Every Try block only rethrows, so errors reach
' the caller unchanged.
Option Explicit On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text

Partial Public Class GerSimulacao
    Implements IDisposable


#Region "Ao aprovar a simulação de serviço [Três passos principais]"

    ''' <summary>
    ''' Returns a ResultadoExecucao with Sucesso False and a message on the first zero-priced item,
    ''' or when a confirmed simulation already exists for the quotation; otherwise it returns
    ''' Sucesso True. aprovaPraUsoEmContrato selects the approval code 2 instead of 0 for the
    ''' confirmed simulations.
    ''' </summary>
    Public Function AprovarItensSimuladosServ(infoSimulacoes As SimulacoesInfo, aprovaPraUsoEmContrato As Boolean) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao
            Dim simulacao As New Simulacoes
            Dim infoApsimConf As New SimulacoesConf
            'Declara objetos dos Repositorios de cada tabela
            Dim ItensSimuladosServ As New ItensSimuladosServ
            Dim infoApSimcConf As New SimulacoesConfInfo
            Dim infoItensSimcServ As New ItensSimuladosConfServInfo
            Dim GerItensCotacaoServ As New GerItensCotacaoServ
            Dim itensCotacaoServ As New ItensCotServ_tempInfo
            Dim Pessoa As New GerPessoas
            Dim Empresa As New GerEmpresas

            'Declara variaveis numeric
            Dim QtdeItensTemp As Double = 0.0
            Dim ProporVlr As Double = 0.0
            Dim QtdeSimcServ As Double = 0.0

            'Declara variaveis recordset
            Dim rsItensCotServ As Recordset = New RecordsetClass
            ' Ensures SimulacoesConf seeding runs at most once per call, for the first item whose
            ' quotation has temp rows; later items skip it.
            Dim GeraApScConf As Boolean = False

            ' Set when a confirmed simulation already exists for one of the quotation's works,
            ' which aborts the approval.
            Dim FlagNaoInseriuGeraApsc = False
            resultado.Sucesso = False

            'Pega todos os itens simulados serv
            ItensSimuladosServ = ConsultarItensSimuladosServ(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)
            ' Walks the simulated service items of the simulation's company, quotation and number.
            ' The repository's DefaultView is both the cursor and the source of the current-row
            ' property reads below.
            Do While Not ItensSimuladosServ.DefaultView.EOF
                ' A zero or negative price stops the whole approval. The message looks up the
                ' supplier name and company description for the offending item.
                If ItensSimuladosServ.Preco_SimServ <= 0 Then
                    Return RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "O item [" & ItensSimuladosServ.Serv_SimServ & "] " & " está com o preço zerado" & " para o fornecedor " & "[" & ItensSimuladosServ.CodForn_SimServ & " - " & Pessoa.ConsultarPessoasPorChave(ItensSimuladosServ.CodForn_SimServ).Nome_pes & "] " & " na empresa " & "[" & ItensSimuladosServ.Empresa_SimServ & " - " & Empresa.ConsultarEmpresaChave(ItensSimuladosServ.Empresa_SimServ).Desc_emp & "]" & ".", "", "aprovar")
                End If

                ' Key used to total the temporary quotation quantity of this service across all
                ' works. An empty Obra means no work filter for the sum.
                itensCotacaoServ = New ItensCotServ_tempInfo
                itensCotacaoServ.Empresa_ServTemp = ItensSimuladosServ.Empresa_SimServ
                itensCotacaoServ.Serv_ServTemp = ItensSimuladosServ.Serv_SimServ
                itensCotacaoServ.Cotacao_ServTemp = ItensSimuladosServ.Cotacao_SimServ
                itensCotacaoServ.Obra_ServTemp = ""
                QtdeItensTemp = GerItensCotacaoServ.RetornaSomaQtdeItensCotServTemp(itensCotacaoServ)

                ' Temp rows for the whole quotation (empty service filter), used here only to seed
                ' SimulacoesConf with one row per work returned.
                rsItensCotServ = GerItensCotacaoServ.ConsultarItensCotServTempPorEmpresaCotacao(ItensSimuladosServ.Empresa_SimServ, ItensSimuladosServ.Cotacao_SimServ, "")



                ' Seeding needs at least one temp row; if an item returns none, seeding waits for
                ' a later item that has some.
                If rsItensCotServ.EOF = False And GeraApScConf = False Then
                    FlagNaoInseriuGeraApsc = False

                    ' Each work of the quotation gets a SimulacoesConf stub with Aprovada 0 and
                    ' Frete 0, and its totals are filled in after all items are processed. Finding
                    ' an existing confirmed simulation for any work stops the loop at once.
                    Do While Not rsItensCotServ.EOF
                        'Verifica se já existe uma simulacao confirmada para a cotacao com obra
                        If ConsultarSimulacoesConf(rsItensCotServ.Fields("Empresa_temp").Value, rsItensCotServ.Fields("Cotacao_temp").Value, rsItensCotServ.Fields("Obra_temp").Value, -1).DefaultView.EOF = False Then
                            FlagNaoInseriuGeraApsc = True
                            Exit Do
                        Else
                            infoApSimcConf = New SimulacoesConfInfo
                            infoApSimcConf.Empresa_Smlc = rsItensCotServ.Fields("Empresa_temp").Value
                            infoApSimcConf.Numero_Smlc = infoSimulacoes.Numero_Sml
                            infoApSimcConf.Numcot_Smlc = rsItensCotServ.Fields("Cotacao_temp").Value
                            infoApSimcConf.ObraCot_Smlc = rsItensCotServ.Fields("Obra_temp").Value
                            infoApSimcConf.Aprovada_Smlc = 0
                            infoApSimcConf.Frete_Smlc = 0

                            Me.InserirSimulacoesConf(infoApSimcConf)

                        End If
                        rsItensCotServ.MoveNext()
                    Loop

                    ' An existing confirmed simulation on any work of the quotation blocks the
                    ' approval with this message.
                    If FlagNaoInseriuGeraApsc Then
                        Return RetornaMensagemSimulacaoNaoAprovada(infoSimulacoes, False, "Não será possível continuar esta aprovação de simulação de compra, por que existe uma simulação confirmada para esta cotação." & vbNewLine & "Por favor, entre em contato com o suporte!", "", "aprovar")
                    End If

                    GeraApScConf = True

                End If

                ' Rows here are restricted to this item's service, each carrying a work
                ' (Obra_temp) and its quantity (SomaQtde).
                rsItensCotServ = GerItensCotacaoServ.ConsultarItensCotServTempPorEmpresaCotacao(
                    infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, ItensSimuladosServ.Serv_SimServ)

                Do While Not rsItensCotServ.EOF

                    ' Splits the simulated quantity in proportion to each work's share of the
                    ' total. With SomaQtde 30 and 70 (QtdeItensTemp 100) and QtdeSimu 50,
                    ' ProporVlr is 0.3 and 0.7, giving 15 and 35. Price and condition are copied
                    ' unchanged, so the rows for different works differ only in quantity.
                    ProporVlr = rsItensCotServ.Fields("SomaQtde").Value / QtdeItensTemp
                    QtdeSimcServ = ItensSimuladosServ.QtdeSimu_SimServ * ProporVlr
                    'Objetivo: Carrega dados infoItensSimuladosConfServ
                    infoItensSimcServ = New ItensSimuladosConfServInfo
                    infoItensSimcServ.Empresa_SimcServ = infoSimulacoes.Empresa_sml
                    infoItensSimcServ.Obra_SimcServ = rsItensCotServ.Fields("Obra_temp").Value
                    infoItensSimcServ.Cotacao_SimcServ = infoSimulacoes.NumCot_sml
                    infoItensSimcServ.NumSimu_SimcServ = infoSimulacoes.Numero_Sml
                    infoItensSimcServ.Serv_SimcServ = ItensSimuladosServ.Serv_SimServ
                    infoItensSimcServ.CodForn_SimcServ = ItensSimuladosServ.CodForn_SimServ
                    infoItensSimcServ.QtdeSimu_SimcServ = QtdeSimcServ
                    infoItensSimcServ.Preco_SimcServ = ItensSimuladosServ.Preco_SimServ
                    ' Confirmed rows start with Aprovado and Status both 0; the Alter* methods in
                    ' this file are what change Aprovado on such rows.
                    infoItensSimcServ.Aprovado_SimcServ = 0
                    infoItensSimcServ.Status_SimcServ = 0
                    infoItensSimcServ.Condicao_SimcServ = ItensSimuladosServ.Condicao_SimServ

                    'Objetivo: Insere dados infoItensSimuladosConfServ
                    Me.InserirItensSimuladosConfServ(infoItensSimcServ)

                    'Objetivo:Atualiza o estágio do item de cotação de serviço
                    itensCotacaoServ = New ItensCotServ_tempInfo
                    itensCotacaoServ.Empresa_ServTemp = infoSimulacoes.Empresa_sml
                    itensCotacaoServ.Cotacao_ServTemp = infoSimulacoes.NumCot_sml
                    itensCotacaoServ.Serv_ServTemp = ItensSimuladosServ.Serv_SimServ
                    ' Moves the quotation's service item to stage 3 with Cotada 0 for all works
                    ' (empty obra). This runs once per work row and writes the same values each
                    ' time.
                    itensCotacaoServ.Estagio_ServTemp = 3
                    itensCotacaoServ.Cotada_ServTemp = 0
                    itensCotacaoServ.Obra_ServTemp = ""
                    GerItensCotacaoServ.AtualizaEstagioItens(itensCotacaoServ, "")

                    'Faz o loop para gravar em ItensSimuladosConfServ agrupados por obra
                    rsItensCotServ.MoveNext()

                Loop

                ' The outer cursor advances only after every work of this item has been handled.
                ItensSimuladosServ.DefaultView.MoveNext()
            Loop

            'Consulta itens agrupados por obra

            rsItensCotServ = ConsultarItensSimuladosConfServParaGravar(infoSimulacoes)

            ' Loaded for its freight value and for the number and quotation written into each
            ' confirmed row.
            simulacao = ConsultarSimulacoes(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)

            ' Each row is one work's aggregate over the items just inserted (Valor, SomaIPI_Simc,
            ' Obra_Simc). AlteraValorSimulacoesConf writes the totals, date, user, freight flag
            ' and approval code onto the stub seeded for that work.
            Do While Not rsItensCotServ.EOF

                infoApSimcConf = New SimulacoesConfInfo
                infoApSimcConf.ValorTot_Smlc = rsItensCotServ.Fields("Valor").Value
                'Objetivo: Carrega dados apSimcConf
                infoApSimcConf.Data_Smlc = Now
                infoApSimcConf.Usr_Smlc = infoSimulacoes.Usr_Sml
                infoApSimcConf.IpiTotal_Smlc = rsItensCotServ.Fields("SomaIPI_Simc").Value
                ' Frete becomes a flag: 1 for any nonzero simulation freight, otherwise 0.
                infoApSimcConf.Frete_Smlc = IIf(simulacao.Frete_Sml <> 0, 1, 0)
                infoApSimcConf.Empresa_Smlc = infoSimulacoes.Empresa_sml
                infoApSimcConf.Numero_Smlc = simulacao.Numero_Sml
                infoApSimcConf.Numcot_Smlc = simulacao.NumCot_sml
                infoApSimcConf.ObraCot_Smlc = rsItensCotServ.Fields("Obra_Simc").Value
                ' Code 2 marks approval for contract use; otherwise the value stays 0.
                infoApSimcConf.Aprovada_Smlc = If(aprovaPraUsoEmContrato, 2, 0)

                'Objetivo: Altera valor na tabela de Aprovacao de simulacao de compra confirmada
                Me.AlteraValorSimulacoesConf(infoApSimcConf)

                rsItensCotServ.MoveNext()

            Loop

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Deleta / Atualiza / Insere [ ItensSimuladosConf ]"
    ''' <summary>
    ''' The repository is disposed by Using once the insert returns or throws.
    ''' </summary>
    Public Sub InserirItensSimuladosConf(infoItens As ItensSimuladosConfInfo)
        Try
            Using ItensSimuladosConf As New ItensSimuladosConf

                ItensSimuladosConf.Insert(infoItens)

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the insert: one repository per call, disposed by Using after the delete.
    ''' </summary>
    Public Sub DeletarItensSimuladosConf(infoItens As ItensSimuladosConfInfo)
        Try
            Using ItensSimuladosConf As New ItensSimuladosConf

                ItensSimuladosConf.Delete(infoItens)

            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets Aprovado_Simc for the confirmed item rows matching simulation, quotation, work and
    ''' company. Numeric keys are concatenated as they are, and only the work text is quoted, with '
    ''' doubled so that A'B becomes 'A''B'. The statement runs through an AprovacaoSimulacao
    ''' instance, which serves only to execute the SQL.
    ''' </summary>
    Private Sub AlteraAprovaItensSimuladosConf(InfoItens As ItensSimuladosConfInfo)
        Dim AprovacaoSimulacao As New AprovacaoSimulacao
        Dim sb As New Text.StringBuilder
        Try
            With sb

                .AppendLine("UPDATE ItensSimuladosConf ")
                .AppendLine(" SET Aprovado_Simc = " & InfoItens.Aprovado_Simc)
                .AppendLine(" WHERE NumSimu_Simc = " & InfoItens.NumSimu_Simc)
                .AppendLine(" AND Cotacao_Simc = " & InfoItens.Cotacao_simc)
                .AppendLine(" AND Obra_Simc = '" & Replace(InfoItens.Obra_Simc, "'", "''") & "'")
                .AppendLine(" AND Empresa_Simc = " & InfoItens.Empresa_Simc)

            End With

            AprovacaoSimulacao.ExecuteSql(sb.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Objetivo: Alterar a aprovação de todos os itens q pertencem a uma simulação confirmada (tabela: ItensSImuladosConfServ)
    Private Sub AlteraAprovacaoItensSimuladosServConf(empresa As Integer, obra As String, cotacao As Integer, simulacao As Integer, statusAprovacao As Byte)
        ' Same update as the next method, but keyed by separate arguments and with no supplier
        ' filter, so every supplier's row for that work changes. statusAprovacao is written as a
        ' plain number.
        Dim ItensSimuladosConfServ As New ItensSimuladosConfServ
        Try

            ItensSimuladosConfServ.ExecuteSql(String.Format(" UPDATE ItensSimuladosConfServ
                                        SET Aprovado_SimcServ = {0} 
                                      WHERE Empresa_SimcServ = {1}
                                        AND Obra_SimcServ = '{2}'
                                        AND NumSimu_SimcServ = {3}
                                        AND Cotacao_SimcServ = {4}", statusAprovacao, empresa, Replace(obra, "'", "''"), simulacao, cotacao))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The supplier filter is added only when CodForn_SimcServ &gt; 0. With 0 or a negative value,
    ''' every supplier's row in that simulation, quotation, work and company is updated.
    ''' </summary>
    Private Sub AlterarAprovadoItensSimuladosConfServ(infoItens As ItensSimuladosConfServInfo)
        Dim AprovacaoSimulacao As New AprovacaoSimulacao
        Dim sb As New Text.StringBuilder
        Try
            With sb
                .AppendLine("UPDATE ItensSimuladosConfServ ")
                .AppendLine(" SET Aprovado_SimcServ = " & infoItens.Aprovado_SimcServ)
                .AppendLine(" WHERE NumSimu_SimcServ = " & infoItens.NumSimu_SimcServ)
                .AppendLine(" AND Cotacao_SimcServ = " & infoItens.Cotacao_SimcServ)
                .AppendLine(" AND Obra_SimcServ = '" & Replace(infoItens.Obra_SimcServ, "'", "''") & "'")
                .AppendLine(" AND Empresa_SimcServ = " & infoItens.Empresa_SimcServ)
                If infoItens.CodForn_SimcServ > 0 Then .AppendLine(" AND CodForn_SimcServ = " & infoItens.CodForn_SimcServ)

            End With

            AprovacaoSimulacao.ExecuteSql(sb.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    'Objetivo: Insere dados infoItensSimuladosConfServ
    Public Sub InserirItensSimuladosConfServ(infoItens As ItensSimuladosConfServInfo)
        Try
            Using ItensSimuladosConfServ As New ItensSimuladosConfServ
                ItensSimuladosConfServ.Insert(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub DeletarItensSimuladosConfServ(infoItens As ItensSimuladosConfServInfo)
        Try
            Using ItensSimuladosConfServ As New ItensSimuladosConfServ
                ItensSimuladosConfServ.Delete(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the approval rows of the same company and quotation whose simulation number differs
    ''' from Simulacao. Load("AND") joins the three Where conditions, and the Not_Eq operator turns
    ''' the number match into an exclusion.
    ''' </summary>
    Public Function ConsultarAprovacoesDeOutrasSimulacoesDaAprovada(Empresa As Integer, Cotacao As Integer, Simulacao As Integer) As AprovacaoSimulacao
        Try
            Dim infoAprovacaoSimulacao As New AprovacaoSimulacao
            infoAprovacaoSimulacao.Where.Empresa_apsim.Value = Empresa
            infoAprovacaoSimulacao.Where.NumCot_apsim.Value = Cotacao
            infoAprovacaoSimulacao.Where.NumSim_apsim.Value = Simulacao
            infoAprovacaoSimulacao.Where.NumSim_apsim.Operator = WhereParameter.Operand.Not_Eq

            infoAprovacaoSimulacao.Query.Load("AND")
            Return infoAprovacaoSimulacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns simulations of the quotation in state 0 or 3. Simulacao -1 (the default) leaves the
    ''' number unfiltered; any other value restricts the result to that number.
    ''' </summary>
    Public Function ConsultarSimulacoesComStatusNaoAprovada(Empresa As Integer, Cotacao As Integer, Optional Simulacao As Integer = -1) As Simulacoes
        Try
            Dim Simulacoes As New Simulacoes
            Dim sb As New StringBuilder()
            With sb
                .Append("SELECT * ")
                .Append(" FROM Simulacoes")
                .Append(String.Format(" WHERE Empresa_sml = {0} ", Empresa))
                .Append(String.Format("   And NumCot_sml = {0} ", Cotacao))
                .Append("    And (Aprovada_Sml = 0 OR Aprovada_Sml = 3) ")
                If Simulacao <> -1 Then .Append(String.Format(" And Numero_Sml = {0} ", Simulacao))
            End With
            Simulacoes.loadDefaultView(sb.ToString)

            Return Simulacoes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces a blocking message when a simulation of the quotation is in state 1, 2 or 3. When
    ''' several rows match, only the view's current row decides which message is used.
    ''' </summary>
    Public Function ConsultarSimulacoesNaoAbertas(Empresa As Integer, Cotacao As Integer, Optional Simulacao As Integer = -1) As ResultadoExecucao
        Dim Simulacoes As New Simulacoes
        Dim sb As New StringBuilder()
        Dim resultado As New ResultadoExecucao
        Try
            With sb
                .Append("SELECT * ")
                .Append(" FROM Simulacoes")
                .Append(String.Format(" WHERE Empresa_sml = {0} ", Empresa))
                .Append(String.Format("   And NumCot_sml = {0} ", Cotacao))
                .Append("    And Aprovada_Sml IN (1,2, 3)  ")
                If Simulacao <> -1 Then .Append(String.Format(" And Numero_Sml = {0} ", Simulacao))
            End With
            Simulacoes.loadDefaultView(sb.ToString)

            If Simulacoes.RowCount > 0 Then
                ' States 1 and 2 give the "approved" message; anything else reaching this point is
                ' state 3 and gives the "reproved" message.
                Select Case Simulacoes.Aprovada_Sml
                    Case 1, 2
                        resultado = RetornaMensagemSimulacaoNaoAprovada(Simulacoes.GetInfoData(), False, "A simulação encontra-se aprovada.", "", "aprovar")
                    Case Else
                        resultado = RetornaMensagemSimulacaoNaoAprovada(Simulacoes.GetInfoData(), False, "A simulação encontra-se reprovada. Para aprová-la novamente é necessário retirar a simulação de reprovada.", "", "aprovar")
                End Select

            End If

            ' Sucesso follows the message: it is True only when no blocking message was written.
            resultado.Sucesso = resultado.Mensagem.Trim() = ""

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the quotation (tipo_cot 2) has a process in DADOS_PROC or a payment in ContasPagas
    ''' whose quotation has no AprovacaoSimulacaoConf row. For grouped quotations (NumCotG_cot &gt;
    ''' 0), any quotation of the same group counts; for ungrouped ones (NumCotG_cot null or 0), only
    ''' the quotation itself counts. CROSS APPLY drops the quotation row when all four branches are
    ''' empty, so RowCount &lt;&gt; 0 gives the answer.
    ''' </summary>
    Public Function ConsultarSeCotacaoPossuiProcessoGeradoPelaSimulacao(Empresa As Integer, Cotacao As Integer) As Boolean
        Try
            Dim s As New Simulacoes
            Dim sb As New StringBuilder
            sb.AppendLine(String.Format("SELECT * 
                            FROM Cotacao  
                            CROSS APPLY(
	                            SELECT TOP 1 Empresa_proc
	                            FROM  DADOS_PROC
	                            INNER JOIN Cotacao AS c
	                            ON c.Empresa_cot = DADOS_PROC.Empresa_proc
	                            AND C.Num_cot = DADOS_PROC.NumCot_Proc
	                            WHERE  COTACAO.NumCotG_cot > 0
	                            AND COTACAO.tipo_cot = 2
	                            AND C.NumCotG_cot = COTACAO.NumCotG_cot
	                            AND (SELECT COUNT(1)
		                            FROM AprovacaoSimulacaoConf AS asc1
		                            WHERE asc1.Empresa_apSC = Empresa_proc
		                            AND asc1.NumCot_apSC = NumCot_Proc) = 0
	                            UNION ALL
	                            SELECT TOP 1 ContasPagas.Empresa_pag
	                            FROM  ContasPagas
	                            INNER JOIN Cotacao AS c
	                            ON  c.Empresa_cot = ContasPagas.Empresa_pag
	                            AND C.Num_cot = ContasPagas.NumCot_Pag
	                            WHERE  COTACAO.NumCotG_cot > 0
	                            AND COTACAO.tipo_cot = 2
	                            AND C.NumCotG_cot = COTACAO.NumCotG_cot
	                            AND (SELECT COUNT(1)
		                             FROM AprovacaoSimulacaoConf AS asc1
		                             WHERE  asc1.Empresa_apSC = ContasPagas.Empresa_pag
		                             AND asc1.NumCot_apSC = ContasPagas.NumCot_Pag) = 0
	                            UNION ALL
	                            SELECT TOP 1 Empresa_proc
	                            FROM   DADOS_PROC
	                            WHERE  Empresa_proc        = cotacao.Empresa_cot
	                            AND NumCot_Proc     = cotacao.Num_cot
	                            AND COTACAO.tipo_cot = 2
	                            AND ISNULL(COTACAO.NumCotG_cot, 0) = 0
	                            AND (SELECT COUNT(1)
		                            FROM   AprovacaoSimulacaoConf AS asc1
		                            WHERE  asc1.Empresa_apSC = Empresa_proc
		                            AND asc1.NumCot_apSC = NumCot_Proc) = 0
	                            UNION ALL
	                            SELECT TOP 1 ContasPagas.Empresa_pag
	                            FROM   ContasPagas
	                            WHERE  ContasPagas.Empresa_pag = cotacao.Empresa_cot
	                            AND ContasPagas.NumCot_Pag = cotacao.Num_cot
	                            AND COTACAO.tipo_cot = 2
	                            AND ISNULL(COTACAO.NumCotG_cot, 0) = 0
	                            AND (SELECT COUNT(1)
		                            FROM   AprovacaoSimulacaoConf AS asc1
		                            WHERE  asc1.Empresa_apSC = Empresa_pag
		                            AND asc1.NumCot_apSC = NumCot_Pag) = 0
                            ) AS ProcCot
                            WHERE cotacao.Empresa_cot = {0}
                            AND cotacao.Num_cot = {1}", Empresa, Cotacao))

            ' The Simulacoes instance serves only to run the query and count the rows returned.
            s.loadDefaultView(sb.ToString)

            Return s.RowCount <> 0

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
