' Handles the negativation workflow for overdue instalments sent to the SPC Boa Vista and SPC
' Brasil credit bureaus. It records manual write-offs, turns per-instalment results into one
' message, and checks whether an instalment already has an SPCSerasa record. It also validates a
' debtor's registration data, builds UNION queries across the sales and received-sales tables, and
' loads integration settings and operators. The send routines sort instalments by company and work
' so that each company/work pair's configuration is fetched once and reused for the instalments
' that follow it. Database writes here go through the thread's shared TransactionMgr.
Imports Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.ServiceModel
Imports Talledex.UAU.Interfaces.Infra.Criptografia
Imports Newtonsoft.Json


Imports System.DirectoryServices.AccountManagement

Imports Talledex.UAU.ConfigInadimplencia.Enumeradores


Partial Public Class GerIntegracaoSPC

    ''' <summary>
    ''' Manual write-off of one instalment: it changes the SPCSerasa record inside a transaction,
    ''' commits it, and then tells the delinquency service. The result carries Sucesso plus a single
    ''' message that identifies the instalment.
    ''' </summary>
    Public Function BaixarManualmente(parcela As SPCSerasaInfo) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao()

        Dim DalSpcSerasa As New SPCSerasa
        ' Uses the TransactionMgr bound to the current thread, so BeginTransaction,
        ' CommitTransaction and RollbackTransaction act on the same transaction object that the
        ' DAL calls on this thread use.
        Dim dalTransactionManager As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim InadimplenciaService As IInadimplenciaService = FabricaServicos.CriarInstanciaObjeto(Of IInadimplenciaService)()

        resultadoExecucao.Sucesso = False
        ' Tracks whether the commit already happened, so the Catch block does not attempt a
        ' rollback after a committed transaction when only the later service call failed.
        Dim transacaoConfirmada As Boolean = False

        Try

            dalTransactionManager.BeginTransaction()

            ' Sets a Status_spc = 0 condition on the DAL's Where collection before Alter.
            ' UseParameter False writes the value into the SQL as a literal instead of as a bound
            ' parameter.
            With DalSpcSerasa.Where
                .Status_spc.UseParameter = False
                .Status_spc.Operator = WhereParameter.Operand.Equal
                .Status_spc.Value = 0
            End With

            DalSpcSerasa.Alter(parcela)

            dalTransactionManager.CommitTransaction()
            transacaoConfirmada = True

            ' Runs after the commit and outside the transaction. If it throws, the SPCSerasa
            ' change stays saved, but the result still reports Sucesso = False with the exception
            ' text.
            InadimplenciaService.BaixarManualmenteControle(parcela.Empresa_spc, parcela.Obra_spc, parcela.NumVen_spc, parcela.NumParc_spc, parcela.NumParcGer_spc, parcela.TipoPar_spc, True)

            resultadoExecucao.Sucesso = True
            ' Identification format: company 1, work "OB01", sale 25, type "P", instalment 3
            ' produce "1 - OB01 - 25 - P - 3: baixado". NumParcGer_spc is not part of the text.
            resultadoExecucao.AddMensagem(parcela.Empresa_spc & " - " & parcela.Obra_spc & " - " & parcela.NumVen_spc & " - " & parcela.TipoPar_spc & " - " & parcela.NumParc_spc & ": baixado")
        Catch ex As Exception
            If Not transacaoConfirmada Then
                dalTransactionManager.RollbackTransaction()
            End If
            resultadoExecucao.Sucesso = False
            ' Same identification prefix as the success message, followed by the exception message
            ' instead of "baixado".
            resultadoExecucao.AddMensagem(parcela.Empresa_spc & " - " & parcela.Obra_spc & " - " & parcela.NumVen_spc & " - " & parcela.TipoPar_spc & " - " & parcela.NumParc_spc & ": " & ex.Message)
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Monta uma mensagem com base no que aconteceu durante as integrações na rotina seja de
    ''' inclusão ou baixa de negativações automáticas
    ''' </summary>
    ''' <param name="retornoFinal">List(of ResultadoExecucao) -> Lista com as mensagens a serem compiladas</param>
    ''' <returns>String</returns>
    Private Function ObterMensagemDoResultadoFinal(retornoFinal As List(Of ResultadoExecucao), acao As String) As String
        ' Neutral wording used when no action code is supplied, so the empty-list message still
        ' reads correctly.
        Dim inCluirOuExcluir As String = "inclusão/baixa"
        Try
            If Not IsNothing(acao) Then
                ' Only an exact, case-sensitive "I" yields "inclusão". Any other non-null code,
                ' including a lowercase "i", yields "baixa".
                inCluirOuExcluir = IIf(acao.Equals("I"), "inclusão", "baixa")
            End If
            ' A null or empty list returns an explanatory sentence rather than an empty string, so
            ' callers always have text to show.
            If IsNothing(retornoFinal) OrElse retornoFinal.Count = 0 Then
                Return String.Format("Não houve {0} de negativação automáticas de parcelas.", inCluirOuExcluir)
            End If

            Dim retorno As String = String.Empty
            For Each item As ResultadoExecucao In retornoFinal
                ' Each message is prefixed with a line break, so the result starts with one. Null
                ' characters, CR/LF pairs and lone CRs are stripped so each result stays on its
                ' own line. A result whose Mensagem is Nothing throws here and lands in the Catch.
                retorno = retorno & vbNewLine & item.Mensagem.Replace(vbNullChar, "").Replace(vbNewLine, "").Replace(vbCr, "")
            Next
            Return retorno
        Catch ex As Exception
            ' Any failure while building the text is replaced by this fixed sentence, so the
            ' method never propagates an exception.
            Return String.Format("ObterMensagemDoResultadoFinal - Não houve {0} de negativação automáticas de parcelas, ocorreu algum erro.", inCluirOuExcluir)
        End Try
    End Function

#Region "NEGATIVAÇÃO INTEGRADORAS"

#Region "SPC BOA VISTA"

    ''' <summary>
    ''' Processa o envio de parcelas para inadimplência do SPC - BOA VISTA
    ''' </summary>
    ''' <param name="usuario">String - Usuário logado</param>
    ''' <param name="parcelas">List(Of DTOParcelaInadimplencia) - Parcelas que serão enviadas</param>
    ''' <returns>List(Of ResultadoExecucao) - Retorno com as informações dos processamentos</returns>
    Private Function ProcessarEnvioNegativacaoIntegradorasSPCBoaVista(usuario As String, parcelas As List(Of DTOParcelaInadimplencia)) As List(Of ResultadoExecucao)
        Dim resultado As New List(Of ResultadoExecucao)

        'Vamos pegar as parcelas ordenadas para processar os dados de cada obra
        Dim auxParcelas As List(Of DTOParcelaInadimplencia)
        Dim configuracao As New DTOSpcBoaVista
        Dim obrasProcessadas As New List(Of Tuple(Of Integer, String))
        Try
            ' Null or empty input returns an empty list without looking up any configuration.
            If parcelas Is Nothing OrElse parcelas.Count = 0 Then
                Return New List(Of ResultadoExecucao)
            End If

            ' Sorting puts instalments of the same company/work next to each other. Because
            ' configuracao keeps only the last loaded value, this adjacency is what makes the
            ' reused configuration belong to the current instalment.
            auxParcelas = parcelas.OrderBy(Function(p) p.Empresa_prc).ThenBy(Function(p) p.Obra_Prc).ToList

            'Para cada parcela iremos buscar a configuração
            For Each parcela As DTOParcelaInadimplencia In auxParcelas
                'Primeiro ponto é validar se já não fomos na configuração
                If Not obrasProcessadas.Any(Function(o) o.Item1 = parcela.Empresa_prc AndAlso o.Item2 = parcela.Obra_Prc) Then
                    ' The pair is recorded before the lookup, so a pair whose lookup returns
                    ' Nothing is not queried again. Each later instalment of that pair also falls
                    ' into the not-found branch below.
                    obrasProcessadas.Add(New Tuple(Of Integer, String)(parcela.Empresa_prc, parcela.Obra_Prc))

                    configuracao = New DTOSpcBoaVista
                    configuracao = ObterConfiguracaoSPCBoaVista(parcela.Empresa_prc, parcela.Obra_Prc, usuario)
                End If

                ' A missing configuration fails only this instalment; the loop continues with the
                ' next one.
                If configuracao Is Nothing Then
                    resultado.Add(New ResultadoExecucao() With {.Sucesso = False, .Mensagem = MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SpcBoaVista, TraduzParcelaParaDTOParcelaTitular(parcela),
                                                                                  "Não foi encontrada uma configuração onde a empresa da parcela esteja vinculada ou 
                                                                                  o usuário logado esteja autorizado a utilizar algum dos operadores vinculados!")})
                    Continue For
                End If

                ' A null CodOcorrencia is sent as 0. The last two arguments are always an empty
                ' string and 0 for this integrator.
                resultado.Add(EnviarParcelaSPC(parcela.Acao, usuario, TraduzParcelaParaDTOParcelaTitular(parcela), configuracao, If(configuracao.CodOcorrencia.HasValue, configuracao.CodOcorrencia.Value, 0), configuracao.BloqueioEm, String.Empty, 0))
            Next

            Return resultado
        Catch ex As Exception
            'Vamos adicionar o erro no retorno
            resultado.Add(New ResultadoExecucao() With {.Sucesso = False,
                                                        .Mensagem = $"{ex.Message} - {ex.StackTrace}"})
            ' An exception ends the loop early. The results gathered so far are returned, plus one
            ' failure entry holding the message and stack trace.
            Return resultado
        End Try

    End Function

#End Region

#Region "SPC BRASIL"

    ''' <summary>
    ''' Processa o envio de parcelas para inadimplência do SPC - Brasil
    ''' </summary>
    ''' <param name="usuario">String - Usuário logado</param>
    ''' <param name="parcelas">List(Of DTOParcelaInadimplencia) - Parcelas que serão enviadas</param>
    ''' <returns>List(Of ResultadoExecucao) - Retorno com as informações dos processamentos</returns>
    Private Function ProcessarEnvioNegativacaoIntegradorasSPCBrasil(usuario As String, parcelas As List(Of DTOParcelaInadimplencia)) As List(Of ResultadoExecucao)
        Dim resultado As New List(Of ResultadoExecucao)

        'Vamos pegar as parcelas ordenadas para processar os dados de cada obra
        Dim auxParcelas As List(Of DTOParcelaInadimplencia)
        Dim configuracao As New DTOSpcBrasil
        Dim obrasProcessadas As New List(Of Tuple(Of Integer, String))
        Try
            If parcelas Is Nothing OrElse parcelas.Count = 0 Then
                Return New List(Of ResultadoExecucao)
            End If

            ' Same grouping as the Boa Vista routine: adjacent instalments of one company/work
            ' share the configuracao loaded for the first of them.
            auxParcelas = parcelas.OrderBy(Function(p) p.Empresa_prc).ThenBy(Function(p) p.Obra_Prc).ToList

            'Para cada parcela iremos buscar a configuração
            For Each parcela As DTOParcelaInadimplencia In auxParcelas
                'Primeiro ponto é validar se já não fomos na configuração
                If Not obrasProcessadas.Any(Function(o) o.Item1 = parcela.Empresa_prc AndAlso o.Item2 = parcela.Obra_Prc) Then
                    ' Registering the pair before the lookup means a Nothing configuration is
                    ' reported for every instalment of that pair without being fetched again.
                    obrasProcessadas.Add(New Tuple(Of Integer, String)(parcela.Empresa_prc, parcela.Obra_Prc))

                    configuracao = New DTOSpcBrasil
                    configuracao = ObterConfiguracaoSPCBrasil(parcela.Empresa_prc, parcela.Obra_Prc, usuario)
                End If

                If configuracao Is Nothing Then
                    resultado.Add(New ResultadoExecucao() With {.Sucesso = False, .Mensagem = MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SpcBrasil, TraduzParcelaParaDTOParcelaTitular(parcela),
                                                                                  "Não foi encontrada uma configuração onde a empresa da parcela esteja vinculada ou 
                                                                                  o usuário logado esteja autorizado a utilizar algum dos operadores vinculados!")})
                    Continue For
                End If

                ' For action "I" (case-sensitive) the reason is 0 and the description is empty.
                ' For any other action, MotivoBaixa is parsed with Integer.Parse, so a blank or
                ' non-numeric value throws and stops all remaining instalments through the outer
                ' Catch.
                resultado.Add(EnviarParcelaSPCBrasil(parcela.Acao,
                                                     TraduzParcelaParaDTOParcelaTitular(parcela),
                                                     usuario,
                                                     If(String.Equals(parcela.Acao, "I"), 0, Integer.Parse(configuracao.MotivoBaixa)),
                                                     IIf(String.Equals(parcela.Acao, "I"), String.Empty, "Baixa de negativação por atender a regra de baixa."),
                                                     configuracao))
            Next

            Return resultado
        Catch ex As Exception
            'Vamos adicionar o erro no retorno
            resultado.Add(New ResultadoExecucao() With {.Sucesso = False,
                                                        .Mensagem = $"{ex.Message} - {ex.StackTrace}"})
            ' On failure, the partial results are returned together with an entry carrying the
            ' exception message and stack trace.
            Return resultado
        End Try

    End Function

#End Region

#End Region

#Region "METODOS PARA MONTAR UNION CASO NÃO EXISTA A TABELA"

    ''' <summary>
    ''' Monta sql para consulta de union vendas e vendas recebidas
    ''' </summary>
    Private Function MontaSqlUnionVendasVendasRecebidas() As String

        ' Builds a UNION of the sales and received-sales tables so both can be queried as one set.
        ' Each side lists six columns in the same order: company, work, sale number, date, client
        ' and collection status.
        Dim ven As Vendas = New Vendas
        Dim vRec As VendasRecebidas = New VendasRecebidas
        Dim sql As New System.Text.StringBuilder

        Try

            ven.Query.AddResultColumn("Empresa_ven")
            ven.Query.AddResultColumn("Obra_Ven")
            ven.Query.AddResultColumn("Num_Ven")
            ven.Query.AddResultColumn("Data_Ven")
            ven.Query.AddResultColumn("Cliente_Ven")
            ven.Query.AddResultColumn("StatusCobranca_Ven")

            vRec.Query.AddResultColumn("Empresa_vrec")
            vRec.Query.AddResultColumn("Obra_VRec")
            vRec.Query.AddResultColumn("Num_VRec")
            vRec.Query.AddResultColumn("Data_VRec")
            vRec.Query.AddResultColumn("Cliente_VRec")
            vRec.Query.AddResultColumn("StatusCobranca_VRec")

            ' UNION pairs columns by position, so the AddResultColumn order on both sides must
            ' match. UNION also drops rows that are identical in both tables.
            sql.AppendLine(ven.Query.GenerateSQL("AND"))
            sql.AppendLine(" UNION ")
            sql.AppendLine(vRec.Query.GenerateSQL("AND"))

        Catch ex As Exception
            ' Rethrows unchanged; the Try adds no handling.
            Throw
        End Try

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Monta sql para consulta de union vendaClientes e vendasreccliente
    ''' </summary>
    Private Function MontaSqlUnionVendaClientesVendaRecClientes() As String

        ' Same pattern for the sale-client tables: five matching columns per side (company, work,
        ' sale, client, type), so the UNION lines them up by position.
        Dim venCliente As VendaClientes = New VendaClientes
        Dim vRecCliente As VendaRecClientes = New VendaRecClientes
        Dim sql As New System.Text.StringBuilder

        Try

            venCliente.Query.AddResultColumn("Empresa_cven")
            venCliente.Query.AddResultColumn("Obra_CVen")
            venCliente.Query.AddResultColumn("Num_CVen")
            venCliente.Query.AddResultColumn("Cliente_CVen")
            venCliente.Query.AddResultColumn("Tipo_Cven")

            vRecCliente.Query.AddResultColumn("Empresa_vrc")
            vRecCliente.Query.AddResultColumn("Obra_Vrc")
            vRecCliente.Query.AddResultColumn("Num_Vrc")
            vRecCliente.Query.AddResultColumn("Cliente_Vrc")
            vRecCliente.Query.AddResultColumn("Tipo_Vrc")

            sql.AppendLine(venCliente.Query.GenerateSQL("AND"))
            sql.AppendLine(" UNION ")
            sql.AppendLine(vRecCliente.Query.GenerateSQL("AND"))

        Catch ex As Exception
            Throw
        End Try

        Return sql.ToString

    End Function

#End Region

    ''' <summary>
    ''' True when at least one SPCSerasa row matches the full instalment key, the titular's
    ''' CodPes_spc and the Ativo status. The conditions are combined with AND and the rows are
    ''' loaded through the DAL.
    ''' </summary>
    Private Function ExisteParcelaTitularEnviadaSPCAtiva(infoSPCSerasa As SPCSerasaInfo) As Boolean
        Try
            Dim dalSpcSerasa As New SPCSerasa
            dalSpcSerasa.Where.Empresa_spc.Value = infoSPCSerasa.Empresa_spc
            dalSpcSerasa.Where.Obra_spc.Value = infoSPCSerasa.Obra_spc
            dalSpcSerasa.Where.NumVen_spc.Value = infoSPCSerasa.NumVen_spc
            dalSpcSerasa.Where.TipoPar_spc.Value = infoSPCSerasa.TipoPar_spc
            dalSpcSerasa.Where.NumParc_spc.Value = infoSPCSerasa.NumParc_spc
            dalSpcSerasa.Where.NumParcGer_spc.Value = infoSPCSerasa.NumParcGer_spc
            dalSpcSerasa.Where.CodPes_spc.Value = infoSPCSerasa.CodPes_spc
            dalSpcSerasa.Where.Status_spc.Value = EnumStatusSPCSerasa.Ativo
            dalSpcSerasa.Query.Load("AND")
            ' EOF on the default view means no row was loaded, so its negation is the existence
            ' answer.
            Return Not dalSpcSerasa.DefaultView.EOF
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the SQL text directly. Company, work, sale and status 0 are always filtered. Each
    ''' optional argument adds a condition only when it is positive or non-empty, so
    ''' ExisteParcelaEnviadaSPC(1, "OB01", 25) checks the whole sale rather than a single
    ''' instalment.
    ''' </summary>
    Public Function ExisteParcelaEnviadaSPC(empresa As Short, obra As String, numeroVenda As Integer, Optional numeroParcela As Integer = 0, Optional numeroParcelaGeral As Integer = 0, Optional tipoParcela As String = "", Optional codigoTitular As Integer = 0) As Boolean
        Dim existe As Boolean
        Dim dalSpcSerasa As New SPCSerasa
        Dim sql As New System.Text.StringBuilder

        Try
            With sql
                .AppendLine("SELECT Num_spc, Empresa_spc, Obra_spc, NumVen_spc")
                .AppendLine("FROM SPCSerasa WITH(NOLOCK)")
                .AppendLine("WHERE Status_spc = 0")
                .AppendLine(String.Format("   AND Empresa_spc = {0}", empresa))
                ' Doubling single quotes keeps a work code such as O'B inside the string literal
                ' as O''B.
                .AppendLine(String.Format("   AND Obra_spc = '{0}'", Replace(obra, "'", "''")))
                .AppendLine(String.Format("   AND NumVen_spc = {0}", numeroVenda))
                If numeroParcela > 0 Then
                    .AppendLine(String.Format("   AND NumParc_spc = {0}", numeroParcela))
                End If
                If numeroParcelaGeral > 0 Then
                    .AppendLine(String.Format("   AND NumParcGer_spc = {0}", numeroParcelaGeral))
                End If
                If Not String.IsNullOrEmpty(tipoParcela) Then
                    .AppendLine(String.Format("   AND TipoPar_spc = '{0}'", Replace(tipoParcela, "'", "''")))
                End If
                If codigoTitular > 0 Then
                    .AppendLine(String.Format("   AND CodPes_spc = {0}", codigoTitular))
                End If
            End With

            ' Returns whatever LoadFromSqlRepository reports for this query, read as whether a
            ' matching row exists.
            existe = dalSpcSerasa.LoadFromSqlRepository(sql.ToString(), Nothing)
        Catch ex As Exception
            Throw
        End Try

        Return existe
    End Function

    ''' <summary>
    ''' chavesParcelas is inserted verbatim inside parentheses after AND. The caller must pass a
    ''' complete, non-empty boolean SQL expression, for example "NumParc_spc = 1 OR NumParc_spc =
    ''' 2", because an empty string produces "AND ()".
    ''' </summary>
    Public Function ExisteParcelasEnviadasSPC(empresa As Short, obra As String, numeroVenda As Integer, chavesParcelas As String) As Boolean
        Dim existe As Boolean
        Dim dalSpcSerasa As New SPCSerasa
        Dim sql As New System.Text.StringBuilder

        Try
            With sql
                .AppendLine("SELECT Num_spc, Empresa_spc, Obra_spc, NumVen_spc")
                .AppendLine("FROM SPCSerasa WITH(NOLOCK)")
                .AppendLine("WHERE Status_spc = 0")
                .AppendLine(String.Format("   AND Empresa_spc = {0}", empresa))
                .AppendLine(String.Format("   AND Obra_spc = '{0}'", Replace(obra, "'", "''")))
                .AppendLine(String.Format("   AND NumVen_spc = {0}", numeroVenda))
                .AppendLine(String.Format("   AND ({0})", chavesParcelas))
            End With

            existe = dalSpcSerasa.LoadFromSqlRepository(sql.ToString(), Nothing)
        Catch ex As Exception
            Throw
        End Try

        Return existe
    End Function

    ''' <summary>
    ''' Collects every problem into inconsistencia and returns True only if nothing was added. The
    ''' StringBuilder must be empty on entry, because the first two characters are later removed as
    ''' the leading separator.
    ''' </summary>
    Private Function DadosValidosParaRemessaSPC(pessoa As Pessoas, inconsistencia As System.Text.StringBuilder, enderecoPessoa As PesEndereco) As Boolean
        If pessoa.IsColumnNull("Nome_pes") OrElse String.IsNullOrWhiteSpace(pessoa.Nome_pes) Then
            inconsistencia.Append(", nome")
        End If
        If pessoa.IsColumnNull("Dtnasc_pes") Then
            inconsistencia.Append(", data de nascimento")
        End If

        ' With no address row at all, all five address fields are reported as missing.
        If enderecoPessoa Is Nothing OrElse enderecoPessoa.RowCount = 0 Then
            inconsistencia.Append(", endereço")
            inconsistencia.Append(", bairro")
            inconsistencia.Append(", cidade")
            inconsistencia.Append(", UF")
            inconsistencia.Append(", cep")
        Else
            If enderecoPessoa.IsColumnNull("Endereco_pend") OrElse String.IsNullOrWhiteSpace(enderecoPessoa.Endereco_pend) Then
                inconsistencia.Append(", endereço")
            End If
            If enderecoPessoa.IsColumnNull("Bairro_pend") OrElse String.IsNullOrWhiteSpace(enderecoPessoa.Bairro_pend) Then
                inconsistencia.Append(", bairro")
            End If
            If enderecoPessoa.IsColumnNull("Cidade_pend") OrElse String.IsNullOrWhiteSpace(enderecoPessoa.Cidade_pend) Then
                inconsistencia.Append(", cidade")
            End If
            If enderecoPessoa.IsColumnNull("UF_pend") OrElse String.IsNullOrWhiteSpace(enderecoPessoa.UF_pend) Then
                inconsistencia.Append(", UF")
            End If
            If enderecoPessoa.IsColumnNull("CEP_pend") OrElse String.IsNullOrWhiteSpace(enderecoPessoa.CEP_pend) Then
                inconsistencia.Append(", cep")
            End If
        End If

        ' Each item starts with ", ", so removing two characters strips the first separator. For
        ' example, ", nome, cep" becomes "nome, cep do titular não foi informado".
        If inconsistencia.Length > 0 Then
            inconsistencia.Remove(0, 2)
            inconsistencia.Append(" do titular não foi informado")
        End If

        Dim mensagemValidacao As String = String.Empty
        Dim cpfCnpj As String = String.Empty
        If Not pessoa.IsColumnNull("Cpf_pes") Then
            cpfCnpj = pessoa.Cpf_pes
        End If

        ' The CPF/CNPJ problem goes on its own line after any field list. A present document is
        ' reported only when the validator rejects it and also returns a non-blank message.
        If String.IsNullOrWhiteSpace(cpfCnpj) Then
            If inconsistencia.Length = 0 Then
                inconsistencia.Append("cpf/cnpj do titular não foi informado")
            Else
                inconsistencia.AppendLine()
                inconsistencia.Append("cpf/cnpj do titular não foi informado")
            End If
        ElseIf Not MetodosGerais.CpfCnpjValido(cpfCnpj, CType(pessoa.Tipo_pes, Enumeradores.NaturezaJuridica), pessoa.Cod_pes, EnumStatus.Ativos, False, Enumeradores.TipoCadastro.Externo, True, mensagemValidacao, False, Enumeradores.TipoValidaCPFCNPJ.Manutencao) AndAlso Not String.IsNullOrWhiteSpace(mensagemValidacao) Then
            If inconsistencia.Length > 0 Then
                inconsistencia.AppendLine()
            End If
            inconsistencia.Append(mensagemValidacao)
        End If

        Return inconsistencia.Length = 0
    End Function

    ''' <summary>
    ''' Maps the action letter case-insensitively: "I" gives 1, "E" gives 0, and Nothing or any
    ''' other value gives -1.
    ''' </summary>
    Private Function RetornarCodigoAcaoSPC(acao As String) As Short
        Try
            If IsNothing(acao) Then
                Return -1
            End If

            acao = acao.ToUpper()
            If acao.Equals("I") Then
                Return 1
            End If
            If acao.Equals("E") Then
                Return 0
            End If

            Return -1
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns the active IntegracaoConfig rows marked CFG-NEGATIVACAO for the integration whose
    ''' Nome_int equals the given name. Single quotes in the name are doubled before it is embedded
    ''' in the query.
    ''' </summary>
    Private Function BuscarIntegracaoInadimplenciaNovoFormato(integracao As String) As UAUADODB.Recordset
        Dim retorno As UAUADODB.Recordset
        Try
            Dim dalIntegracaoConfig As New IntegracaoConfig
            Dim sql As String = String.Format("Select IntegracaoConfig.*
                              FROM IntegracaoConfig
                              INNER JOIN Integracao 
                                ON Integracao.Num_int = IntegracaoConfig.NumInt_intc
                              WHERE Integracao.Nome_int = '{0}'
                                AND IntegracaoConfig.Ativo_intc = 1
                                AND IntegracaoConfig.Configuracao_intc LIKE 'CFG-NEGATIVACAO'", Replace(integracao, "'", "''"))

            retorno = dalIntegracaoConfig.ExecuteSql(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw
        End Try

        Return retorno
    End Function

    ''' <summary>
    ''' Loads the IntegracaoConfig row by primary key and deserializes its Valor_intc JSON into an
    ''' operator. When no row exists, a new empty DTO is returned instead of Nothing.
    ''' </summary>
    Public Function ObterOperador(id As Integer) As DTOInadimplenciaOperador
        Dim operador As New DTOInadimplenciaOperador
        Dim dalIntegracaoConfig As New IntegracaoConfig
        Dim dalOcorrencia As New Ocorrencia

        dalIntegracaoConfig.LoadByPrimaryKey(id)

        If dalIntegracaoConfig IsNot Nothing And dalIntegracaoConfig.RowCount > 0 Then
            Dim criptografia As IUAUCriptografia = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()

            operador = JsonConvert.DeserializeObject(Of DTOInadimplenciaOperador)(CStr(dalIntegracaoConfig.DefaultView.Fields("Valor_intc").Value))
            ' The Id comes from the requested key, overriding any Id value stored in the JSON.
            operador.Id = id

            If Not String.IsNullOrEmpty(operador.Senha) Then
                ' The stored password is AES-encrypted; it is decrypted only when non-empty, so an
                ' empty or missing password is left as is.
                operador.Senha = criptografia.AlgorithmAes.Descriptografar(operador.Senha)
            End If
        End If

        Return operador
    End Function

End Class
