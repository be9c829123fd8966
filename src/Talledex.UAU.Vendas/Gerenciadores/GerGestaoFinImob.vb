' Persists two kinds of configuration records, each with child rows, and reads them back for
' display. The first kind is keyed by company (empresa) and obra and has four child lists:
' received installments, pre-financing installments, post-financing installments and bank
' accounts. The second kind is an email configuration keyed by a numeric code, with a list of
' exception sales. Each save or delete that spans several tables runs between Begin and Commit of
' the thread's DAL.TransactionMgr, and rolls back and rethrows on any error. Updates delete every
' child row for the key and reinsert the supplied lists. Queries build SQL text and return
' recordsets loaded through a repository entity.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports System.Text


Namespace Gerenciadores
    <ComClass()>
    Partial Public Class GerGestaoFinImob
        Implements IDisposable

        Private disposedValue As Boolean

#Region "Configuração Gestão de Correção"
        ''' <summary>
        ''' Saves a correction configuration and all four child lists as one unit of work. With
        ''' novoRegistro False, the child lists fully replace what was stored: old rows for the key
        ''' are removed and the lists are inserted again. An empty list leaves no rows of that kind.
        ''' A list passed as Nothing makes its For Each throw, and the Catch then rolls back
        ''' everything done so far.
        ''' </summary>
        Public Sub GravarConfiguracaoGestaoCorrecao(novoRegistro As Boolean,
                                                    configGestao As ConfigGestaoFinImobInfo,
                                                    parcelasRecebidas As List(Of ConfigGestaoFinImobParcelasRecebidasInfo),
                                                    parcelasPreFinanciamento As List(Of ConfigGestaoFinImobParcelasPreFinInfo),
                                                    parcelasPosFinanciamento As List(Of ConfigGestaoFinImobParcelasPosFinInfo),
                                                    contas As List(Of ConfigGestaoFinImobCCorrenteInfo))

            ' The manager comes from the current thread, and every helper call below runs on this
            ' thread between BeginTransaction and CommitTransaction or RollbackTransaction.
            Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

            Try

                transactionMgr.BeginTransaction()

                ' In both branches the header row is written before any child row is inserted. On
                ' update, the child deletes come before the header Alter.
                If novoRegistro Then
                    InserirConfigGestaoFinImob(configGestao)
                Else
                    ' The deletes use the header's Empresa_cgfi and Obra_cgfi. The child objects
                    ' are not re-keyed here, unlike the email path, so each one must already carry
                    ' the company and obra it belongs to.
                    ExcluirConfigGestaoFinImobParcelasRecebidas(configGestao.Empresa_cgfi, configGestao.Obra_cgfi)
                    ExcluirConfigGestaoFinImobParcelasPreFin(configGestao.Empresa_cgfi, configGestao.Obra_cgfi)
                    ExcluirConfigGestaoFinImobParcelasPosFin(configGestao.Empresa_cgfi, configGestao.Obra_cgfi)
                    ExcluirConfigGestaoFinImobCCorrente(configGestao.Empresa_cgfi, configGestao.Obra_cgfi)
                    AlterarConfigGestaoFinImob(configGestao)
                End If

                ' Lists are inserted in a fixed order: received, pre-financing, post-financing,
                ' then accounts. One insert per element, so duplicates in a list are sent to the
                ' database as-is.
                For Each parcelaRecebida As ConfigGestaoFinImobParcelasRecebidasInfo In parcelasRecebidas
                    InserirConfigGestaoFinImobParcelasRecebidas(parcelaRecebida)
                Next

                For Each parcelaFinanc As ConfigGestaoFinImobParcelasPreFinInfo In parcelasPreFinanciamento
                    InserirConfigGestaoFinImobParcelasPreFinanciamento(parcelaFinanc)
                Next

                For Each parcelaPosFinanc As ConfigGestaoFinImobParcelasPosFinInfo In parcelasPosFinanciamento
                    InserirConfigGestaoFinImobParcelasPosFinanciamento(parcelaPosFinanc)
                Next

                For Each conta As ConfigGestaoFinImobCCorrenteInfo In contas
                    InserirConfigGestaoFinImobCCorrente(conta)
                Next

                ' Commit is reached only if the header write and every child insert succeeded.
                transactionMgr.CommitTransaction()

            Catch ex As Exception
                ' Throw with no argument rethrows the original exception with its stack trace
                ' after the rollback, so callers see the real database error.
                transactionMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Each insert helper creates a fresh repository entity and calls Insert on it. The
        ''' Try/Catch only rethrows, so errors propagate unchanged. These helpers are public and
        ''' open no transaction of their own.
        ''' </summary>
        Public Sub InserirConfigGestaoFinImob(configGestao As ConfigGestaoFinImobInfo)
            Dim gerConfigGestao As New ConfigGestaoFinImob
            Try
                gerConfigGestao.Insert(configGestao)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub InserirConfigGestaoFinImobParcelasRecebidas(parcelaRecebidas As ConfigGestaoFinImobParcelasRecebidasInfo)
            Dim gerConfigParcRecebidas As New ConfigGestaoFinImobParcelasRecebidas
            Try
                gerConfigParcRecebidas.Insert(parcelaRecebidas)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub InserirConfigGestaoFinImobParcelasPreFinanciamento(parcelaPreFinanc As ConfigGestaoFinImobParcelasPreFinInfo)
            Dim gerConfigParcPreFinanc As New ConfigGestaoFinImobParcelasPreFin
            Try
                gerConfigParcPreFinanc.Insert(parcelaPreFinanc)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub InserirConfigGestaoFinImobParcelasPosFinanciamento(parcelaPosFinanc As ConfigGestaoFinImobParcelasPosFinInfo)
            Dim gerConfigParcPosFinanc As New ConfigGestaoFinImobParcelasPosFin
            Try
                gerConfigParcPosFinanc.Insert(parcelaPosFinanc)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub InserirConfigGestaoFinImobCCorrente(conta As ConfigGestaoFinImobCCorrenteInfo)
            Dim gerConfigCCorrente As New ConfigGestaoFinImobCCorrente
            Try
                gerConfigCCorrente.Insert(conta)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Updates the header row through the repository entity's Alter. Child rows are not touched
        ''' here; GravarConfiguracaoGestaoCorrecao handles them.
        ''' </summary>
        Public Sub AlterarConfigGestaoFinImob(configGestao As ConfigGestaoFinImobInfo)
            Dim gerConfigGestao As New ConfigGestaoFinImob
            Try
                gerConfigGestao.Alter(configGestao)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Removes a correction configuration completely inside one transaction. The four child
        ''' tables are cleared before the header table, and a failure in any step rolls back the
        ''' earlier deletes.
        ''' </summary>
        Public Sub ExcluirConfiguracaoGestaoComissao(empresa As Short, obra As String)
            Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

            Try

                transactionMgr.BeginTransaction()

                ExcluirConfigGestaoFinImobParcelasRecebidas(empresa, obra)
                ExcluirConfigGestaoFinImobParcelasPreFin(empresa, obra)
                ExcluirConfigGestaoFinImobParcelasPosFin(empresa, obra)
                ExcluirConfigGestaoFinImobCCorrente(empresa, obra)
                ExcluirConfigGestaoFinImob(empresa, obra)

                transactionMgr.CommitTransaction()


            Catch ex As Exception

                transactionMgr.RollbackTransaction()
                Throw

            End Try
        End Sub

        ''' <summary>
        ''' Builds a DELETE from SQL text. The Short empresa is written as a bare number, and obra
        ''' is placed inside quotes with each single quote doubled. For example, empresa 3 and obra
        ''' A'B give WHERE Empresa_cgpr = 3 AND Obra_cgpr = 'A''B'.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImobParcelasRecebidas(empresa As Short, obra As String)
            Dim strSql As New StringBuilder
            Dim configParcelasRecebidas As New ConfigGestaoFinImobParcelasRecebidas
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImobParcelasRecebidas")
                strSql.AppendLine(String.Format("WHERE Empresa_cgpr = {0} AND Obra_cgpr = '{1}'", empresa, Replace(obra, "'", "''")))
                configParcelasRecebidas.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern as the received-installment delete, matching on the _cgpre columns of the
        ''' pre-financing table.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImobParcelasPreFin(empresa As Short, obra As String)
            Dim strSql As New StringBuilder
            Dim configParcelasPreFin As New ConfigGestaoFinImobParcelasPreFin
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImobParcelasPreFin")
                strSql.AppendLine(String.Format("WHERE Empresa_cgpre = {0} AND Obra_cgpre = '{1}'", empresa, Replace(obra, "'", "''")))
                configParcelasPreFin.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern, matching on the _cgcc columns of the account table. All rows for the
        ''' company and obra pair are removed.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImobCCorrente(empresa As Short, obra As String)
            Dim strSql As New StringBuilder
            Dim configCCorrente As New ConfigGestaoFinImobCCorrente
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImobCCorrente")
                strSql.AppendLine(String.Format("WHERE Empresa_cgcc = {0} AND Obra_cgcc = '{1}'", empresa, Replace(obra, "'", "''")))
                configCCorrente.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same pattern, matching on the _cgpos columns of the post-financing table.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImobParcelasPosFin(empresa As Short, obra As String)
            Dim strSql As New StringBuilder
            Dim configParcelasPosFin As New ConfigGestaoFinImobParcelasPosFin
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImobParcelasPosFin")
                strSql.AppendLine(String.Format("WHERE Empresa_cgpos = {0} AND Obra_cgpos = '{1}'", empresa, Replace(obra, "'", "''")))
                configParcelasPosFin.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes the header row itself. If child rows for the same key remain, they are not
        ''' touched here, which is why ExcluirConfiguracaoGestaoComissao clears them first.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImob(empresa As Short, obra As String)
            Dim strSql As New StringBuilder
            Dim configGestaoFinImob As New ConfigGestaoFinImob
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImob")
                strSql.AppendLine(String.Format("WHERE Empresa_cgfi = {0} AND Obra_cgfi = '{1}'", empresa, Replace(obra, "'", "''")))
                configGestaoFinImob.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

