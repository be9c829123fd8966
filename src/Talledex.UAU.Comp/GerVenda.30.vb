' Part of GerVenda. The main function records a sale's financing data: contract number, signing
' date, financed and pre-financed values. It checks input, permissions and that the sale exists,
' then reads the old values. In one transaction it writes the contract number to Vendas, vendaHist
' and VendasRecebidas, inserts or updates the VendasFinanciamentoImobiliario row, and stores an
' internal audit comment. Other methods replace, read and list, per view type, the installment
' types left out of the customer statement, or check a new date for a sale history entry and
' return the first failing rule's message.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils.Data

Partial Public Class GerVenda


    ''' <summary>
    ''' Validation failures and errors come back as a ResultadoExecucao with Sucesso False and a
    ''' message; nothing is thrown to the caller. A value of -1 for valorFinanciado or
    ''' valorPreFinanciado means "not informed": the insert writes NULL and the update leaves the
    ''' stored column as it is.
    ''' </summary>
    Public Function GravarParametrosVendaFinancImobiliario(ByVal codgEmpresa As Short, ByVal codgObra As String, ByVal numVenda As Double, ByVal codgUsuario As String, ByVal numContrato As String, ByVal dataAssinatura As Date, ByVal valorFinanciado As Double, valorPreFinanciado As Double, ByVal origem As EnumOrigemGravaContrato) As ResultadoExecucao

        Dim rc As UAUrecordset = New UAUrecordset
        Dim rcFinanciamento As UAUrecordset = New UAUrecordset
        Dim vRec As New Repositorio.VendasRecebidas
        Dim msgErro As String = String.Empty
        Dim titulo As String = String.Empty
        Dim sBuilder As New StringBuilder
        Dim sComandoSql As New StringBuilder
        Dim resultExec As New ResultadoExecucao
        Dim usuarios As New GerUsuarios
        Dim anexo As New GerAnexo
        Dim vendas As New Repositorio.Vendas
        Dim vdas As New Repositorio.Vendas
        Dim vendasHistorico As New Repositorio.VendaHist
        Dim vendasFinanciamentoImobiliario As New Repositorio.VendasFinanciamentoImobiliario
        Dim TransactionMgr As TransactionMgr
        Dim Seguranca As Seguranca.ValidadePermissao
        Dim perm As New GerPermissoes
        Dim dataDaVenda As String = String.Empty
        Try
            ' The signing date is normalized first, so every later test of an empty date compares
            ' against the .NET default date (DateTime.MinValue / Nothing).
            dataAssinatura = MetodosGerais.ConverterDataNulaVb6ParaNet(dataAssinatura)
            numContrato = MetodosGerais.TrocarCaracteresEspeciaisDoTexto(numContrato, 4)

            ' A sale found in VendasRecebidas takes its date and its previous contract number from
            ' there. Only if it is absent does the code fall back to Vendas, and a sale missing
            ' from both is rejected.
            vRec = ConsultarVendasRecebidasRep(codgEmpresa, codgObra, CInt(numVenda))
            If vRec.RowCount = 0 Then
                vdas = ConsultarVendaPorChave(codgEmpresa, codgObra, CInt(numVenda))
                If vdas.RowCount = 0 Then
                    resultExec.Sucesso = False
                    resultExec.AddMensagem("Não existe este número de venda para a obra e empresa informados.")
                    Return resultExec
                End If
                dataDaVenda = vdas.Data_Ven
            Else
                dataDaVenda = vRec.Data_VRec
            End If

            ' An empty signing date skips this check. Otherwise a signing date earlier than the
            ' sale date is refused.
            If Not dataAssinatura.Equals(DateTime.MinValue) AndAlso dataDaVenda > dataAssinatura Then
                resultExec.Sucesso = False
                resultExec.AddMensagem("A data de assinatura não pode ser menor que a data da venda.")
                Return resultExec
            End If

            ' -1 passes because it is the "not informed" marker. Any other negative value is
            ' refused.
            If valorFinanciado <> -1 AndAlso valorFinanciado < 0 Then
                resultExec.Sucesso = False
                resultExec.AddMensagem("O valor financiado não pode ser negativo.")
                Return resultExec
            End If

            If valorPreFinanciado <> -1 AndAlso valorPreFinanciado < 0 Then
                resultExec.Sucesso = False
                resultExec.AddMensagem("O valor pré-financiado não pode ser negativo.")
                Return resultExec
            End If

            If Not usuarios.VerificarSeUsuarioExiste(codgUsuario) Then
                resultExec.Sucesso = False
                resultExec.AddMensagem("O usuário informado não existe nesta base de dados.")
                Return resultExec
            End If

            ' Only the upper bound is enforced. An empty contract number is accepted and later
            ' writes NULL to all three contract columns.
            If numContrato.Length > 20 Then
                resultExec.Sucesso = False
                resultExec.AddMensagem("O número do contrato deve estar entre 1 e 20 caracteres.")
                Return resultExec
            End If

            ' Two separate checks must both pass: the specific permission for altering the
            ' parameters, then access to this company and work.
            Seguranca = perm.UsuarioPossuiPermissao(codgUsuario, codgEmpresa, codgObra, "FIMNTVENALTPAR", EnumPermissaoUAU.Alteracao)
            If Not Seguranca.TemPermissao Then
                resultExec.Sucesso = False
                resultExec.AddMensagem(Seguranca.MensValidacao)
                Return resultExec
            End If

            If Not perm.ConsultaPermObrUsr(codgUsuario, codgEmpresa, codgObra) Then
                resultExec.Sucesso = False
                resultExec.AddMensagem("Usuário não ter permissão para a empresa e obra especificada.")
                Return resultExec
            End If

            ' Single quotes are doubled so the values can sit inside SQL string literals, e.g. A'B
            ' becomes A''B.
            Dim codgObraSql As String = Replace(codgObra, "'", "''")
            Dim numContratoSql As String = Replace(numContrato, "'", "''")

            'verifica se já existe um contrato para esta venda
            If vRec.RowCount = 0 Then
                With sComandoSql
                    .Append("SELECT ContratoCEF_Ven")
                    .Append("  FROM Vendas")
                    .Append(" WHERE Empresa_ven = " & codgEmpresa)
                    .Append("   AND Obra_Ven = '" & codgObraSql & "'")
                    .Append("   AND Num_Ven = " & numVenda)
                End With
            Else
                With sComandoSql
                    .Append("SELECT ContratoCEF_vrec AS ContratoCEF_Ven")
                    .Append("  FROM VendasRecebidas")
                    .Append(" WHERE Empresa_vrec = " & codgEmpresa)
                    .Append("   AND Obra_VRec = '" & codgObraSql & "'")
                    .Append("   AND Num_VRec = " & numVenda)
                End With
            End If
            rc = vendas.LoadSqlRecordset(sComandoSql.ToString)

            'verifica se já existe um financiamento imobiliário para esta venda
            With sComandoSql
                ' Clear is needed because the builder still holds the contract query. Without it
                ' the two SELECTs would be concatenated.
                .Clear()
                .Append("SELECT Empresa_vfi, Obra_vfi, NumVen_vfi, DataAssinatura_vfi, ValorFinanciado_vfi, ValorPreFinanciamento_vfi")
                .Append("  FROM VendasFinanciamentoImobiliario")
                .Append(" WHERE Empresa_vfi = " & codgEmpresa)
                .Append("   AND Obra_vfi = '" & codgObraSql & "'")
                .Append("   AND NumVen_vfi = " & numVenda)
            End With
            ' Whether this recordset is empty decides between INSERT and UPDATE below. It also
            ' supplies the previous date and values shown in the audit comment.
            rcFinanciamento = vendasFinanciamentoImobiliario.LoadSqlRecordset(sComandoSql.ToString)

            ' The three contract updates, the financing write and the comment insert all run in
            ' the thread's transaction. Any exception rolls all of them back.
            TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Try
                'Inicializa transação de atualização na base de dados
                TransactionMgr.BeginTransaction()

                'Atualiza campo contratoCEF_venda
                With sBuilder
                    .Clear()
                    ' All three tables are updated whichever one holds the sale. An UPDATE whose
                    ' WHERE matches no row leaves that table unchanged.
                    .Append("UPDATE vendas ")
                    If numContrato <> "" Then
                        .Append("   SET ContratoCEF_Ven = '" & numContratoSql & "'")
                    Else
                        .Append("   SET ContratoCEF_Ven = NULL")
                    End If

                    .Append(" WHERE Empresa_ven = " & codgEmpresa)
                    .Append("   AND Obra_Ven = '" & codgObraSql & "'")
                    .Append("   AND Num_Ven = " & numVenda)
                End With
                vendas.ExecuteSql(sBuilder.ToString)

                'Atualiza campo numContratoCEF para os históricos da venda

                With sBuilder
                    .Clear()
                    .Append("UPDATE vendaHist ")
                    If numContrato <> "" Then
                        .Append("   SET ContratoCEF_vhist = '" & numContratoSql & "' ")
                    Else
                        .Append("   SET ContratoCEF_vhist = NULL ")
                    End If

                    .Append(" WHERE Empresa_vhist = " & codgEmpresa & " ")
                    .Append("   AND Obra_vhist = '" & codgObraSql & "'")
                    .Append("   AND NumVend_vhist = " & numVenda & " ")
                End With

                vendasHistorico.ExecuteSql(sBuilder.ToString)

                'Atualiza campo contratoCEF_venda
                With sBuilder
                    .Clear()
                    .Append("UPDATE vendasRecebidas ")
                    If numContrato <> "" Then
                        .Append("   SET ContratoCEF_vrec = '" & numContratoSql & "'")
                    Else
                        .Append("   SET ContratoCEF_vrec = NULL")
                    End If

                    .Append(" WHERE Empresa_vrec = " & codgEmpresa)
                    .Append("   AND Obra_vrec = '" & codgObraSql & "'")
                    .Append("   AND Num_VRec = " & numVenda)
                End With
                vRec.ExecuteSql(sBuilder.ToString)

                With sBuilder
                    .Clear()

                    If rcFinanciamento.RecordCount = 0 Then
                        .Append("INSERT INTO VendasFinanciamentoImobiliario ")
                        .Append("(Empresa_vfi, Obra_vfi, NumVen_vfi, DataAssinatura_vfi, ValorFinanciado_vfi, ValorPreFinanciamento_vfi) ")
                        .Append("VALUES ")
                        .Append("(" & codgEmpresa & ", '" & codgObraSql & "', " & numVenda & ", ")
                        ' An empty signing date is written as NULL, otherwise as an ISO yyyy-MM-dd
                        ' literal.
                        .Append(IIf(dataAssinatura <> Nothing, "'" & dataAssinatura.ToString("yyyy-MM-dd") & "'", "NULL"))
                        ' The Double is turned into text with the current culture, and a comma
                        ' decimal separator becomes a dot for SQL, e.g. 1500,5 becomes 1500.5. -1
                        ' becomes NULL.
                        .Append(", " & IIf(valorFinanciado = -1, "NULL", IIf(InStr(valorFinanciado, ",") = 0, valorFinanciado, Replace(valorFinanciado, ",", "."))))
                        .Append(", " & IIf(valorPreFinanciado = -1, "NULL", IIf(InStr(valorPreFinanciado, ",") = 0, valorPreFinanciado, Replace(valorPreFinanciado, ",", "."))) & ")")
                    Else
                        ' The self-assignment of Empresa_vfi keeps the SET clause valid when no
                        ' optional column follows. Each optional column can then be appended with
                        ' a leading comma.
                        .Append("UPDATE VendasFinanciamentoImobiliario SET Empresa_vfi = Empresa_vfi")
                        If dataAssinatura <> Nothing Then
                            .Append(String.Format(",   DataAssinatura_vfi = '{0}'", dataAssinatura.ToString("yyyy-MM-dd")))
                        Else
                            ' With no signing date, calls from the API keep the stored date. Calls
                            ' from any other origin clear it.
                            If origem <> EnumOrigemGravaContrato.API Then
                                .Append(",   DataAssinatura_vfi = NULL")
                            End If
                        End If
                        ' Omitted values (-1) are left out of the SET list, so the stored amount
                        ' stays as it is.
                        If valorFinanciado <> -1 Then
                            .Append(String.Format(",   ValorFinanciado_vfi = {0}", IIf(InStr(valorFinanciado, ",") = 0, valorFinanciado, Replace(valorFinanciado, ",", "."))))
                        End If

                        If valorPreFinanciado <> -1 Then
                            .Append(String.Format(",   ValorPreFinanciamento_vfi = {0}", IIf(InStr(valorPreFinanciado, ",") = 0, valorPreFinanciado, Replace(valorPreFinanciado, ",", "."))))
                        End If

                        .Append(" WHERE Empresa_vfi = " & codgEmpresa & " ")
                        .Append("   AND Obra_vfi = '" & codgObraSql & "'")
                        .Append("   AND NumVen_vfi = '" & numVenda & "'")
                    End If
                End With
                vendasFinanciamentoImobiliario.ExecuteSql(sBuilder.ToString)

                ' The title keys both the comment and the link refresh, e.g. sale 12 of work OB01
                ' gives "VENDAS 12-OB01".
                titulo = "VENDAS " & numVenda & "-" & codgObra

                ' msgErro holds the audit text, not an error. Each line lists a field as previous
                ' / current.
                msgErro = "Número do Contrato atualizado a partir da " & IIf(origem = EnumOrigemGravaContrato.API, "API", "Tela de resumo de vendas.") & vbCrLf
                msgErro = msgErro & "Dados alterados: Campo: Anterior / Atual" & vbCrLf
                msgErro = msgErro & "Número do Contrato: " & rc.Fields("ContratoCEF_Ven").Value & " / " & numContrato & vbCrLf

                Dim stAntiga As String = ""
                If Not rcFinanciamento.EOF Then stAntiga = Convert.ToString(rcFinanciamento.Fields("DataAssinatura_vfi").Value)

                ' A missing date, or the text of the default date, is shown as a blank. A stored
                ' date that parses is reformatted as dd/MM/yyyy.
                If String.IsNullOrEmpty(stAntiga) OrElse stAntiga = "01/01/0001 00:00:00" Then
                    stAntiga = " "
                Else
                    Dim dataAntes As DateTime
                    If DateTime.TryParse(stAntiga, dataAntes) Then
                        stAntiga = dataAntes.ToString("dd/MM/yyyy")
                    Else
                        stAntiga = " "
                    End If
                End If

                Dim stAtual As String
                ' IsDate is always true for a Date argument, so the comparison with Nothing is the
                ' test that matters.
                If IsDate(dataAssinatura) AndAlso (dataAssinatura <> Nothing) Then
                    stAtual = Format(dataAssinatura, "dd/MM/yyyy")
                Else
                    stAtual = " "
                End If

                msgErro = msgErro & "Data assinatura anterior do contrato: " & stAntiga & " / " & stAtual & vbCrLf

                Dim strValorFinancAnt As String
                ' When there is no prior financing row or the column is NULL, the previous value
                ' is shown as 0.
                If rcFinanciamento.EOF Then
                    strValorFinancAnt = "0"
                Else
                    If IsDBNull(rcFinanciamento.Fields("valorFinanciado_vfi").Value) Then
                        strValorFinancAnt = "0"
                    Else
                        strValorFinancAnt = rcFinanciamento.Fields("ValorFinanciado_vfi").Value
                    End If
                End If
                ' The new value is printed as passed in, so an omitted amount appears as -1.
                msgErro = msgErro & "Valor do financiamento: " & strValorFinancAnt & " / " & valorFinanciado & vbCrLf

                Dim strValorPreFinancAnt As String
                If rcFinanciamento.EOF Then
                    strValorPreFinancAnt = "0"
                Else
                    If IsDBNull(rcFinanciamento.Fields("ValorPreFinanciamento_vfi").Value) Then
                        strValorPreFinancAnt = "0"
                    Else
                        strValorPreFinancAnt = rcFinanciamento.Fields("ValorPreFinanciamento_vfi").Value
                    End If
                End If
                msgErro = msgErro & "Valor do pré-financiamento: " & strValorPreFinancAnt & " / " & valorPreFinanciado & vbCrLf

                msgErro = msgErro & ("Usuário:" & codgUsuario + vbCrLf)

                ' The comment is written inside the open transaction, so a failure here also
                ' undoes the data updates.
                anexo.InserirComentario(GerAnexo.TipoComentario.Interna, titulo, msgErro, Now, codgUsuario, codgEmpresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, titulo, codgEmpresa, True)

                'Finaliza a transação com sucesso
                TransactionMgr.CommitTransaction()

            Catch ex As Exception

                ' This handler covers only the transactional part. It rolls back and returns the
                ' database message.
                resultExec.Sucesso = False
                resultExec.AddMensagem("Erro ao tentar atualizar na base de dados. Mensagem: " + ex.Message)

                'Executa um rollback no banco de dados
                TransactionMgr.RollbackTransaction()

                Return resultExec
            End Try

            resultExec.Sucesso = True
            resultExec.AddMensagem("Atualização realizada com sucesso.")
            Return resultExec

        Catch ex As Exception

            ' This handler covers validation and the reads done before the transaction began, when
            ' there is nothing to roll back.
            resultExec.Sucesso = False
            resultExec.AddMensagem("Problema na Execução. Mensagem: " + ex.Message)
            Return resultExec
        End Try

    End Function

    ''' <summary>
    ''' Replaces the stored set for one view type: it deletes every row of the first element's
    ''' TipoVisao_cecp, then inserts each element. Elements are expected to share that view type,
    ''' because rows of any other view type are added without clearing that view first. An empty
    ''' array fails at listaInfo(0) after the transaction starts; the rollback runs and the
    ''' exception is rethrown.
    ''' </summary>
    Public Sub GravarParcelasDesconsideradasExtratoCliente(ByRef listaInfo As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo())
        Dim TransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            'Inicializa o objeto que gerencia transação com o banco de dados relacional
            TransactionMgr.BeginTransaction()

            'Limpa tabela de parcelas desconsideradas por tipo de visão
            ExcluirParcelasDesconsideradasExtratoCliente(listaInfo(0).TipoVisao_cecp)

            'Grava lista de parcelas desconsideradas por tipo de visão
            For Each info As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo In listaInfo
                InserirParcelasDesconsideradasExtratoCliente(info)
            Next

            'Finaliza a transação com sucesso
            TransactionMgr.CommitTransaction()

        Catch ex As Exception

            'Executa um rollback no banco de dados
            TransactionMgr.RollbackTransaction()

            ' Rethrowing leaves the caller to report the failure after the delete and partial
            ' inserts have been undone.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row whose TipoVisao_cecp equals the argument. The where conditions are
    ''' combined with AND.
    ''' </summary>
    Public Sub ExcluirParcelasDesconsideradasExtratoCliente(ByVal vTipoVisao_cec As Short)
        Dim rep As New ConfiguracaoExtratoClienteParcelasDesconsideradas

        Try
            'Filtra informações de acordo com os parâmetros do usuário
            With rep
                .Where.TipoVisao_cecp.Value = vTipoVisao_cec
                .Query.DeleteFromQuery("AND")
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Inserts one row. The caller is responsible for the surrounding transaction.
    ''' </summary>
    Private Sub InserirParcelasDesconsideradasExtratoCliente(ByVal Info As ConfiguracaoExtratoClienteParcelasDesconsideradasInfo)
        Dim rep As New ConfiguracaoExtratoClienteParcelasDesconsideradas

        Try
            With rep
                .Insert(Info)
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the excluded installment types for one view type. An inner join to Parcelas matches
    ''' TipoPar_cecp to Tipo_par and adds each type's description, so a type with no matching
    ''' Parcelas row is not returned.
    ''' </summary>
    Public Function ConsultarParcelasDesconsideradasExtratoCliente(ByVal TipoVisao_cec As Short) As ConfiguracaoExtratoClienteParcelasDesconsideradas
        Dim rep As New ConfiguracaoExtratoClienteParcelasDesconsideradas
        Try
            With rep
                'Filtra informações de acordo com os parâmetros do usuário
                .Query.AddResultColumn(ConfiguracaoExtratoClienteParcelasDesconsideradas.ColumnNames.TipoPar_cecp)
                .Query.AddResultColumn(ConfiguracaoExtratoClienteParcelasDesconsideradas.ColumnNames.TipoVisao_cecp)
                .Query.AddResultColumn(Parcelas.ColumnNames.Descricao_par)
                .Joins.Add("Parcelas", JoinParameter.enumJoinType.INNER)
                .Joins.Item("Parcelas").AddJoinCondition(.Joins.Item("ConfiguracaoExtratoClienteParcelasDesconsideradas "), ConfiguracaoExtratoClienteParcelasDesconsideradas.Parameters.TipoPar_cecp, WhereParameter.Operand.Equal).JoinColumn = Parcelas.ColumnNames.Tipo_par
                .Where.TipoVisao_cecp.Value = TipoVisao_cec
                .Query.Load("AND")
            End With
            Return rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a comma-separated list of quoted type codes for one view type, e.g. types A and B
    ''' give 'A','B'. Returns an empty string when the view has no rows.
    ''' </summary>
    Public Function ConsultarListaParcelasDesconsideradasExtratoCliente(ByVal TipoVisao_cec As Short) As String
        Dim rep As New ConfiguracaoExtratoClienteParcelasDesconsideradas
        Try
            'Filtra informações de acordo com os parâmetros do usuário
            With rep
                .Query.AddResultColumn(ConfiguracaoExtratoClienteParcelasDesconsideradas.ColumnNames.TipoPar_cecp)
                .Where.TipoVisao_cecp.Value = TipoVisao_cec
                .Query.Load("AND")
            End With
            Dim retorno As String = ""
            While Not rep.DefaultView.EOF
                retorno += "'" & rep.DefaultView.Fields(ConfiguracaoExtratoClienteParcelasDesconsideradas.ColumnNames.TipoPar_cecp).Value & "',"
                rep.DefaultView.MoveNext()
            End While
            If Not String.IsNullOrEmpty(retorno) Then
                ' Removes the trailing comma left by the loop. This runs only when at least one
                ' value was added.
                retorno = retorno.Substring(0, retorno.Count - 1)
            End If
            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns False only for the cancel-sale and rights-transfer history types. Every other type
    ''' allows the date to be changed.
    ''' </summary>
    Private Function TipoHistoricoPermiteManutencao(ByVal tipoHistoricoVenda As Short) As Boolean
        Try
            Return (tipoHistoricoVenda <> Enumeradores.TipoHistoricoVenda.CancelarVenda _
            AndAlso tipoHistoricoVenda <> Enumeradores.TipoHistoricoVenda.CessaoDireito)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the checks in order: history type, date format, not in the future, fiscal close, not
    ''' before the sale date, earlier histories, receipt date. The first failure's message is
    ''' returned. Checks are skipped after the first failure, so the cheaper format checks run
    ''' before the database lookups.
    ''' </summary>
    Public Function ValidarNovaDataHistoricoVenda(empresa As Short, obra As String, venda As Integer,
                                                  numHistorico As Integer, dataNova As String, tipoHistoricoVenda As Short,
                                                  dataVenda As String) As String
        Try
            If Not TipoHistoricoPermiteManutencao(tipoHistoricoVenda) Then
                Return "Para os históricos de venda dos tipo [0-Cancelar venda] e [2-Cessão de direito] não será permitida a alteração da data de manutenção!"
            End If

            ' The initial value is overwritten by TryParse, which parses with the current culture.
            Dim parsedDate = New DateTime(1900, 1, 1)
            If Not DateTime.TryParse(dataNova, parsedDate) Then
                Return [String].Format("A nova data [{0}] é inválida!. Empresa-obra-venda-numero histórico: {1}-{2}-{3}-{4}.", dataNova, empresa, obra, venda, numHistorico)
            End If

            ' Now includes the time of day, so a date-only value for today is earlier than Now and
            ' passes.
            If Now < parsedDate Then
                Return [String].Format("A nova data [{0:dd/MM/yyyy}] é maior que a data atual!. Empresa-obra-venda-numero histórico: {1}-{2}-{3}-{4}.", parsedDate, empresa, obra, venda, numHistorico)
            End If

            Dim cls = New GerFechamFiscal

            ' The new date is passed as both date arguments. Any result that is not a success
            ' blocks the change.
            If Not cls.FechouCaixaContabil(CDate(dataNova), 1, empresa, CDate(dataNova), 0, 0, "", True).Sucesso Then
                Return "Não foi possível realizar essa alteração pois o fechamento contábil dessa empresa já foi realizado para o mês selecionado!"
            End If

            Dim parsedDateVenda = New DateTime(1900, 1, 1)
            ' If dataVenda does not parse, this check is skipped instead of failing.
            If DateTime.TryParse(dataVenda, parsedDateVenda) AndAlso parsedDate < parsedDateVenda Then
                Return [String].Format("A nova data [{0:dd/MM/yyyy}] não pode ser menor que a data da venda {1:dd/MM/yyyy}!. Empresa-obra-venda-numero histórico: {2}-{3}-{4}-{5}.", parsedDate, parsedDateVenda, empresa, obra, venda, numHistorico)
            End If

            ' A null or whitespace result means no earlier history conflicts. Any other text is
            ' returned as the failure message.
            Dim msgHistoricoAnterior As String = HistoricoDeVendaExistemAnteDaNovaData(empresa, obra, venda, numHistorico, parsedDate)

            If Not String.IsNullOrWhiteSpace(msgHistoricoAnterior) Then
                Return msgHistoricoAnterior
            End If

            ' The last check's result is returned as is, so its message, or lack of one, decides
            ' the final outcome.
            Return DataNovaMaiorQueDataRecebimento(empresa, obra, venda, numHistorico, parsedDate)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
