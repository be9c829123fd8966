' Builds and runs SQL Server statements for two things: a work table of sale installments and a
' companion database whose name is the given base name plus "Calc". The table methods send their
' SQL text through a ReceberRecebidaParcelas repository, using ExecuteSql for DDL and
' loadDefaultView for queries. CriarBancoDeDados instead runs its statements directly on an ADO
' connection supplied by the caller. Database and table names are bracket-quoted with ] doubled,
' and quotes inside string literals are doubled, before the names are spliced into SQL. Only table
' creation runs inside the thread's TransactionMgr transaction, and Dispose holds nothing to
' release.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace Gerenciadores

    ''' <summary>
    ''' Classe com a finalidade de manipular e gerenciar os dados das tabelas auxiliares
    ''' ao processamento de parcelas.
    ''' </summary>
    <ComClass()>
    Public Class GerTabelasParcelas
        Implements IDisposable

        ''' Construtor da classe.
        ''' Sem parâmetros.
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Cria a tabela RECEBER_RECEBIDA_PARCELAS e um índice nas colunas
        ''' NumVend_prc, Obra_Prc, Empresa_prc.
        ''' </summary>
        ''' <param name="NomeTabela">
        ''' Nome da tabela. Exemplo: Drop_RECEBER_RECEBIDA_PARCELAS
        ''' &lt;para&gt;&lt;b&gt;String(255)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        ''' <param name="GeraChavePrimaria">
        ''' Indica se deve ser gerada uma chave primária com o campo Num_rrc.
        ''' &lt;para&gt;&lt;b&gt;Boolean&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        ''' <param name="NomeBD">
        ''' Nome do banco de dados da Tabela.
        ''' &lt;para&gt;&lt;b&gt;String(30)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        Public Sub CriarTabelaReceberRecebidaParcelas(ByVal NomeTabela As String, ByVal GeraChavePrimaria As Boolean, ByVal NomeBD As String)

            ' The CREATE TABLE and, if requested, the ALTER TABLE are collected in this one
            ' builder. They are sent to the server together as a single ExecuteSql batch.
            Dim sb As New StringBuilder
            Dim repReceberRecebidaParcelas As New ReceberRecebidaParcelas

            ' Begin, commit and rollback are all paired on this thread-level manager. If either
            ' the table batch or the index statement throws, the work is rolled back and the
            ' exception is rethrown.
            Dim sessao As TransactionMgr = TransactionMgr.ThreadTransactionMgr

            Try
                sessao.BeginTransaction()


                ' Cria a tabela
                sb.AppendFormat("CREATE TABLE {0}.{1}.{2}( ", DelimitaNome(NomeBD), _
                                    "dbo", DelimitaNome(NomeTabela))
                ' Num_rrc is an identity column that starts at 1 and grows by 1. It is the only
                ' column the optional primary key is built on, so inserts must not supply it.
                sb.AppendLine("Num_rrc Bigint IDENTITY(1,1)   NOT NULL, ")
                ' Empresa_prc, Obra_Prc and NumVend_prc are NOT NULL and form the nonclustered
                ' index created below. Inserts must also supply Cliente_Prc, NomeCliente_ven,
                ' Calculado_ven, CorrecaoAtrasoPerson_ven, FechouVenda_prc, DataCadastro_prc and
                ' DataVisao_prc, since none of them has a default.
                sb.AppendLine("Empresa_prc Smallint  NOT NULL, ")
                sb.AppendLine("Obra_Prc Varchar(20)  NOT NULL, ")
                sb.AppendLine("NumVend_prc Int  NOT NULL, ")
                sb.AppendLine("ValorCorrecao_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorCorrecaoAtr_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorJurosParc_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorMulta_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorJuros_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorAcres_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorDesconto_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("VlrDescAdiant_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValDescontoCusta_prc Numeric(18,6)  NULL, ")
                sb.AppendLine("ValDescontoImposto_prc Numeric(18,6)  NULL, ")
                sb.AppendLine("VlCorrecaoEmb_prcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorResiduo_Prc Numeric(18,6)  NULL, ")
                sb.AppendLine("Valor_PrcVenda Numeric(18,6)  NULL, ")
                sb.AppendLine("Tipo_Prc Varchar(3)  NULL, ")
                sb.AppendLine("NumParc_prc Int  NULL, ")
                sb.AppendLine("NumParcGer_prc Int  NULL, ")
                sb.AppendLine("IdxReaj_Prc Varchar(5)  NULL, ")
                sb.AppendLine("Multa_ven Numeric(18,6)  NULL, ")
                sb.AppendLine("MultaFracionada_ven Bit  NULL, ")
                sb.AppendLine("Juros_ven Numeric(18,15)  NULL, ")
                sb.AppendLine("ComoParc_Prc Varchar(5)  NULL, ")
                sb.AppendLine("TotParc_Prc Smallint  NULL, ")
                sb.AppendLine("ValorTaxaBol_Prc Numeric(18,6)  NULL, ")
                sb.AppendLine("JurosParc_Prc Numeric(18,15)  NULL, ")
                sb.AppendLine("AmortParc_Prc Tinyint  NULL, ")
                sb.AppendLine("GrupoIdx_Prc Smallint  NULL, ")
                sb.AppendLine("Data_Prc DateTime  NULL, ")
                sb.AppendLine("DataCad_ven DateTime  NULL, ")
                sb.AppendLine("Data_ven DateTime  NULL, ")
                sb.AppendLine("DataCancel_ven DateTime  NULL, ")
                sb.AppendLine("DataCessao_ven DateTime  NULL, ")
                sb.AppendLine("DtIdxParc_Prc DateTime  NULL, ")
                sb.AppendLine("DtJurParc_Prc DateTime  NULL, ")
                sb.AppendLine("DataPror_prc DateTime  NULL, ")
                sb.AppendLine("DtParc_Prc DateTime  NULL, ")
                sb.AppendLine("BegEndParc_Prc Tinyint  NULL, ")
                sb.AppendLine("CobrarMulta_prc Tinyint  NULL, ")
                sb.AppendLine("CobrarCorrecao_prc Tinyint  NULL, ")
                sb.AppendLine("CobrarJurosAtr_prc Tinyint  NULL, ")
                sb.AppendLine("ValPrincipalReal_PrcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("ValJurosReal_PrcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("Cliente_Prc Int  NOT NULL, ")
                sb.AppendLine("NomeCliente_ven Varchar(150)  NOT NULL, ")
                sb.AppendLine("Calculado_ven Tinyint  NOT NULL, ")
                sb.AppendLine("TIPO_ven Tinyint  NULL, ")
                sb.AppendLine("Cap_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapCorrecaoAtr_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapJuros_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapCorrecao_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapMulta_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapJurosAtr_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapAcrescimo_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapDesconto_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapDescontoAntec_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CapTaxaBol_prc Varchar(30)  NULL, ")
                sb.AppendLine("CapDescontoCusta_prc Varchar(30)  NULL, ")
                sb.AppendLine("ObraFiscal_Ven Varchar(5)  NULL, ")
                sb.AppendLine("ValorTot_Ven Numeric(18,6)  NULL, ")
                sb.AppendLine("VlrVendLiq_Ven Numeric(18,2)  NULL, ")
                sb.AppendLine("ValorDeposito_Venda Numeric(18,2)  NULL, ")
                sb.AppendLine("AntecipaJurosLinear_ven Bit  NULL, ")
                sb.AppendLine("PeriodoMesReajuste_ven Smallint  NULL, ")
                sb.AppendLine("ZerarCorrecaoNegativa_ven Bit  NULL, ")
                sb.AppendLine("JuroAtrasoMensal_ven Bit  NULL, ")
                sb.AppendLine("CapRepasse_Prc Varchar(30)  NULL, ")
                sb.AppendLine("CorrecaoCrescente_ven Bit  NULL, ")
                sb.AppendLine("Data_Dep DateTime  NULL, ")
                sb.AppendLine("SPEDPisCofins_ven Bit  NULL, ")
                sb.AppendLine("ValProvisaoCurto_Ven Numeric(18,6)  NULL, ")
                sb.AppendLine("ValProvisaoLongo_Ven Numeric(18,6)  NULL, ")
                sb.AppendLine("CorrecaoAtrasoPerson_ven Bit  NOT NULL, ")
                sb.AppendLine("VlrPrincipal_PrcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("PorcSegJuros_prc Numeric(18,15)  NULL, ")
                sb.AppendLine("DataSegJuros_prc DateTime  NULL, ")
                sb.AppendLine("CarenciaAtraso_prc Smallint  NULL, ")
                sb.AppendLine("CarenciaAtrasoCorrecao_prc Smallint  NULL, ")
                sb.AppendLine("CobrarJurosProRata_prc Smallint  NULL, ")
                sb.AppendLine("CobrarJurosProRataPrimeiroMes_prc Bit  NULL, ")
                sb.AppendLine("StatusVenda_ven Tinyint  NULL, ")
                sb.AppendLine("JurosAnual_ven Tinyint  NULL, ")
                sb.AppendLine("PeriodoMesJuros_ven Smallint  NULL, ")
                sb.AppendLine("ParcelaReceberExcluidaVendaCancelada_prc Tinyint  NULL, ")
                sb.AppendLine("VlrDistDescAntecipAVP Numeric(18,6)  NULL, ")
                sb.AppendLine("DataProrrogacao_Prc DateTime  NULL, ")
                sb.AppendLine("NumCtp_Prc Int  NULL, ")
                sb.AppendLine("DataCad_Prc DateTime  NULL, ")
                sb.AppendLine("DataIniPeriodoAluguel_Prc DateTime  NULL, ")
                sb.AppendLine("FechouVenda_prc integer NOT NULL, ")
                sb.AppendLine("DataCadastro_prc DateTime NOT NULL, ")
                sb.AppendLine("DataVisao_prc DateTime NOT NULL, ")
                sb.AppendLine("ValorDescontoCondicional_PrcVenda Numeric(18,2)  NULL, ")
                sb.AppendLine("CapDescontoCondicional_Prc Varchar(30)  NULL, ")
                ' This is the last column, so it has no trailing comma. A column appended after it
                ' needs a comma added here.
                sb.AppendLine("RecebimentoOperacional Numeric(18,2)  NULL ")
                ' The semicolon ends the CREATE TABLE so the ALTER TABLE can follow in the same
                ' batch.
                sb.AppendLine("); ")

                ' Gera a primary key
                If GeraChavePrimaria Then
                    ' The constraint name is "PK_" followed by the table name, quoted afterwards.
                    ' For example, NomeTabela "Tmp" gives [PK_Tmp].
                    sb.AppendFormat("ALTER TABLE {0}.{1}.{2} ADD CONSTRAINT ", _
                                  DelimitaNome(NomeBD), "dbo", DelimitaNome(NomeTabela))
                    sb.AppendFormat("{0} PRIMARY KEY (Num_rrc) ", _
                                    DelimitaNome("PK_" & NomeTabela))
                End If

                ' The text is sent as adCmdText with no parameters, so every value must already be
                ' embedded and quoted in the string.
                repReceberRecebidaParcelas.ExecuteSql(sb.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                ' The index is a separate statement that runs after the table batch has executed.
                ' A fresh builder keeps the earlier DDL from being resent.
                sb = New StringBuilder
                ' Placeholder {3} is the index name "Idx" plus the table name, and the schema is
                ' the literal dbo. For example, NomeBD "Base" and NomeTabela "Tmp" give CREATE
                ' NONCLUSTERED INDEX [IdxTmp] ON [Base].dbo.[Tmp].
                sb.AppendFormat("CREATE NONCLUSTERED INDEX {3} ON {0}.{1}.{2}( ", _
                                DelimitaNome(NomeBD), "dbo", DelimitaNome(NomeTabela), DelimitaNome("Idx" & NomeTabela))
                ' NumVend_prc leads the key, so lookups that filter on the sale number, then the
                ' obra, then the company can seek this index.
                sb.AppendLine("[NumVend_prc] ASC, ")
                sb.AppendLine("[Obra_Prc] ASC, ")
                sb.AppendLine("[Empresa_prc] ASC ")
                sb.AppendLine(") ")
                sb.AppendLine("WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, SORT_IN_TEMPDB = OFF, DROP_EXISTING = OFF, ONLINE = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY] ")

                repReceberRecebidaParcelas.ExecuteSql(sb.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                sessao.CommitTransaction()
            Catch ex As Exception
                ' Rolling back before Throw undoes the table if the index statement failed. Throw
                ' without an argument keeps the original stack trace.
                sessao.RollbackTransaction()
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Exclui a tabela de parcelas dos parcelados.
        ''' </summary>
        ''' <param name="NomeTabela">
        ''' Nome da tabela.
        ''' &lt;para&gt;&lt;b&gt;String(255)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        ''' <param name="NomeBD">
        ''' Nome da base de dados.
        ''' &lt;para&gt;&lt;b&gt;String(30)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        Public Sub ExcluirTabelaReceberRecebidaParcelas(ByVal NomeTabela As String, ByVal NomeBD As String)

            ' The drop runs outside any TransactionMgr transaction, so it takes effect as soon as
            ' ExecuteSql returns.
            Dim sb As New StringBuilder
            Dim repReceberRecebidaParcelas As New ReceberRecebidaParcelas

            Try
                ' Script para excluir tabela
                sb.AppendFormat("DROP TABLE {0}.{1}.{2}", _
                                DelimitaNome(NomeBD), "dbo", DelimitaNome(NomeTabela))

                ' There is no existence check, so SQL Server raises an error for a missing table
                ' and that error reaches the caller. ExisteTabela can be called first to avoid
                ' this.
                repReceberRecebidaParcelas.ExecuteSql(sb.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                ' The exception is rethrown unchanged, so the catch block adds no handling.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Verifica se tabela existe.
        ''' </summary>
        ''' <param name="NomeTabela">
        ''' Nome da tabela.
        ''' &lt;para&gt;&lt;b&gt;String(255)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        ''' <param name="NomeBD">
        ''' Nome da base de dados.
        ''' &lt;para&gt;&lt;b&gt;String(30)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        ''' <returns>
        ''' True:Tabela existe
        ''' False:Tabela não existe
        ''' &lt;para&gt;&lt;b&gt;Boolean&lt;/b&gt;&lt;/para&gt;
        ''' </returns>
        Public Function ExisteTabela(ByVal NomeTabela As String, ByVal NomeBD As String) As Boolean

            Dim sb As New StringBuilder
            Dim repReceberRecebidaParcelas As New ReceberRecebidaParcelas

            Try
                ' Script para verificar a existência da tabela.
                sb.AppendLine("SELECT * ")
                ' The lookup uses the INFORMATION_SCHEMA.TABLES view of the named database, so it
                ' checks a different database than the connection's current one.
                sb.AppendFormat("FROM {0}.INFORMATION_SCHEMA.TABLES ", DelimitaNome(NomeBD))
                ' The table name is compared as a string literal, not a delimited identifier, so
                ' it must be passed without brackets. Quotes are doubled, so O'X becomes 'O''X'.
                sb.AppendFormat("WHERE TABLE_SCHEMA = '{0}' AND TABLE_NAME = '{1}' ", _
                                "dbo", Replace(NomeTabela, "'", "''"))

                repReceberRecebidaParcelas.loadDefaultView(sb.ToString())

                ' Zero rows means the table is absent in schema dbo. Any returned row counts as
                ' present.
                If repReceberRecebidaParcelas.RowCount = 0 Then
                    Return False
                End If

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se o banco de dados existe
        ''' </summary>
        ''' <param name="NomeBDUAU">
        ''' Nome da base de dados.
        ''' &lt;para&gt;&lt;b&gt;String(30)&lt;/b&gt;&lt;/para&gt;
        ''' </param>
        ''' <returns>O nome da base de dados utilizada no Sql
        ''' &lt;para&gt;&lt;b&gt;ResultadoExecucao&lt;/b&gt;&lt;/para&gt;
        ''' </returns>
        Public Function ExisteBanco(ByVal NomeBDUAU As String) As Comp.ResultadoExecucao

            Dim sb As New StringBuilder
            Dim repReceberRecebidaParcelas As New ReceberRecebidaParcelas
            ' The result object carries both the outcome in Sucesso and the quoted database name
            ' in Mensagem.
            Dim retorno As New Comp.ResultadoExecucao

            Try

                ' Mensagem is filled before the query, so the caller gets the name even when
                ' Sucesso is False. For example, NomeBDUAU "Base" gives "[BaseCalc]".
                retorno.Mensagem = DelimitaNome(MontaNomeBancoDados(NomeBDUAU))

                'Script para verificar a existência do banco de dados.
                sb.AppendLine("SELECT *")
                sb.AppendLine(String.Format("FROM {0}.INFORMATION_SCHEMA.TABLES", DelimitaNome(MontaNomeBancoDados(NomeBDUAU))))

                ' Existence is tested by whether this query runs at all, and the rows returned are
                ' ignored. A database with no tables still yields Sucesso True.
                repReceberRecebidaParcelas.loadDefaultView(sb.ToString())

                retorno.Sucesso = True

                Return retorno

            Catch ex As Exception
                ' Any exception sets Sucesso to False and is swallowed, including connection or
                ' permission errors, not only a missing database.
                retorno.Sucesso = False
                Return retorno
            End Try
        End Function

        ''' <summary>
        ''' Cria um banco de dados
        ''' </summary>
        ''' <param name="Conexao">Conexão com o banco de dados.</param>
        ''' <param name="usuarioSql">Usuário do SQLServer.
        '''<b>String(20)</b></param>
        ''' <param name="NomeBDUAU">Nome da  base de dados</param>
        Public Function CriarBancoDeDados(ByVal Conexao As UAUADODB.Connection,
                                            ByVal usuarioSql As String,
                                            ByVal NomeBDUAU As String) As Boolean

            Dim sb As New StringBuilder
            Dim rst As UAUADODB.Recordset = Nothing

            Dim path As String = ""

            ' nomeBD already carries the Calc suffix, so it matches the name that ExisteBanco
            ' checks.
            Dim nomeBD As String = MontaNomeBancoDados(NomeBDUAU)

            Try

                ' Obter o path do SQL
                rst = Conexao.Execute("SELECT TOP 1 FILENAME FROM master.dbo.sysfiles", , -1)

                ' If master returns no row, nothing is created, yet the function still returns
                ' True.
                If Not rst.EOF Then

                    ' The path is cut by its last 10 characters. For example, "C:\Data\master.mdf"
                    ' drops "master.mdf" to leave "C:\Data\", and the data file becomes
                    ' "C:\Data\BaseCalc_Data.mdf". A path shorter than 10 characters makes
                    ' Substring throw.
                    path = CStr(rst.Fields("FILENAME").Value)

                    ' Switching to master first makes sure CREATE DATABASE is not issued from
                    ' inside another user database.
                    sb.AppendLine("USE [master]")

                    Conexao.Execute(sb.ToString, , -1)

                    sb.Clear()

                    ' ] is doubled for the bracketed identifier, while the file names and logical
                    ' names below double single quotes because they are N'' literals.
                    sb.AppendFormat("CREATE DATABASE [{0}] ON  PRIMARY ", nomeBD.Replace("]", "]]"))
                    sb.AppendLine("")
                    sb.AppendFormat("( NAME = N'{1}_Data', FILENAME = N'{0}' ) ",
                                     String.Concat(path.Substring(0, (path.Length - 10)), nomeBD, "_Data.mdf").Replace("'", "''"),
                                     nomeBD.Replace("'", "''"))


                    sb.AppendLine("")
                    sb.AppendLine("LOG ON ")
                    ' The collation is case-insensitive and accent-insensitive, so text
                    ' comparisons in the new database ignore both case and accents.
                    sb.AppendFormat("( NAME = N'{1}_Log', FILENAME = N'{0}' ) COLLATE SQL_Latin1_General_CP1_CI_AI",
                                        String.Concat(path.Substring(0, (path.Length - 10)),
                                          nomeBD, "_Log.ldf").Replace("'", "''"),
                                         nomeBD.Replace("'", "''"))

                    Conexao.Execute(sb.ToString, , -1)

                    sb.Clear()

                    ' Coloca o banco de dados criado como ativo
                    sb.AppendFormat(" USE [{0}] ", nomeBD.Replace("]", "]]"))
                    ' After this line the caller's connection stays pointed at the new database,
                    ' and later statements on it run there.
                    Conexao.Execute(sb.ToString, , -1)
                    sb.Clear()

                    'Seta o usuário como dono do banco
                    ' A blank usuarioSql falls back to usruau, the default SQL user.
                    sb.AppendFormat("sp_adduser '{0}','{0}','db_owner'", If(String.IsNullOrWhiteSpace(usuarioSql), "usruau", usuarioSql).Replace("'", "''"))
                    ' sp_adduser receives the same value as both login and database user name, and
                    ' grants the db_owner role. This requires a server login with that name to
                    ' already exist.
                    Conexao.Execute(sb.ToString, , -1)

                End If

                ' Success and the no-row case both return True, while errors are rethrown, so the
                ' function never returns False.
                Return True

            Catch ex As Exception
                Throw
            Finally
                ' The recordset from the sysfiles query is closed whether creation succeeded or
                ' threw.
                If rst IsNot Nothing Then
                    rst.Close()
                End If
            End Try

        End Function

        ''' <summary>
        ''' Both ExisteBanco and CriarBancoDeDados derive the database name here, so they address
        ''' the same database. For example, "Base" gives "BaseCalc".
        ''' </summary>
        Private Function MontaNomeBancoDados(ByVal nomeBDUau As String) As String
            Return nomeBDUau & "Calc"
        End Function

        ''' <summary>
        ''' Null or empty input is returned as is. A name that is already correctly bracketed is
        ''' kept, and anything else is wrapped with each ] doubled. For example, "a]b" becomes
        ''' "[a]]b]".
        ''' </summary>
        Private Function DelimitaNome(ByVal nome As String) As String
            If String.IsNullOrEmpty(nome) Then Return nome
            If nome.Length >= 2 AndAlso nome.StartsWith("[") AndAlso nome.EndsWith("]") Then
                Dim interno As String = nome.Substring(1, nome.Length - 2)
                ' Removing escaped "]]" pairs leaves only lone brackets. Any lone ] means the
                ' input was not a valid quoted identifier, so "[a]b]" is re-quoted as "[[a]]b]]]".
                If Not interno.Replace("]]", "").Contains("]") Then Return nome
            End If
            Return "[" & nome.Replace("]", "]]") & "]"
        End Function

#Region " IDisposable Support "

        ''' <summary>
        ''' The flag is set on the first Dispose call. The disposing branch is empty, so the flag
        ''' only records that Dispose ran.
        ''' </summary>
        Private disposedValue As Boolean ' To detect redundant calls

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then

            End If
            Me.disposedValue = True
        End Sub


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code. Put clean-up code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
        End Sub

#End Region

    End Class

End Namespace