#Region "Configuração Envio de Email"

        ''' <summary>
        ''' Deletes an email configuration and its exception rows in one transaction. The exceptions
        ''' go first, then the header row with the same code.
        ''' </summary>
        Public Sub ExcluirConfiguracaoEnvioEmail(codigo As Long)
            Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

            Try
                transactionMgr.BeginTransaction()

                ExcluirConfigGestaoFinImobEmailExcecao(codigo)
                ExcluirConfigGestaoFinImobEmail(codigo)

                transactionMgr.CommitTransaction()
            Catch ex As Exception
                transactionMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Saves an email configuration and replaces its exception list. On update, every stored
        ''' exception for Num_cgfie is deleted before the header Alter. The supplied list is then
        ''' inserted in both cases, so an empty list leaves the configuration with no exceptions.
        ''' </summary>
        Public Sub GravarConfiguracaoEnvioEmail(configEmail As ConfigGestaoFinImobEmailInfo, vendasExcecao As List(Of ConfigGestaoFinImobEmailExcecaoInfo), novoRegistro As Boolean)
            Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

            Try

                transactionMgr.BeginTransaction()
                If novoRegistro Then
                    InserirConfigGestaoFinImobEmail(configEmail)
                Else
                    ExcluirConfigGestaoFinImobEmailExcecao(configEmail.Num_cgfie)
                    AlterarConfigGestaoFinImobEmail(configEmail)
                End If
                For Each vendaExcecao In vendasExcecao
                    ' Stamps each exception with the header's code. This changes the caller's
                    ' objects. The value used is whatever Num_cgfie holds after the Insert or
                    ' Alter call above.
                    vendaExcecao.NumConfig_cgfiee = configEmail.Num_cgfie
                    InserirConfigGestaoFinImobEmailExcecao(vendaExcecao)
                Next
                transactionMgr.CommitTransaction()
            Catch ex As Exception
                transactionMgr.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Private helpers reached only through GravarConfiguracaoEnvioEmail, so they always run
        ''' inside its transaction.
        ''' </summary>
        Private Sub InserirConfigGestaoFinImobEmail(configEmail As ConfigGestaoFinImobEmailInfo)
            Dim GerenciadorEmail As New ConfigGestaoFinImobEmail
            Try
                GerenciadorEmail.Insert(configEmail)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub AlterarConfigGestaoFinImobEmail(configEmail As ConfigGestaoFinImobEmailInfo)
            Dim GerenciadorEmail As New ConfigGestaoFinImobEmail
            Try
                GerenciadorEmail.Alter(configEmail)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub InserirConfigGestaoFinImobEmailExcecao(excecao As ConfigGestaoFinImobEmailExcecaoInfo)
            Dim gerConfiEmailExcecao As New ConfigGestaoFinImobEmailExcecao
            Try
                gerConfiEmailExcecao.Insert(excecao)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The Long code is formatted straight into the WHERE clause. No quoting is needed because
        ''' only digits and possibly a minus sign can appear.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImobEmail(codigo As Long)
            Dim strSql As New StringBuilder
            Dim configGestaoFinImobEmail As New ConfigGestaoFinImobEmail
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImobEmail")
                strSql.AppendLine(String.Format("WHERE Num_cgfie = {0} ", codigo))
                configGestaoFinImobEmail.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Removes every exception row pointing at the given email configuration. Zero matching
        ''' rows is not an error.
        ''' </summary>
        Public Sub ExcluirConfigGestaoFinImobEmailExcecao(codigoConfigEmail As Long)
            Dim strSql As New StringBuilder
            Dim configGestaoFinImobEmailExcecao As New ConfigGestaoFinImobEmailExcecao
            Try
                strSql.AppendLine("DELETE FROM ConfigGestaoFinImobEmailExcecao")
                strSql.AppendLine(String.Format("WHERE NumConfig_cgfiee = {0} ", codigoConfigEmail))
                configGestaoFinImobEmailExcecao.ExecuteSql(strSql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region


        ''' <summary>
        ''' Lists correction configurations for a set of company and obra pairs. The string is
        ''' passed to Fn_ListEmpObr with ',' as separator, after its single quotes are doubled.
        ''' Inner joins drop any configuration whose obra, company, sales model, billing parameter
        ''' or correction installment type has no match. The left joins keep rows with no frequency
        ''' or residual type, returning NULL in descr_tv and DescParcResidual.
        ''' </summary>
        Public Function ConsultarConfiguracoesFinancImob(empresasObras As String) As UAUADODB.Recordset
            Dim rst As UAUADODB.Recordset
            Dim strSql As New Text.StringBuilder
            Dim configGestao As New ConfigGestaoFinImob

            Try

                strSql.AppendLine(" SELECT Empresa_cgfi, Obra_cgfi, ModeloVenda_cgfi, NumPcb_cgfi, TipoCobranca_cgf, TipoCalculo_cgfi, ")
                strSql.AppendLine("    TipoParcelaCorrecao_cgfi, Obras.descr_obr, Empresas.Desc_emp, ModeloVenda.Descricao_Mven, ParametroCobranca.Descr_pcb,  Parcelas.Descricao_par, ")
                ' ObraSelecionada joins company and obra with a pipe. For example, empresa 1 and
                ' obra OB01 give 1|OB01. Parcelas is joined a second time as P2 so the residual
                ' type gets its own description.
                strSql.AppendLine("    CAST(Empresa_cgfi AS VARCHAR) + '|' + Obra_cgfi AS ObraSelecionada, Frequencia_cgfi, descr_tv, TipoParcelaResidual_cgfi, P2.Descricao_par as DescParcResidual, GeraCorrecaoAutomatica_cgfi ")
                strSql.AppendLine(" FROM   ConfigGestaoFinImob ")
                strSql.AppendLine(String.Format(" INNER JOIN Fn_ListEmpObr('{0}', ',') AS EmpObr", Replace(empresasObras, "'", "''")))
                strSql.AppendLine("    ON  ConfigGestaoFinImob.Empresa_cgfi = EmpObr.Empresa ")
                strSql.AppendLine("    AND ConfigGestaoFinImob.Obra_cgfi = EmpObr.obra ")
                strSql.AppendLine(" INNER JOIN Obras ")
                strSql.AppendLine("    ON  Obras.Empresa_obr = ConfigGestaoFinImob.Empresa_cgfi ")
                strSql.AppendLine("    AND Obras.cod_obr = ConfigGestaoFinImob.Obra_cgfi ")
                strSql.AppendLine(" INNER JOIN Empresas")
                strSql.AppendLine("    ON  Empresas.Codigo_emp = Obras.Empresa_obr ")
                strSql.AppendLine(" INNER JOIN ModeloVenda ")
                strSql.AppendLine("     ON  ModeloVenda.Num_Mven = ConfigGestaoFinImob.ModeloVenda_cgfi ")
                strSql.AppendLine("  INNER JOIN ParametroCobranca ")
                strSql.AppendLine("    ON  ParametroCobranca.Num_pcb = ConfigGestaoFinImob.NumPcb_cgfi ")
                strSql.AppendLine("    AND ParametroCobranca.Empresa_pcb = ConfigGestaoFinImob.Empresa_cgfi ")
                strSql.AppendLine("  INNER JOIN Parcelas ")
                strSql.AppendLine("    ON  Parcelas.Tipo_par = ConfigGestaoFinImob.TipoParcelaCorrecao_cgfi")
                strSql.AppendLine("  LEFT JOIN TipoVenc ")
                strSql.AppendLine("    ON TipoVenc.cod_tv = ConfigGestaoFinImob.Frequencia_cgfi ")
                strSql.AppendLine(" LEFT JOIN Parcelas AS P2 ")
                strSql.AppendLine("    ON P2.Tipo_par = ConfigGestaoFinImob.TipoParcelaResidual_cgfi ")

                rst = configGestao.LoadSqlRecordset(strSql.ToString)

            Catch ex As Exception
                Throw
            End Try

            ' Reached only when the load succeeded, because any exception above is rethrown before
            ' this line.
            Return rst

        End Function

        ''' <summary>
        ''' Checks for an existing header by primary key. Empresa is passed as text alongside obra,
        ''' and any loaded row counts as existing.
        ''' </summary>
        Public Function ConfiguracaoJaExisteParaEmpresaObra(empresa As Short, obra As String) As Boolean
            Dim configGestao As New ConfigGestaoFinImob
            Try
                configGestao.LoadByPrimaryKey(empresa.ToString, obra)
                Return (configGestao.RowCount > 0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks whether any email configuration is stored for the company and obra. The empty
        ''' Recordset created above is replaced by the loaded one, and the result depends only on
        ''' RecordCount.
        ''' </summary>
        Public Function ConfiguracaoDeEmailJaExisteParaEmpresaObra(empresa As Short, obra As String) As Boolean
            Dim configEmail As New ConfigGestaoFinImobEmail
            Dim strSql As New StringBuilder
            Dim rst As New UAUADODB.Recordset
            Try
                strSql.AppendLine(" SELECT * FROM ConfigGestaoFinImobEmail ")
                strSql.AppendLine(String.Format("  WHERE Empresa_cgfie =  {0}  AND Obra_cgfie = '{1}' ", empresa, Replace(obra, "'", "''")))
                rst = configEmail.LoadSqlRecordset(strSql.ToString)

                Return rst.RecordCount > 0
            Catch ex As Exception
                Throw

            End Try


        End Function


        ''' <summary>
        ''' Returns the accounts linked to a correction configuration. Each row joins to CCorrente
        ''' on bank number, account and company, and to Bancos for the bank name. Accounts with no
        ''' match in either table are left out.
        ''' </summary>
        Public Function ConsultarContasDaConfiguracaoDeCorrecao(empresa As Short, obra As String) As UAUADODB.Recordset
            Dim rst As UAUADODB.Recordset
            Dim configCCorrente = New ConfigGestaoFinImobCCorrente
            Dim strSql As New StringBuilder

            Try
                strSql.AppendLine(" SELECT CCorrente.Empresa_banco, Obra_cgcc, CCorrente.Numero_banco, CCorrente.Conta_banco,  CCorrente.Descri_banco, ")
                strSql.AppendLine("     CCorrente.Tipo_banco, CCorrente.Agencia_banco, CCorrente.AtInat_banco, CCorrente.Tipo_banco, Bancos.Nome_banco, ")
                ' The CASE labels types 1 to 3 explicitly. Any other Tipo_banco, including NULL,
                ' falls to '4 - Conta controle'; for example, 2 gives '2 - Conta aplicação' and 7
                ' gives '4 - Conta controle'.
                strSql.AppendLine("    CASE Tipo_banco  WHEN 1 THEN '1 - Conta corrente' WHEN 2 THEN '2 - Conta aplicação' WHEN 3 THEN '3 - Conta empréstimo' ELSE '4 - Conta controle' END AS Tipo")
                strSql.AppendLine(" FROM ConfigGestaoFinImobCCorrente  ")
                strSql.AppendLine(" INNER JOIN CCorrente  ")
                strSql.AppendLine("    ON  CCorrente.Numero_banco = ConfigGestaoFinImobCCorrente.Banco_cgcc  ")
                strSql.AppendLine("    AND CCorrente.Conta_banco = ConfigGestaoFinImobCCorrente.Conta_cgcc  ")
                strSql.AppendLine("    AND CCorrente.Empresa_banco = ConfigGestaoFinImobCCorrente.Empresa_cgcc  ")
                strSql.AppendLine(" INNER JOIN Bancos ")
                strSql.AppendLine("   ON  Bancos.Numero_banco = CCorrente.Numero_banco  ")
                strSql.AppendLine(String.Format(" WHERE Empresa_cgcc = {0} AND Obra_cgcc = '{1}' ", empresa, Replace(obra, "'", "''")))

                rst = configCCorrente.LoadSqlRecordset(strSql.ToString)

            Catch ex As Exception
                Throw
            End Try

            Return rst
        End Function

        ''' <summary>
        ''' Returns the received installment types configured for a company and obra, with the
        ''' Parcelas description for each. Rows whose Tipo_cgpr has no match in Parcelas are dropped
        ''' by the inner join. Columns are aliased to Empresa and Obra for the caller.
        ''' </summary>
        Public Function ConsultarParcelaRecebidaDaConfiguracaoDeCorrecao(empresa As Short, obra As String) As UAUADODB.Recordset
            Dim rst As UAUADODB.Recordset
            Dim configCCorrente = New ConfigGestaoFinImobParcelasRecebidas
            Dim strSql As New StringBuilder

            Try
                strSql.AppendLine("SELECT Empresa_cgpr AS Empresa, Obra_cgpr AS Obra, Parcelas.Tipo_par, Parcelas.Descricao_par ")
                strSql.AppendLine("FROM ConfigGestaoFinImobParcelasRecebidas ")
                strSql.AppendLine("INNER JOIN Parcelas ")
                strSql.AppendLine("    ON  Parcelas.Tipo_par = ConfigGestaoFinImobParcelasRecebidas.Tipo_cgpr")
                strSql.AppendLine(String.Format("WHERE Empresa_cgpr = {0} AND Obra_cgpr = '{1}'", empresa, Replace(obra, "'", "''")))

                rst = configCCorrente.LoadSqlRecordset(strSql.ToString)

            Catch ex As Exception
                Throw
            End Try

            Return rst
        End Function

    End Class
End Namespace
