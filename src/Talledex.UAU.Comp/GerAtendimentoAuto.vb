' Creates service records (atendimentos) automatically, either from a stored per-action
' configuration or from chat data sent through a web service, and can close them right after
' creation. Both entry points work the same way. They resolve the client's person code, fill an
' AtendimentoInfo, look up the comment category's workflow link and workflow, insert the record
' through GerAtendimento, and then attach a text as an observation on the pendency found by
' joining the record to its workflow step. Closing runs EncerrarPendencia and then
' EncerraAtendimento, which issue parameterized UPDATEs and run inside whatever transaction the
' caller opened on the thread's TransactionMgr. Chat input is normalized and fully checked before
' any write happens.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.MetodosGerais


''' <summary>
''' Marked ComClass so its public members can be called through COM as well as from .NET. It keeps
''' no fields, so each call builds its own manager and data objects.
''' </summary>
<ComClass()> Public Class GerAtendimentoAuto
    ''' <summary>
    ''' Gera o atendimento de acordo com as informações passadas no 
    ''' objeto DadosComplementaresAtendimento, a tabela ConfigAtendimentoAutomatico
    ''' deve estar preenchida com as informações sobre o atendimento que será gerado.
    ''' </summary>
    ''' <param name="dadosComp">Objeto com informações do cliente a ser utilizado no atendimento</param>
    ''' <returns>Número do atendimento gerado</returns>
    Public Function GerarAtendimentoAuto(dadosComp As DadosComplementaresAtendimento) As Integer
        ' Return values are -1 when no configuration row exists for the action, and 0 when the run
        ' stops early: no responsible user, no person code found, or a workflow with no steps.
        ' Otherwise the result is the number of the new record. The early exits leave the
        ' function's implicit return value at Integer's default of 0, and every one of them
        ' happens before anything is written.
        Dim atendInfo As New AtendimentoInfo
        Dim gerAtd As New GerAtendimento
        Dim gerCateg As New GerCategorias
        Dim gerFluxo As New GerWorkFlow
        Dim gerVenda As New GerVenda
        Dim rsBanco As New UAURecordset
        ' Only the optional closing step below opens a transaction on this manager. The insert and
        ' the observation are done before BeginTransaction, so they are not part of it.
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim confAtendAuto As ConfigAtendimentoAutomatico
        Dim numAtdCriado As Integer

        ' Loads the configuration whose primary key is the action's enum value. The RowCount test
        ' below is what separates a missing configuration from a found one.
        confAtendAuto = ConsultaAcaoConfig(dadosComp.acao)
        Try
            If confAtendAuto.RowCount > 0 Then
                ' For the listed actions nothing changes and the caller's usuarioLogado is kept.
                ' For every other action the configured responsible user replaces it, and a null
                ' UsrResp_caa ends the call with 0.
                Select Case dadosComp.acao
                    Case Enumeradores.AcaoAtendimento.boleto
                    Case Enumeradores.AcaoAtendimento.boletoAvulso
                    Case Enumeradores.AcaoAtendimento.extCliente
                    Case Enumeradores.AcaoAtendimento.IRPF
                    Case Enumeradores.AcaoAtendimento.segViaBoleto
                    Case Enumeradores.AcaoAtendimento.EnvResumoAtdCliente
                    Case Enumeradores.AcaoAtendimento.GeracaoCartaCobranca
                    Case Else
                        If Not confAtendAuto.IsColumnNull("UsrResp_caa") Then
                            dadosComp.usuarioLogado = confAtendAuto.UsrResp_caa
                        Else
                            Exit Function
                        End If
                End Select

                ' When no person code is given, it is derived from the sale key, and all three
                ' parts must be present. A lookup result of 0 means no match in any of the three
                ' sources, so the run stops with 0. CodPes is handled as text here and is parsed
                ' back to Integer when the record is written.
                If dadosComp.CodPes = "" Then
                    If dadosComp.Emp <> 0 And dadosComp.Obra <> "" And dadosComp.Ven <> "" Then
                        Dim codPesVenda As Integer = ConsultaCodigoPessoa(dadosComp.Emp, dadosComp.Obra, dadosComp.Ven)
                        If codPesVenda = 0 Then
                            Exit Function
                        End If
                        dadosComp.CodPes = codPesVenda
                    Else
                        Exit Function
                    End If
                End If

                ' Preenchendo Objeto Info de Atendimento
                atendInfo = PreencheAtendInfo(confAtendAuto, dadosComp.CodPes, dadosComp.usuarioLogado, dadosComp.codCateg)

                ' Company and obra are stored only when the full sale key is present. The unit and
                ' period then come from the caller if both are positive, otherwise from the first
                ' item row of the sale. They stay unset if the sale has no items.
                If dadosComp.Emp <> 0 And dadosComp.Obra <> "" And dadosComp.Ven <> "" Then
                    atendInfo.Empresa_atd = dadosComp.Emp
                    atendInfo.Obra_atd = dadosComp.Obra

                    If dadosComp.Produto > 0 And dadosComp.NumPer > 0 Then
                        atendInfo.ProdUnid_atd = dadosComp.Produto
                        atendInfo.NumPer_atd = dadosComp.NumPer
                    Else
                        'Guardando dados da Pessoa nas Abas Principais
                        rsBanco = gerVenda.ConsultarItensVendaPersonalizados(dadosComp.Emp, dadosComp.Obra, dadosComp.Ven)
                        If Not rsBanco.EOF Then
                            ' Produto_Itv and CodPerson_Itv of the first returned row become the
                            ' unit and the period; any further item rows are not read.
                            atendInfo.ProdUnid_atd = rsBanco.Fields("Produto_Itv").Value
                            atendInfo.NumPer_atd = rsBanco.Fields("CodPerson_Itv").Value
                        End If
                    End If
                End If

                ' Gerar Atendimento
                Dim numVincWorkFlow As Long = gerCateg.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, confAtendAuto.CodigoCger_caa)

                ' The lookup uses confAtendAuto.CodigoCger_caa, which PreencheAtendInfo has
                ' already replaced when the caller passed codCateg, so the workflow follows the
                ' category actually recorded. The step count is checked before the insert, so a
                ' category whose workflow has no steps produces no record.
                Dim numWorkFlow As Long = gerFluxo.ObterNumWorkFlowVinculado(numVincWorkFlow, False, 0, "").NumWorkFlowVinculado
                '20180201070000218
                Dim qtd As Integer = gerFluxo.QuantidadePassosWorkflow(numVincWorkFlow, numWorkFlow)
                'Verifica se o Workflow da categoria de atendimento possui pelo menos um passo
                If qtd = 0 Then
                    Exit Function
                End If
                ' The expected end date is derived from the same link and workflow numbers that
                ' are passed to the insert.
                atendInfo.DataPrevista_atd = gerAtd.DataPrevistaDeTerminoAtendimento(numVincWorkFlow, numWorkFlow)
                ' Num_atd is 0 in atendInfo before this call and is read back from atendInfo
                ' afterwards. That value keys the observation, the closing and the return value.
                ' The person code is parsed from text here, so a non-numeric CodPes throws at this
                ' point.
                gerAtd.GravarAtendimento(Enumeradores.AcaoRegistro.Inserir, atendInfo, numVincWorkFlow, numWorkFlow, Integer.Parse(dadosComp.CodPes), 0, dadosComp.usuarioLogado, confAtendAuto.CodigoCger_caa, False)

                ' gravando obs da pendencia
                GravaComentObsPend(atendInfo.Num_atd, dadosComp.usuarioLogado, dadosComp.Coment)

                ' When the configuration asks for a closed record, the pendency is closed before
                ' the record, both inside one transaction. On failure both updates are rolled back
                ' and the exception is rethrown.
                If confAtendAuto.GerarAtdEncerrado_caa = True Then
                    Try
                        trans.BeginTransaction()
                        ' Encerra pendência
                        EncerrarPendencia(atendInfo.Num_atd)
                        'Encerra atendimento
                        EncerraAtendimento(atendInfo.Num_atd)
                        trans.CommitTransaction()
                    Catch ex As Exception
                        trans.RollbackTransaction()
                        Throw
                    End Try
                End If
                numAtdCriado = atendInfo.Num_atd
            Else
                Return -1
            End If
        Catch ex As Exception
            Throw
        End Try
        Return numAtdCriado
    End Function

    ''' <summary>
    ''' Returns the configuration object even when no row matched, so callers must check RowCount
    ''' before reading its columns.
    ''' </summary>
    Public Function ConsultaAcaoConfig(acao As Enumeradores.AcaoAtendimento) As ConfigAtendimentoAutomatico
        Dim confAtendAuto As New ConfigAtendimentoAutomatico
        Try

            confAtendAuto.LoadByPrimaryKey(acao)
            Return confAtendAuto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a pending record from the configuration, with usuarioLogado as both creator and
    ''' responsible user. A non-empty codCateg overrides the configured category both in the result
    ''' and in confAtendAuto itself, and the caller relies on that for the workflow lookup and the
    ''' insert. An empty or Nothing codCateg keeps the configured category.
    ''' </summary>
    Private Function PreencheAtendInfo(confAtendAuto As ConfigAtendimentoAutomatico, codPes As Integer, usuarioLogado As String, Optional codCateg As String = "") As AtendimentoInfo
        Dim atendInfo As New AtendimentoInfo
        Try
            With atendInfo
                .Num_atd = 0

                If String.IsNullOrEmpty(codCateg) Then
                    .CodCateg_atd = confAtendAuto.CodigoCger_caa
                Else
                    .CodCateg_atd = codCateg
                    confAtendAuto.CodigoCger_caa = codCateg
                End If
                .Descr_atd = confAtendAuto.DescrAtd_caa
                .UsrCad_atd = usuarioLogado
                .UsrRespon_atd = usuarioLogado
                .DataCad_atd = Date.Now
                .NumCcm_atd = confAtendAuto.NumCcm_caa
                ' The record starts as pending; EncerraAtendimento later sets Status_atd to 1 when
                ' a closed record is wanted.
                .Status_atd = Enumeradores.AtendimentoStatus.Pendentes

                .CodPes_atd = codPes
                .RetorAten_atd = 0
                .Reincidente_atd = False
            End With

            Return atendInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds the text as an observation on the pendency reached through the record's workflow step.
    ''' The record and its pendency must already exist, because the pendency key is read from that
    ''' join.
    ''' </summary>
    Public Sub GravaComentObsPend(numAtend As Integer, usuarioLogado As String, ObsPend As String)
        Dim pendObs As New PendenciaObs
        Dim pendObsInfo As New PendenciaObsInfo
        Try
            pendObsInfo = MontaObsPendInfo(numAtend, usuarioLogado, ObsPend)
            pendObs.Insert(pendObsInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The observation is keyed by the pendency's three-column key (QuemR_Pen, QdoL_pen, Num_pen),
    ''' read from the current row of the join, plus a sequence number that BuscarNumPedObservacao
    ''' returns for that key. Visibility and type are fixed constants, and the creation time is the
    ''' current moment.
    ''' </summary>
    Private Function MontaObsPendInfo(numAtend As Integer, usuarioLogado As String, ObsPend As String) As PendenciaObsInfo
        Dim pendObsInfo As New PendenciaObsInfo
        Dim atend As Atendimento
        Dim gerPend As New GerPendencia

        atend = ConsultaUltimaPendAtendimento(numAtend)

        pendObsInfo.QuemRPen_pdo = atend.DefaultView.Fields("QuemR_Pen").Value
        pendObsInfo.QdoLPen_pdo = atend.DefaultView.Fields("QdoL_pen").Value
        pendObsInfo.NumPen_pdo = atend.DefaultView.Fields("Num_pen").Value
        pendObsInfo.Num_pdo = gerPend.BuscarNumPedObservacao(atend.DefaultView.Fields("Num_pen").Value, atend.DefaultView.Fields("QuemR_Pen").Value, atend.DefaultView.Fields("QdoL_pen").Value)
        pendObsInfo.Obs_pdo = ObsPend
        pendObsInfo.UsrCad_pdo = usuarioLogado
        pendObsInfo.DataCad_pdo = Date.Now
        pendObsInfo.VisivelUAUweb_pdo = 1
        pendObsInfo.Tipo_pdo = 2

        Return pendObsInfo
    End Function

    ''' <summary>
    ''' Finds a record's pendency by chaining inner joins. Atendimento.NumVtwf_atd joins
    ''' VinculoTabelaWorkFlow.Num_vtwf, that joins PassoWorkflowPend.NumVtwf_pwfp, and the step's
    ''' three pendency columns join Pendencia's key. Only the three key columns are returned,
    ''' filtered by Num_atd. No ordering is applied, so callers use whichever row the view is
    ''' positioned on. Because the joins are inner joins, a record without a workflow step yields no
    ''' row.
    ''' </summary>
    Private Function ConsultaUltimaPendAtendimento(NumAtend As Integer) As Atendimento
        Dim atend As New Atendimento
        Try
            With atend
                .Query.AddResultColumn(Pendencia.ColumnNames.QuemR_Pen)
                .Query.AddResultColumn(Pendencia.ColumnNames.QdoL_pen)
                .Query.AddResultColumn(Pendencia.ColumnNames.Num_pen)

                ' The first join is keyed directly on an Atendimento column. Each later join uses
                ' AddJoinCondition to link to the join added just before it.
                .Joins.Add("VinculoTabelaWorkFlow", UAU.DAL.JoinParameter.enumJoinType.Inner_Join)
                .Joins("VinculoTabelaWorkFlow").NumVtwf_atd.JoinColumn = VinculoTabelaWorkFlow.ColumnNames.Num_vtwf

                .Joins.Add("PassoWorkflowPend", UAU.DAL.JoinParameter.enumJoinType.Inner_Join)
                .Joins("PassoWorkflowPend").AddJoinCondition(atend.Joins("VinculoTabelaWorkFlow"), VinculoTabelaWorkFlow.Parameters.Num_vtwf, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = PassoWorkflowPend.ColumnNames.NumVtwf_pwfp

                .Joins.Add("Pendencia", UAU.DAL.JoinParameter.enumJoinType.Inner_Join)
                .Joins("Pendencia").AddJoinCondition(atend.Joins("PassoWorkflowPend"), PassoWorkflowPend.Parameters.QuemRPen_pwfp, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = Pendencia.ColumnNames.QuemR_Pen
                .Joins("Pendencia").AddJoinCondition(atend.Joins("PassoWorkflowPend"), PassoWorkflowPend.Parameters.QdoLPen_pwfp, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = Pendencia.ColumnNames.QdoL_pen
                .Joins("Pendencia").AddJoinCondition(atend.Joins("PassoWorkflowPend"), PassoWorkflowPend.Parameters.NumPen_pwfp, UAU.DAL.WhereParameter.Operand.Equal).JoinColumn = Pendencia.ColumnNames.Num_pen
                ' Cláusulas de pesquisa

                .Where.Num_atd.Value = NumAtend

                ' Load with "AND" combines the Where conditions, which here is only Num_atd.
                .Query.Load("AND")
            End With

            Return atend
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Closes the pendency found for the record by setting Status_pen to 1 and QdoR_pen to now. It
    ''' matches all three key columns, so only that one pendency changes. Values go in as named
    ''' parameters through the ListDictionary rather than into the SQL text. It opens no transaction
    ''' itself; callers wrap it.
    ''' </summary>
    Private Sub EncerrarPendencia(numAtend As Integer)
        Dim sql As New StringBuilder
        Dim parma As New System.Collections.Specialized.ListDictionary
        Dim atend As New Atendimento

        Try
            '-------Buscando a última pendência do atendimento----------
            atend = ConsultaUltimaPendAtendimento(numAtend)

            '-------Comando Sql para atualização da Pendencia----------
            Using pend As New Pendencia
                With parma
                    .Add(Pendencia.Parameters.Status_pen, 1)
                    .Add(Pendencia.Parameters.QdoL_pen, atend.DefaultView.Fields("QdoL_pen").Value)
                    .Add(Pendencia.Parameters.QdoR_pen, Date.Now)
                    .Add(Pendencia.Parameters.QuemR_Pen, atend.DefaultView.Fields("QuemR_Pen").Value)
                    .Add(Pendencia.Parameters.Num_pen, atend.DefaultView.Fields("Num_pen").Value)
                End With

                '-------Comando Sql para atualização da Pendencia----------
                With sql
                    ' QuerySource supplies the table name from the Pendencia object, so the
                    ' statement follows the data layer's mapping instead of a hard-coded name.
                    .Append("UPDATE " & pend.QuerySource & " SET ")
                    .Append(Pendencia.ColumnNames.Status_pen & " = " & Pendencia.Parameters.Status_pen.Name & ", ")
                    .Append(Pendencia.ColumnNames.QdoR_pen & " = " & Pendencia.Parameters.QdoR_pen.Name & " ")
                    .Append(" WHERE ")
                    .Append(Pendencia.ColumnNames.QuemR_Pen & " = " & Pendencia.Parameters.QuemR_Pen.Name & " AND ")
                    .Append(Pendencia.ColumnNames.QdoL_pen & " = " & Pendencia.Parameters.QdoL_pen.Name & " AND ")
                    .Append(Pendencia.ColumnNames.Num_pen & " = " & Pendencia.Parameters.Num_pen.Name & " ")
                End With

                pend.ExecuteSql(sql.ToString, parma, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End Using

            Exit Sub
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
            parma = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Closes the record itself: Status_atd becomes 1 and DataFim_atd the current time, for the row
    ''' whose Num_atd matches. In every closing path in this class it runs after EncerrarPendencia
    ''' and inside the same caller-opened transaction.
    ''' </summary>
    Private Sub EncerraAtendimento(NumAtend As Integer)
        Dim sql As New StringBuilder
        Dim parma As New System.Collections.Specialized.ListDictionary
        Try
            '-------Comando Sql para atualização do Atendimento----------
            Using atend As New Atendimento
                With parma
                    .Add(Atendimento.Parameters.Num_atd, NumAtend)
                    .Add(Atendimento.Parameters.Status_atd, 1)
                    .Add(Atendimento.Parameters.DataFim_atd, Date.Now)
                End With

                '-------Comando Sql para atualização do Atendimento----------
                With sql
                    .Append("UPDATE " & atend.QuerySource & " SET ")
                    .Append(Atendimento.ColumnNames.Status_atd & " = " & Atendimento.Parameters.Status_atd.Name & ", ")
                    .Append(Atendimento.ColumnNames.DataFim_atd & " = " & Atendimento.Parameters.DataFim_atd.Name & " ")
                    .Append(" WHERE ")
                    .Append(Atendimento.ColumnNames.Num_atd & " = " & Atendimento.Parameters.Num_atd.Name)
                End With

                atend.ExecuteSql(sql.ToString, parma, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End Using

            Exit Sub
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
            parma = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The client code is sought in three places with the same key: the sale, the received sale,
    ''' and the person of a sale proposal's prospect, its client. UNION drops duplicate codes. The
    ''' result column takes the name cliente_ven from the first SELECT, which is why the field is
    ''' read under that name.
    ''' </summary>
    Private Function ConsultaCodigoPessoa(Empresa As String, Obra As String, Venda As String) As Integer
        Dim sql As String = ""
        Try
            Dim vendas As New Vendas
            Dim rs As New UAURecordset
            ' CLng turns the company and sale values into plain numeric text before they are
            ' concatenated, and it throws on non-numeric input; for example "0012" becomes "12".
            ' Single quotes in the obra are doubled so the value stays inside its SQL literal.
            Dim empresaSql As String = CLng(Empresa).ToString()
            Dim obraSql As String = Replace(Obra, "'", "''")
            Dim vendaSql As String = CLng(Venda).ToString()
            sql = "SELECT Cliente_ven FROM Vendas " & vbNewLine
            sql &= "WHERE empresa_ven = " & empresaSql & vbNewLine
            sql &= "AND   obra_ven = '" & obraSql & "'" & vbNewLine
            sql &= "AND   num_ven = " & vendaSql & vbNewLine
            sql &= "UNION " & vbNewLine
            sql &= "SELECT cliente_vrec FROM VendasRecebidas " & vbNewLine
            sql &= "WHERE empresa_vrec = " & empresaSql & vbNewLine
            sql &= "AND   obra_vrec = '" & obraSql & "'" & vbNewLine
            sql &= "AND   num_vrec = " & vendaSql & vbNewLine
            sql &= "UNION " & vbNewLine
            sql &= "SELECT  CodPes_ppt As Cliente_ven " & vbNewLine
            sql &= "From PropostaVenda " & vbNewLine
            sql &= "INNER Join prospect " & vbNewLine
            sql &= " On  prospect.Num_ppt = PropostaVenda.NumPptCliente_pven " & vbNewLine
            sql &= "WHERE  Empresa_pven =" & empresaSql & vbNewLine
            sql &= "And Obra_pven = '" & obraSql & "'" & vbNewLine
            sql &= "And NumProp_pven  = " & vendaSql & vbNewLine

            rs = vendas.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            ' No row in any of the three sources returns 0, which GerarAtendimentoAuto treats as
            ' no client. When several distinct codes come back, only the first row returned is
            ' read.
            If rs.EOF Then
                Return 0
            End If
            Return rs.Fields("cliente_ven").Value
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resolves a boleto's bank and own number to the company, obra and sale number stored in
    ''' RecebAuto, which is joined to Boleto on those same two columns. Results come back as text
    ''' through the ByRef arguments. When nothing matches, the arguments keep whatever the caller
    ''' passed in, which is empty by default.
    ''' </summary>
    Public Sub ConsultaEmpObraNumVendaPorChaveBol(banco As String, seuNumero As String, Optional ByRef empresa As String = "", Optional ByRef obra As String = "", Optional ByRef numVenda As String = "")
        Try
            Using recebAuto As New RecebAuto
                With recebAuto
                    .Query.AddResultColumn(RecebAuto.ColumnNames.Empresa_rea)
                    .Query.AddResultColumn(RecebAuto.ColumnNames.ObraPrc_Rea)
                    .Query.AddResultColumn(RecebAuto.ColumnNames.NumVendPrc_Rea)
                    .Joins.Add("Boleto", UAU.DAL.JoinParameter.enumJoinType.Inner_Join)
                    .Joins("Boleto").SeuNum_Rea.JoinColumn = Boleto.ColumnNames.SeuNum_Bol
                    .Joins("Boleto").Banco_Rea.JoinColumn = Boleto.ColumnNames.Banco_Bol
                    .Where.Banco_Rea.Value = banco
                    .Where.SeuNum_Rea.Value = seuNumero

                    .Query.Load("AND")

                    If Not .DefaultView.EOF Then
                        empresa = .DefaultView.Fields("Empresa_rea").Value.ToString()
                        obra = .DefaultView.Fields("ObraPrc_Rea").Value.ToString()
                        numVenda = .DefaultView.Fields("NumVendPrc_Rea").Value.ToString()
                    End If
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Função responsável por gerar o atendimento automático após a importação de um usuário do chat pelo webservice
    ''' </summary>
    ''' <param name="dadosUsr">Objeto do tipo DadosAtendimentoChat.</param>
    ''' <returns>Objeto do tipo RetornoLote.</returns>
    Public Function GerarAtendimentoChat(dadosUsr As DadosAtendimentoChat) As Talledex.UAU.Comp.Prospects.ImportacaoProspect.RetornoLote
        ' Validation runs first, and its errors are returned without touching the database. After
        ' that, a single transaction covers the person insert, the record, the observation and the
        ' optional closing. Any exception rolls that transaction back and is rethrown.
        Dim gerAtd As New GerAtendimento
        Dim gerCat As New GerCategorias
        Dim gerPess As New GerPessoas
        Dim gerWF As New GerWorkFlow
        Dim gerEmail As New GerMailInterno
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim pessInfo As New PessoasInfo
        Dim pesFisInfo As New PesFisInfo
        Dim atendInfo As New AtendimentoInfo
        Dim retorno As New Talledex.UAU.Comp.Prospects.ImportacaoProspect.RetornoLote

        Try
            retorno = ValidarDadosUsrChat(dadosUsr)
            If Not retorno.Sucesso Then
                Return retorno
            End If

            'Iniciando a transação de forma estática, pois irá incluir duas tabelas (Pessoas e Atendimentos).
            trans.BeginTransaction()

            'Objeto que irá receber os dados do retorno da consulta de pessoa
            Dim rsPess As Pessoas

            'Busca o código da pessoa a partir do CPF/CNPJ
            rsPess = gerPess.ConsultarPessoasPorCpfCnpj(dadosUsr.CPF, EnumStatus.Ambos)

            Dim numVincWorkFlow As Integer
            Dim numWorkFlow As Integer
            Dim qntdPassos As Integer
            Dim dataPrev As Date

            Dim codPess As Integer

            ' An existing person with this CPF/CNPJ, in either status, is reused. Otherwise a new
            ' active external client is inserted, dated today with the attendant as creator, and
            ' InserirPessoas returns its code.
            If rsPess.RowCount > 0 Then
                'Se existe uma pessoa ele apenas atribui o código da pessoa para a variável codPess
                codPess = rsPess.Cod_pes
            Else
                ' Cpf_pes receives the stripped document number, whether it has 11 or 14
                ' characters.
                pessInfo.Nome_pes = dadosUsr.NomeCliente
                pessInfo.Cpf_pes = dadosUsr.CPF
                pessInfo.Tipo_pes = Pessoas.TipoPessoa.Cliente
                pessInfo.IntExt_pes = Pessoas.TipoCliente.Externo
                pessInfo.AtInat_pes = Pessoas.StatusCliente.Ativo
                pessInfo.Dtcad_pes = Date.Today
                pessInfo.UsrCad_pes = dadosUsr.UsrAtendente
                pessInfo.Status_pes = Pessoas.StatusPessoa.Ativo

                'WORK-ITEM 3596 - GRAVA O E-MAIL SE EXISTIR UM CADASTRADO
                If gerEmail.ValidaEmail(dadosUsr.Email).Sucesso And Not String.IsNullOrEmpty(dadosUsr.Email) Then
                    ' The e-mail is stored only when it is non-empty and ValidaEmail accepts it.
                    ' Both operands of And are evaluated, so ValidaEmail also runs for an empty
                    ' value.
                    pessInfo.Email_pes = dadosUsr.Email
                End If
                'FIM WORK-ITEM 3596

                codPess = gerPess.InserirPessoas(pessInfo)
            End If

            'Números do VinculoTabelaWorkflow
            numVincWorkFlow = gerCat.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, dadosUsr.CodCategoria)

            'Nº do WorkFlow
            numWorkFlow = gerWF.ObterNumWorkFlowVinculado(numVincWorkFlow, False, 0, Nothing).NumWorkFlowVinculado

            'Verifica se o Workflow da categoria de atendimento possui pelo menos um passo
            qntdPassos = gerWF.QuantidadePassosWorkflow(numVincWorkFlow, numWorkFlow)

            'Data prevista de término do atendimento
            dataPrev = gerAtd.DataPrevistaDeTerminoAtendimento(numVincWorkFlow, numWorkFlow)

            'preencher os dados propriamente ditos
            With atendInfo
                ' Unlike the configuration path, every field here comes from the chat data. The
                ' company, obra, unit and period columns are explicitly set to null.
                .Num_atd = 0
                .CodCateg_atd = dadosUsr.CodCategoria
                .Descr_atd = dadosUsr.DescAtendimento
                .UsrCad_atd = dadosUsr.UsrAtendente
                .UsrRespon_atd = dadosUsr.UsrAtendente
                .NumCcm_atd = dadosUsr.CanalComunicacao
                .Status_atd = Enumeradores.AtendimentoStatus.Pendentes
                .Reincidente_atd = False
                .CodPes_atd = codPess
                .RetorAten_atd = 0
                .DataPrevista_atd = dataPrev
                .DataCad_atd = Now
                'WORK-ITEM 5374 - Não gravar as colunas Empresa, Obra e ProdUnid_atd pois o import esta preenchendo devido as validações passadas
                atendInfo.SetColumnNull(atendInfo.ColumnNames.Empresa_atd)
                atendInfo.SetColumnNull(atendInfo.ColumnNames.Obra_atd)
                atendInfo.SetColumnNull(atendInfo.ColumnNames.ProdUnid_atd)
                atendInfo.SetColumnNull(atendInfo.ColumnNames.NumPer_atd)
                'FIM WORK-ITEM 5374
            End With

            'Grava o atendimento
            gerAtd.GravarAtendimento(Enumeradores.AcaoRegistro.Inserir, atendInfo, numVincWorkFlow, numWorkFlow, codPess, 0, dadosUsr.UsrAtendente, dadosUsr.CodCategoria, False)
            ' The new number is copied into dadosUsr.CodAtd, taken from atendInfo.Num_atd as it
            ' stands after the insert.
            dadosUsr.CodAtd = atendInfo.Num_atd

            'Grava o comentário
            GravaComentObsPend(atendInfo.Num_atd, dadosUsr.UsrAtendente, dadosUsr.DescChat)

            ' Only a workflow with exactly one step closes on creation. Validation already
            ' rejected workflows with zero steps, so two or more steps leave the record pending.
            ' These updates share the transaction opened above.
            If qntdPassos = 1 Then
                'Se a categoria tiver apenas um passo, encerra o atendimento e a pendência.
                EncerrarPendencia(atendInfo.Num_atd)
                EncerraAtendimento(atendInfo.Num_atd)
            End If

            If retorno.Sucesso Then
                trans.CommitTransaction()
            Else
                trans.RollbackTransaction()
            End If

            Return retorno
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Função responsável por validar se os dados informados são válidos para gravação do atendimento automático.
    ''' </summary>
    ''' <param name="dadosUsr">Objeto do tipo DadosAtendimentoChat.</param>
    ''' <returns>Objeto do tipo RetornoLote.</returns>
    Public Function ValidarDadosUsrChat(dadosUsr As DadosAtendimentoChat) As Talledex.UAU.Comp.Prospects.ImportacaoProspect.RetornoLote
        Dim retorno As New Talledex.UAU.Comp.Prospects.ImportacaoProspect.RetornoLote
        Dim mensagem As String
        Dim numVincWorkFlow As Integer
        Dim numWorkFlow As Integer
        Dim gerUsu As New GerUsuarios
        Dim gerCateg As New GerCategorias
        Dim gerFluxo As New GerWorkFlow
        Dim gerProspect As New GerProspect

        ' Sucesso starts true and becomes false only if at least one message was collected. Every
        ' check runs, so the caller receives all problems at once.
        retorno.Sucesso = True

        Try
            'retirando espaço em branco do começo e fim das variavéis.
            dadosUsr.UsrAtendente = TrocarCaracteresEspeciais(dadosUsr.UsrAtendente).Trim
            dadosUsr.DescChat = TrocarCaracteresEspeciais(dadosUsr.DescChat).Trim
            dadosUsr.DescAtendimento = TrocarCaracteresEspeciais(dadosUsr.DescAtendimento).Trim
            dadosUsr.CodCategoria = TrocarCaracteresEspeciais(dadosUsr.CodCategoria).Trim
            dadosUsr.CPF = TrocarCaracteresEspeciais(dadosUsr.CPF).Replace(".", "").Replace("-", "")
            dadosUsr.CPF = dadosUsr.CPF.Replace(".", "").Replace("-", "").Replace("/", "").Replace(" ", "").Trim
            dadosUsr.NomeCliente = TrocarCaracteresEspeciais(dadosUsr.NomeCliente).Trim

            'VALIDAÇÕES
            If dadosUsr.CPF.Trim = "" Then
                mensagem = "O CPF/CNPJ é obrigatório!"
                retorno.ListaErros.Add(mensagem)
            Else
                ' After stripping, any character other than a letter or digit is reported; letters
                ' still pass this test.
                If Not dadosUsr.CPF.Trim.All(Function(c) Char.IsLetterOrDigit(c)) Then
                    mensagem = "CPF/CNPJ possui caracteres especiais inválidos!"
                    retorno.ListaErros.Add(mensagem)
                End If
            End If

            ' The checks run independently of each other. An empty value is reported both as
            ' missing and as having the wrong length, and the CPF/CNPJ validation below is still
            ' attempted.
            If dadosUsr.CPF.Trim.Length <> 11 AndAlso dadosUsr.CPF.Trim.Length <> 14 Then
                mensagem = "O CPF/CNPJ é inválido, verifique a quantidade de caracteres!"
                retorno.ListaErros.Add(mensagem)
            End If

            Dim tipo As Byte
            ' Length 14 selects tipo 1 and any other length selects tipo 2, which is then passed
            ' to ValidaCPF_CNPJ; for example, an 11-digit value is checked with tipo 2.
            tipo = If(dadosUsr.CPF.Trim.Length = 14, 1, 2)

            Using prosp As New GerProspect
                If prosp.ValidaCPF_CNPJ(dadosUsr.CPF, tipo) = False Then
                    mensagem = "CPF/CNPJ Inválido!"
                    retorno.ListaErros.Add(mensagem)
                End If
            End Using

            If dadosUsr.NomeCliente.Trim = "" Then
                mensagem = "O Nome é obrigatório!"
                retorno.ListaErros.Add(mensagem)
            End If

            'Verifica o código da categoria.
            If dadosUsr.CodCategoria.Trim = "" Then
                mensagem = "O Código da categoria é obrigatório!"
                retorno.ListaErros.Add(mensagem)
            Else
                'Consultando se existe categoria
                If gerCateg.ConsultarCategoriaDeComentarioPorChave(dadosUsr.CodCategoria).RowCount < 1 Then
                    mensagem = "Categoria (" & dadosUsr.CodCategoria & ") não existe!"
                    retorno.ListaErros.Add(mensagem)
                Else
                    'Verifica se a categoria tem pelo menos 1 passo.
                    numVincWorkFlow = gerCateg.ObterNumVinculoCategoriaComWorkFlow(GerCategorias.TipoCategoria.CategoriasDeComentario, dadosUsr.CodCategoria)
                    numWorkFlow = gerFluxo.ObterNumWorkFlowVinculado(numVincWorkFlow, False, 0, Nothing).NumWorkFlowVinculado
                    If gerFluxo.QuantidadePassosWorkflow(numVincWorkFlow, numWorkFlow) < 1 Then
                        mensagem = "Categoria (" & dadosUsr.CodCategoria & ") não possui passos no WorkFlow!"
                        retorno.ListaErros.Add(mensagem)
                    End If
                End If
            End If

            'Verifica se o cabeçalho do atendimento foi preenchido
            If dadosUsr.DescAtendimento.Trim = "" Then
                mensagem = "Descrição do atendimento não foi preenchido!"
                retorno.ListaErros.Add(mensagem)
            Else
                ' The 4000-character limit applies to the description after trimming.
                If dadosUsr.DescAtendimento.Length > 4000 Then
                    mensagem = "Limite máximo para a descrição do atendimento é 4000 caracteres!"
                    retorno.ListaErros.Add(mensagem)
                End If
            End If

            'Verifica se a descrição da pendência foi preenchida.
            If dadosUsr.DescChat.Trim = "" Then
                mensagem = "Descrição do chat não foi preenchido!"
                retorno.ListaErros.Add(mensagem)
            End If

            'Verifica se o usuário foi preenchido e se realmente existe.
            If dadosUsr.UsrAtendente.Trim = "" Then
                mensagem = "Usuário atendente não foi preenchido!"
                retorno.ListaErros.Add(mensagem)
            Else
                If gerUsu.ConsultarUsuarioPorChave(dadosUsr.UsrAtendente).RowCount < 1 Then
                    mensagem = "Usuário (" & dadosUsr.UsrAtendente & ") não existe!"
                    retorno.ListaErros.Add(mensagem)
                End If
            End If

            'Verifica se o canal de comunicação existe
            If Not IsNumeric(dadosUsr.CanalComunicacao) Then
                mensagem = "Canal de comunicação não é numérico!"
                retorno.ListaErros.Add(mensagem)
            Else
                If gerProspect.ConsultarCanalDeComunicacaoPorChave(dadosUsr.CanalComunicacao).RowCount < 1 Then
                    mensagem = "Canal de comunicação (" & dadosUsr.CanalComunicacao & ") não existe!"
                    retorno.ListaErros.Add(mensagem)
                End If
            End If

            If retorno.ListaErros.Count > 0 Then
                retorno.Sucesso = False

            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Função responsável por gravar um atendimento já encerrado.
    ''' </summary>
    ''' <param name="atendInfo">Objeto do tipo AtendimentoInfo.</param>
    ''' <param name="numVincWorkFlow">Código do vínculo do WorkFlow com a categoria de comentário.</param>
    ''' <param name="numWorkFlow">Código do WorkFlow.</param>
    ''' <param name="codPessoa">Código da pessoa.</param>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="usuarioLogado">Código do usuário que está logado no UAU.</param>
    ''' <param name="obsPend">Descrição da pendência.</param>
    Public Sub GravarAtendimentoEncerrado(atendInfo As AtendimentoInfo, numVincWorkFlow As Integer, numWorkFlow As Short, codPessoa As Integer,
                                   empresa As Short, usuarioLogado As String, codCategoria As String, obsPend As String)

        ' Inserts the record and its observation first, then opens the transaction for the two
        ' closing updates only. If closing fails, those updates are rolled back and the exception
        ' is rethrown; the already inserted record and observation are not part of that
        ' transaction. The empresa argument is passed to GravarAtendimento in the position where
        ' the other callers pass 0.
        Dim gerAtd As New GerAtendimento
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        gerAtd.GravarAtendimento(Enumeradores.AcaoRegistro.Inserir, atendInfo, numVincWorkFlow, numWorkFlow, codPessoa, empresa, usuarioLogado, codCategoria, False)

        GravaComentObsPend(atendInfo.Num_atd, usuarioLogado, obsPend)

        Try
            trans.BeginTransaction()
            ' Encerra pendência
            EncerrarPendencia(atendInfo.Num_atd)
            'Encerra atendimento
            EncerraAtendimento(atendInfo.Num_atd)
            trans.CommitTransaction()

        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Sub

    Private Sub GravarRespostaWorkflowPend(numAtend As Integer, vetReposa As ArrayList)
        Dim sql As New StringBuilder
        Dim parm As New System.Collections.Specialized.ListDictionary
        Dim atend As New Atendimento

        Try
            '-------Buscando a última pendência do atendimento----------
            atend = ConsultaUltimaPendAtendimento(numAtend)

            '-------Comando Sql para atualização da Pendencia----------
            Using pend As New Pendencia
                With parm
                    .Add(Pendencia.Parameters.QuemR_Pen, atend.DefaultView.Fields("QuemR_Pen").Value)
                    .Add(Pendencia.Parameters.QdoL_pen, atend.DefaultView.Fields("QdoL_pen").Value)
                    .Add(Pendencia.Parameters.Num_pen, atend.DefaultView.Fields("Num_pen").Value)
                End With

                '-------Comando Sql para atualização da Pendencia----------
                With sql
                    .Append("UPDATE " & pend.QuerySource & " SET ")
                    .Append(" WHERE ")
                    .Append(Pendencia.ColumnNames.QuemR_Pen & " = " & Pendencia.Parameters.QuemR_Pen.Name & " AND ")
                    .Append(Pendencia.ColumnNames.QdoL_pen & " = " & Pendencia.Parameters.QdoL_pen.Name & " AND ")
                    .Append(Pendencia.ColumnNames.Num_pen & " = " & Pendencia.Parameters.Num_pen.Name & " ")
                End With

                pend.ExecuteSql(sql.ToString, parm, UAUADODB.CommandTypeEnum.adCmdText, 0)
            End Using

            Exit Sub
        Catch ex As Exception
            Throw
        Finally
            sql = Nothing
            parm = Nothing
        End Try
    End Sub
End Class
