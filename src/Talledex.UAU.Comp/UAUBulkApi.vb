Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL
Imports System.Data

''' <summary>
''' Essa classe gera um DataTable Vazio a partir da tabela
''' para usar no Bulk Insert de sql server.
''' 
''' -> integração com o método BulkInsertByListInfo
''' 
''' Criando uma DataTable para realizar BulkInsert
''' 
''' 1 - A partir do schema de uma Tabela:
''' Dim DtTabela As DataTable = UAUBulkApi.GetDataTableSchema("TABELA")
''' 
''' 2 - Preenchendo a partir de um Recordset:
'''     PreencherDatatable(DtTabela, DadosOrigem)
'''         
''' 3 - Preenchendo a Datatable a partir de um INSERT:        
'''     PreencherDatatable(dtTable, "INSERT INTO TABELA (COLUNA1, COLUNA2) VALUES (1, 'A')")
''' </summary>
<ComClass()>
Partial Public Class UAUBulkApi
    Implements IDisposable


#Region "Atributos"

    ''' <summary>
    ''' Schema queries run on this ADODB connection. It is opened on first use and then kept for
    ''' every later call on this instance.
    ''' </summary>
    Dim con As UAUADODB.Connection
    ''' <summary>
    ''' When not empty, this name prefixes the INFORMATION_SCHEMA query and the bulk
    ''' destination, as "Db.INFORMATION_SCHEMA" and "Db.dbo.Table".
    ''' </summary>
    Private dataBase As String
    Private disposedValue As Boolean

#End Region

#Region "Métodos Públicos"
    ''' <summary>
    ''' Construtor para instancia de BulkApi para agir tanto no banco de dados da empresa
    ''' tanto em Banco de Configuração ou quaisquer outros Bancos de Dados.
    ''' </summary>
    ''' <param name="NomeDataBase"></param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal NomeDataBase As String = "")
        Me.dataBase = NomeDataBase
        ' Off by default, so a failed load of several rows is only logged and is not split to
        ' find the rows that fail.
        DetalhamentoErros = False
    End Sub

    ''' <summary>
    ''' Una estática que retorna o HEADER/SCHEMA de uma DataTable pela tabela, construído com
    ''' o DataType correto.
    ''' </summary>
    ''' <param name="TableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataTableSchema(ByVal TableName As String,
                                                     Optional ByVal NomeDataBase As String = "",
                                                     Optional ByVal conexao As UAUADODB.Connection = Nothing) As System.Data.DataTable

        Dim bulk As New UAUBulkApi(NomeDataBase)
        ' Passing a connection reuses it for the schema read instead of opening a new one.
        If conexao IsNot Nothing Then
            bulk.con = conexao
        End If

        Try
            Return bulk.GerarDatatablePorTabela(TableName)
        Finally
            If conexao Is Nothing AndAlso bulk.con IsNot Nothing Then bulk.con.Close()
        End Try
    End Function

#End Region

#Region "Métodos Privados"


    ''' <summary>
    ''' Maps the DATA_TYPE names from INFORMATION_SCHEMA to column types. Any type not listed
    ''' throws, so a table holding such a column gets no schema.
    ''' </summary>
    Private Function SqlDbTypeToSystemType(ByVal TipoSqlDb As String) As Type
        Select Case TipoSqlDb
            Case "varbinary", "binary"
                Return GetType(Byte())
            Case "tinyint"
                Return GetType(Byte)
            Case "varchar", "char", "nvarchar", "nchar", "text", "ntext"
                Return GetType(String)
            Case "bit"
                Return GetType(Boolean)
            Case "datetime", "datetime2"
                Return GetType(DateTime)
            Case "date"
                Return GetType(DateTime)
            Case "datetimeoffset", "DateTimeOffset"
                Return GetType(DateTimeOffset)
            Case "smallmoney", "money", "numeric", "decimal"
                Return GetType(Decimal)
            Case "real"
                Return GetType(Single)
            Case "float"
                Return GetType(Double)
            Case "int"
                Return GetType(Integer)
            Case "smallint"
                Return GetType(Short)
            Case "bigint"
                Return GetType(Long)
            Case Else
                Throw New Exception("UAUBulkApi - Tipo não mapeado.")
        End Select
    End Function
#End Region


End Class


Partial Public Class UAUBulkApi

    ''' <summary>
    ''' Gera um datatable sem dados a partir de uma tabela especificada.
    ''' </summary>
    ''' <param name="nomeTabela"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GerarDatatablePorTabela(ByVal nomeTabela As String) As System.Data.DataTable
        ' Columns are added in ORDINAL_POSITION order, identity columns included. SqlBulkCopy
        ' with no column mappings pairs columns by position, so this order must match the
        ' table.
        Try
            Dim DT As New DataTable
            Dim strSQL As New Text.StringBuilder
            Dim Recordset As New UAUADODB.Recordset
            Dim Tipo As Type = Nothing
            ' A fixed culture makes the table's string comparisons independent of the
            ' machine's culture.
            DT.Locale = New System.Globalization.CultureInfo("en-US")


            ' A name containing "#" is treated as a temporary table. Its metadata is read from
            ' tempdb, and the database prefix is not used.
            If nomeTabela.IndexOf("#") > -1 Then
                strSQL.AppendLine("SELECT COLUMNPROPERTY(object_id(TABLE_NAME), COLUMN_NAME, 'IsIdentity') AS COLUMN_INCREMENT, COLUMN_NAME, DATA_TYPE, IS_NULLABLE, CHARACTER_MAXIMUM_LENGTH FROM tempdb.INFORMATION_SCHEMA.[COLUMNS] ")
                ' Doubling single quotes keeps the name inside the literal, e.g. O'X becomes
                ' 'O''X'.
                strSQL.AppendFormat("WHERE TABLE_NAME = OBJECT_NAME(OBJECT_ID('tempdb..{0}'), DB_ID('tempdb')) ORDER BY ORDINAL_POSITION ", nomeTabela.Replace("'", "''"))
            Else
                strSQL.AppendFormat("SELECT COLUMNPROPERTY(object_id(TABLE_NAME), COLUMN_NAME, 'IsIdentity') AS COLUMN_INCREMENT, COLUMN_NAME, DATA_TYPE, IS_NULLABLE, CHARACTER_MAXIMUM_LENGTH FROM {0}INFORMATION_SCHEMA.[COLUMNS] ", IIf(Me.dataBase <> "", Me.dataBase & ".", ""))
                strSQL.AppendFormat("WHERE TABLE_NAME = '{0}' ORDER BY ORDINAL_POSITION ", nomeTabela.Replace("'", "''"))
            End If

            ' The connection is opened once and reused by later calls on the same instance.
            If con Is Nothing Then
                con = UAUADODBUtil.OPENSqlConnection(New UAUADODB.Connection, True, True)
            End If

            ' Only one thread at a time executes on the shared connection.
            SyncLock con
                Recordset = con.Execute(strSQL.ToString)
            End SyncLock

            If Not Recordset.EOF Then Recordset.MoveFirst()
            While Not Recordset.EOF

                ' IsIdentity is 1 for an identity column, 0 otherwise, and NULL when the
                ' lookup gets no answer. NULL and 0 are both treated as ordinary columns.
                If IsDBNull(Recordset.Fields("COLUMN_INCREMENT").Value) OrElse Recordset.Fields("COLUMN_INCREMENT").Value = 0 Then
                    Tipo = SqlDbTypeToSystemType(Recordset.Fields("DATA_TYPE").Value)
                    DT.Columns.Add(Recordset.Fields("COLUMN_NAME").Value, Tipo)

                    ' IS_NULLABLE holds "YES" or "NO"; only "NO" forbids DBNull.
                    If Recordset.Fields("IS_NULLABLE").Value = "NO" Then
                        DT.Columns.Item(Recordset.Fields("COLUMN_NAME").Value).AllowDBNull = False
                    Else
                        DT.Columns.Item(Recordset.Fields("COLUMN_NAME").Value).AllowDBNull = True
                    End If
                    If Tipo.Equals(GetType(String)) Then
                        ' For varchar(max) and similar types the length is -1, which
                        ' DataColumn treats as no limit.
                        DT.Columns.Item(Recordset.Fields("COLUMN_NAME").Value).MaxLength = Recordset.Fields("CHARACTER_MAXIMUM_LENGTH").Value
                    End If
                Else
                    ' An identity column stays in place so positions line up. It generates its
                    ' own values, and no nullability or length is set on it.
                    Tipo = SqlDbTypeToSystemType(Recordset.Fields("DATA_TYPE").Value)
                    DT.Columns.Add(Recordset.Fields("COLUMN_NAME").Value, Tipo)
                    DT.Columns.Item(Recordset.Fields("COLUMN_NAME").Value).AutoIncrement = True
                End If
                Recordset.MoveNext()
            End While

            Return DT
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Insert em uma Datatable que provem de um Recordset 
    ''' </summary>
    ''' <param name="dtTabela"></param>
    ''' <param name="dados"></param>
    ''' <remarks></remarks>
    Public Sub PreencherDatatable(ByRef dtTabela As System.Data.DataTable, ByVal dados As UAUADODB.Recordset)
        ' Adds one row. Each column's value is looked up in the record set by the column's
        ' name, so a missing field raises an error.
        Try

            Dim cont As Integer = 0
            Dim Linha As DataRow = dtTabela.NewRow()
            dados.MoveFirst()

            For cont = 0 To dtTabela.Columns.Count - 1
                Linha(dtTabela.Columns(cont).ColumnName) = dados.Fields.Item(dtTabela.Columns(cont).ColumnName).Value
            Next

            dtTabela.Rows.Add(Linha)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insert em uma Datatable que provem de um INFO 
    ''' </summary>
    ''' <param name="dtTabela"></param>
    ''' <param name="dados"></param>
    ''' <remarks></remarks>
    Public Sub PreencherDatatable(ByRef dtTabela As System.Data.DataTable, ByVal dados As Info)
        ' Adds one row, taking each value from GetValueColumn by the column's name.
        Try

            Dim cont As Integer = 0
            Dim Linha As DataRow = dtTabela.NewRow()
            For cont = 0 To dtTabela.Columns.Count - 1
                Linha(dtTabela.Columns(cont).ColumnName) = dados.GetValueColumn(dtTabela.Columns(cont).ColumnName)
            Next

            dtTabela.Rows.Add(Linha)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Insert em uma Datatable que provem de um INSERT - Tem problemas com NVARCHAR
    ''' </summary>
    ''' <param name="dtTabela"></param>
    ''' <param name="queryInsert"></param>
    ''' <remarks></remarks>
    Public Sub PreencherDatatable(ByRef dtTabela As System.Data.DataTable, ByVal queryInsert As String)
        ' The table passed in is replaced by a fresh schema table, so any rows it held are
        ' dropped. Only the first VALUES group becomes a row.
        Try

            Dim cont As Integer = 0
            Dim cont2 As Integer = 0
            Dim nomeTabela As String = String.Empty
            Dim nomeColunas As String = String.Empty
            Dim colunas() As String = Nothing
            Dim valoresColunas As String = String.Empty
            Dim valores() As String = Nothing


            'Pegando Nome Tabela
            Dim rgxTabela As New Regex("(?:[I-i][N-n][T-t][O-o])\s+(\w+)")
            ' Only the first word after INTO is taken and upper-cased, e.g. "INTO dbo.T" gives
            ' "DBO".
            nomeTabela = rgxTabela.Match(queryInsert).ToString.ToUpper.Replace("INTO ", "")

            'Gerando Datatable
            dtTabela = GerarDatatablePorTabela(nomeTabela)

            'Tratando Valores
            Dim dr As DataRow = dtTabela.NewRow()

            ' The lazy match stops at the first closing parenthesis after VALUES, e.g. "VALUES
            ' (1, 'A')".
            Dim rgxValores As New Regex("(?:[V-v][A-a][L-l][U-u][E-e][S-s])+.\(.+?\)")

            ' Parentheses and quotes are removed and the text is split on every comma, so a
            ' value that contains a comma or a parenthesis is broken apart.
            valores = Regex.Replace(rgxValores.Match(queryInsert).ToString, "[V-v][A-a][L-l][U-u][E-e][S-s]", "values").Replace("values", "").Replace("(", "").Replace(")", "").Split(",")

            'Tratando Colunas
            Dim rgxColunas As New Regex("(?:\((.+?)\))")

            ' The first parenthesized group is taken as the column list. The column at
            ' position i pairs with the value at position i.
            colunas = rgxColunas.Match(queryInsert).ToString.Replace("(", "").Replace(")", "").Split(",")

            'Fazendo Correspondência
            For cont = 0 To dtTabela.Columns.Count - 1
                For cont2 = 0 To colunas.Length - 1
                    ' Names must match exactly after trimming. Columns that are not listed
                    ' keep their default or DBNull.
                    If dtTabela.Columns(cont).ColumnName = Trim(colunas(cont2)) Then
                        dr(dtTabela.Columns(cont).ColumnName) = Trim(valores(cont2)).Replace("'", "")
                        Exit For
                    End If
                Next
            Next

            dtTabela.Rows.Add(dr)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Grava os dados da DataTable na tabela informada via SqlBulkCopy.
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="tabela"></param>
    ''' <param name="transacao"></param>
    ''' <param name="Conexao"></param>
    ''' <param name="fecharTransacao">Se 'true' comita a transacao e fecha a minha transacao. Se 'false' ficara a mercê do contexto de transacao passado, não abre nem fecha'</param>
    ''' <remarks></remarks>
    Public Sub BulkInsert(ByVal dt As System.Data.DataTable,
                                 ByVal tabela As String,
                                 Optional transacao As SqlTransaction = Nothing,
                                 Optional Conexao As SqlConnection = Nothing,
                                 Optional fecharTransacao As Boolean = True)
        Dim ConexaoBulk As SqlConnection = Nothing
        Dim BulkCopy As SqlBulkCopy = Nothing
        Try

            If Conexao IsNot Nothing Then
                'Usa a conexao existente
                ConexaoBulk = Conexao
            Else
                ConexaoBulk = UAUADODBUtil.OPENSqlConnectionADONET(New SqlConnection, True)
            End If

            'Se for nulo o parâmetro a transação não será usada. Creio que é impossível o cast de nulo para sqltransaction, e por isso essa diferenciação.
            If transacao Is Nothing Then
                ' With no transaction the server generates identity values. With a
                ' transaction, KeepIdentity writes the identity values held in the DataTable.
                BulkCopy = New SqlBulkCopy(ConexaoBulk)
            Else
                BulkCopy = New SqlBulkCopy(ConexaoBulk, SqlBulkCopyOptions.KeepIdentity, transacao)
            End If

            SyncLock BulkCopy
                SyncLock ConexaoBulk
                    Using BulkCopy
                        ' With a database name, the destination is forced to the dbo schema,
                        ' e.g. "Db.dbo.Table".
                        BulkCopy.DestinationTableName = If(Me.dataBase <> "", Me.dataBase & ".dbo." & tabela, tabela)

                        Try
                            BulkCopy.WriteToServer(dt)
                        Catch ex As System.Exception
                            ' Load errors do not reach the caller: they are logged and may be
                            ' recorded in ErrosOcorridos, and the commit below still runs.
                            Dim bulkEx As New UAUBulkApiException(ex)
                            Helpers.Sistema.UAUInfra.UAULogger.LogInformation(String.Format("{0}", ex.Message))

                            If ErrosOcorridos Is Nothing Then
                                ErrosOcorridos = New List(Of UAUBulkApiException)
                            End If

                            ' A single failing row is recorded with index 0; this is where the
                            ' splitting stops.
                            If dt.Rows.Count = 1 Then
                                Dim errorRow As New UAUBulkApiException(ex, dt.Rows(0), 0)
                                ErrosOcorridos.Add(errorRow)
                            ElseIf DetalhamentoErros Then
                                Try
                                    Dim erroDivisao As Exception = Nothing
                                    Dim th As New Threading.Thread(Sub()
                                                                       Try
                                                                           InsertBulkInsertDividindoDataTable(dt, tabela, transacao, Conexao)
                                                                       Catch exDivisao As Exception
                                                                           erroDivisao = exDivisao
                                                                       End Try
                                                                   End Sub, 10000)
                                    th.Start()
                                    ' Waits for the split to finish before the table is
                                    ' cleared in Finally.
                                    th.Join()
                                    If erroDivisao IsNot Nothing Then ErrosOcorridos.Add(bulkEx)
                                Catch exthreading As Exception
                                    ErrosOcorridos.Add(bulkEx)
                                End Try
                            End If
                        End Try

                    End Using
                End SyncLock
            End SyncLock


            If transacao IsNot Nothing Then
                ' With fecharTransacao false, committing is left to the caller.
                If fecharTransacao Then transacao.Commit()
            End If

        Catch ex As Exception
            Throw
        Finally
            ' The DataTable passed in is always cleared and disposed, whether the load
            ' succeeds or fails, so the caller cannot reuse it.
            dt.Clear()
            dt.Dispose()
            ' The connection is closed when fecharTransacao is true, even if the caller passed
            ' it in, and always when it was opened here. Errors on close are ignored.
            If fecharTransacao OrElse Conexao Is Nothing Then
                If fecharTransacao AndAlso transacao IsNot Nothing Then transacao.Dispose()
                Try
                    ConexaoBulk.Close()
                    BulkCopy.Close()
                Catch ex2 As Exception

                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Loads a single row through a copy of its table. The connection is always closed
    ''' afterwards, even one passed in.
    ''' </summary>
    Private Sub BulkInsertRow(ByVal linha As DataRow,
                                 ByVal tabela As String,
                                 ByVal transacao As SqlTransaction,
                                 ByVal Conexao As SqlConnection)
        Dim ConexaoBulk As SqlConnection = Nothing
        Dim BulkCopy As SqlBulkCopy = Nothing
        Dim DT As DataTable = Nothing
        Try
            ' Clone copies only the schema, so the copy holds just the imported row.
            DT = linha.Table.Clone
            DT.Clear()
            DT.ImportRow(linha)

            If Conexao IsNot Nothing Then
                'Usa a conexao existente
                ConexaoBulk = Conexao
            Else
                ConexaoBulk = UAUADODBUtil.OPENSqlConnectionADONET(New SqlConnection, True)
            End If

            'Se for nulo o parâmetro a transação não será usada. Creio que é impossível o cast de nulo para sqltransaction, e por isso essa diferenciação.
            If transacao Is Nothing Then
                BulkCopy = New SqlBulkCopy(ConexaoBulk)
            Else
                BulkCopy = New SqlBulkCopy(ConexaoBulk, SqlBulkCopyOptions.KeepIdentity, transacao)
            End If

            SyncLock BulkCopy
                SyncLock ConexaoBulk
                    Using BulkCopy
                        BulkCopy.DestinationTableName = IIf(Me.dataBase <> "", Me.dataBase & ".dbo." & tabela, tabela)
                        BulkCopy.WriteToServer(DT)

                    End Using
                End SyncLock
            End SyncLock
        Catch ex As Exception
            Throw
        Finally
            If DT IsNot Nothing Then
                DT.Clear()
                DT.Dispose()
            End If
            Try
                ConexaoBulk.Close()
                BulkCopy.Close()
            Catch ex2 As Exception

            End Try
        End Try
    End Sub

    Private Sub InsertBulkInsertDividindoDataTable(ByVal dtOrigem As DataTable,
                             ByVal tabela As String,
                             ByVal transacao As SqlTransaction,
                             ByVal Conexao As SqlConnection)
        ' The first half gets Count \ 2 rows and the second half the rest, e.g. 5 rows split
        ' into 2 and 3.
        Dim limiteMedio As Integer = dtOrigem.Rows.Count \ 2
        Dim dt As DataTable = dtOrigem.Clone()

        For index As Integer = 0 To limiteMedio - 1
            dt.ImportRow(dtOrigem.Rows(index))
        Next

        ' Each half is loaded with fecharTransacao false, so neither half commits or closes
        ' the caller's transaction and connection.
        BulkInsert(dt, tabela, transacao, Conexao, False)
        dt.Clear()

        For index As Integer = limiteMedio To dtOrigem.Rows.Count - 1
            dt.ImportRow(dtOrigem.Rows(index))
        Next

        BulkInsert(dt, tabela, transacao, Conexao, False)
        dt.Clear()
    End Sub

#Region "tratamento de erros"
    ''' <summary>
    ''' When true, a failed load of several rows is split in halves to find the rows that fail.
    ''' </summary>
    Public Property DetalhamentoErros As Boolean
    ''' <summary>
    ''' Nothing until the first recorded failure. It keeps growing across calls and is never
    ''' cleared here.
    ''' </summary>
    Public Property ErrosOcorridos As List(Of UAUBulkApiException)
#End Region

#Region "IDisposable Support"
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
#End Region

End Class
