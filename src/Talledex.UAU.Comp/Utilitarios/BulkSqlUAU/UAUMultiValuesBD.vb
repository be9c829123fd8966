' Queues inserts, updates and deletes for one SQL Server table as SQL text, then runs them in
' batches over either an ADO connection or an ADO.NET SqlConnection, both wrapped behind
' IBDUAUConnection. Callers supply rows in one of two ways: they build UAURowBD objects through
' GetRow* and pass them to AddRow, or they call AddNewRow*, then Item*, then SaveRow*.
' DBCreateSintaxe turns each row into a statement using the table schema, which is loaded once
' when the instance is built. Statements collect in one list of batches per operation, each batch
' capped at 500 entries. ExecuteBD runs the three lists in the chosen order and collects every
' batch failure; on success it resets the queues, and on failure it rolls back and throws one
' combined exception.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Namespace Utilitarios.BulkSqlUAU

    ''' <summary>
    ''' One instance serves one table and can be reused after a successful ExecuteBD, because the
    ''' queues are reset then.
    ''' </summary>
    Public Class UAUMultiValuesBD

#Region "CriarInstancia "
        ''' <summary>
        ''' Caps the entries in each batch list. For inserts the header counts as an entry, so a
        ''' batch holds 499 value tuples and 1000 inserts become batches of 499, 499 and 2 rows.
        ''' Update and delete batches hold 500 statements each.
        ''' </summary>
        Private Const QuantidadePorOperacao As Integer = 500
        ' Instancias manipuladas
        Private ConexaoValue As IBDUAUConnection
        ''' <summary>
        ''' Loaded by the first CriarInstancia call and kept across resets, because later calls only
        ''' reload it while it is Nothing.
        ''' </summary>
        Private Schema As DataTable
        Private NomeTabela As String

        ''' <summary>
        ''' Rebuilt from Schema on every reset, and every statement text is produced through it.
        ''' </summary>
        Private SintaxeCommand As DBCreateSintaxe

        ' Variaveis de acumulacao
        Private SQLInsert As List(Of List(Of String))
        ''' <summary>
        ''' Each inner list is one batch that runs as a single command. CriarInstancia replaces the
        ''' outer lists with new ones rather than clearing them.
        ''' </summary>
        Private SQLUpdate As List(Of List(Of String))
        Private SQLDelete As List(Of List(Of String))

        Private NovaLinhaInsert As UAURowBD
        Private NovaLinhaUpdate As UAURowBD
        Private NovaLinhaDelete As UAURowBD

        ''' <summary>
        ''' The optional TransactionMgr goes to the wrapper, which uses it for commit and rollback.
        ''' Setting Schema to Nothing makes CriarInstancia load the schema through this ADO
        ''' connection.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal cn As UAUADODB.Connection, Optional ByVal TransactionADO As TransactionMgr = Nothing)
            Me.ConexaoValue = New BDConnectionADO(cn, TransactionADO)
            Me.NomeTabela = TableName
            Me.Schema = Nothing
            Me.CriarInstancia()
        End Sub
        ''' <summary>
        ''' Passing a transaction makes the wrapper treat it as external: its Open, Close,
        ''' BeginTransaction and CommitTransaction do nothing, and statements still run inside that
        ''' transaction.
        ''' </summary>
        Public Sub New(ByVal TableName As String, ByVal ConexaoNet As SqlConnection, Optional ByVal TransactionNet As SqlTransaction = Nothing)
            Me.ConexaoValue = New BDConnectionNET(ConexaoNet, TransactionNet)
            Me.NomeTabela = TableName
            Me.Schema = Nothing
            Me.CriarInstancia()
        End Sub

        ''' <summary>
        ''' Exposes the connection wrapper, which ExecuteBD uses to roll back when any batch fails.
        ''' </summary>
        Public ReadOnly Property Conexao As IBDUAUConnection
            Get
                Return Me.ConexaoValue
            End Get
        End Property

        ''' <summary>
        ''' Dispatches on RowState to a builder that turns the row into SQL text at once, so later
        ''' changes to the row object do not alter statements already queued. An item that is not a
        ''' UAURowBD fails the DirectCast, and any state other than the three listed is ignored
        ''' without error.
        ''' </summary>
        Public Sub AddRow(ByVal item As IUAURowFilter)
            Select Case item.RowState
                Case UAUBDState.Insert : Me.MontaInsert(DirectCast(item, UAURowBD))
                Case UAUBDState.Update : Me.MontaUpdate(DirectCast(item, UAURowBD))
                Case UAUBDState.Delete : Me.MontaDelete(DirectCast(item, UAURowBD))
            End Select
        End Sub

        Public Sub AddRow(ByVal item As IUAURow)
            ' UAURowBD implements both interfaces, so casting to IUAURowFilter routes the call to
            ' the overload above instead of back to this one.
            Me.AddRow(CType(DirectCast(item, UAURowBD), IUAURowFilter))
        End Sub


        ''' <summary>
        ''' The returned row is not tracked here; nothing is queued until it is passed to AddRow.
        ''' </summary>
        Public Function GetRowInsert() As IUAURow
            Return New UAURowBD(Me.NomeTabela, UAUBDState.Insert)
        End Function

        ''' <summary>
        ''' Update and delete rows come back as IUAURowFilter so the caller can add WHERE filters as
        ''' well as values.
        ''' </summary>
        Public Function GetRowUpdate() As IUAURowFilter
            Return New UAURowBD(Me.NomeTabela, UAUBDState.Update)
        End Function

        Public Function GetRowDelete() As IUAURowFilter
            Return New UAURowBD(Me.NomeTabela, UAUBDState.Delete)
        End Function


        ''' <summary>
        ''' The order only decides which queue runs first; within a queue, batches run in the order
        ''' they were added. This method never begins or commits a transaction, and touches one only
        ''' on failure, by rolling back.
        ''' </summary>
        Public Sub ExecuteBD(Optional ByVal sequencia As UAUBDOrder = UAUBDOrder.InsertUpdateDelete)
            Try
                ' A single error list is shared: each Execute*BD appends to it and returns the
                ' same list, so a failing queue does not stop the queues after it.
                Dim listaErros = New List(Of BDExceptions)
                Select Case sequencia
                    Case UAUBDOrder.InsertDeleteUpdate
                        listaErros = Me.ExecuteInsertsBD(listaErros)
                        listaErros = Me.ExecuteDeletesBD(listaErros)
                        listaErros = Me.ExecuteUpdatesBD(listaErros)
                    Case UAUBDOrder.UpdateInsertDelete
                        listaErros = Me.ExecuteUpdatesBD(listaErros)
                        listaErros = Me.ExecuteInsertsBD(listaErros)
                        listaErros = Me.ExecuteDeletesBD(listaErros)
                    Case UAUBDOrder.UpdateDeleteInsert
                        listaErros = Me.ExecuteUpdatesBD(listaErros)
                        listaErros = Me.ExecuteDeletesBD(listaErros)
                        listaErros = Me.ExecuteInsertsBD(listaErros)
                    Case UAUBDOrder.DeleteInsertUpdate
                        listaErros = Me.ExecuteDeletesBD(listaErros)
                        listaErros = Me.ExecuteInsertsBD(listaErros)
                        listaErros = Me.ExecuteUpdatesBD(listaErros)
                    Case UAUBDOrder.DeleteUpdateInsert
                        listaErros = Me.ExecuteDeletesBD(listaErros)
                        listaErros = Me.ExecuteUpdatesBD(listaErros)
                        listaErros = Me.ExecuteInsertsBD(listaErros)
                    Case Else
                        listaErros = Me.ExecuteInsertsBD(listaErros)
                        listaErros = Me.ExecuteUpdatesBD(listaErros)
                        listaErros = Me.ExecuteDeletesBD(listaErros)
                End Select
                ' If anything failed, one exception combining all the messages is raised here, and
                ' the Catch below rolls back and rethrows it.
                If listaErros.Count > 0 Then
                    Throw BDExceptions.ErrosOcorridos(listaErros)
                Else
                    ' On success the queues and any open single-item rows are discarded, but the
                    ' loaded schema is kept.
                    Me.CriarInstancia()
                End If


            Catch ex As Exception
                ' Reached both by the combined exception above and by any unexpected error. Throw
                ' without an argument keeps the original stack trace.
                Me.Conexao.RollbackTransaction()
                Throw
            End Try

        End Sub

#End Region

#Region "Execute SQL"
        Protected Function ExecuteDeletesBD(ByVal listaErros As List(Of BDExceptions)) As List(Of BDExceptions)
            ' Each batch's statements are joined with semicolons and sent as one command.
            Return Me.ExecutarLotes(Me.SQLDelete, Function(item) String.Join(";", item.ToArray), listaErros)
        End Function
        Protected Function ExecuteUpdatesBD(ByVal listaErros As List(Of BDExceptions)) As List(Of BDExceptions)
            Return Me.ExecutarLotes(Me.SQLUpdate, Function(item) String.Join(";", item.ToArray), listaErros)
        End Function
        Protected Function ExecuteInsertsBD(ByVal listaErros As List(Of BDExceptions)) As List(Of BDExceptions)
            ' item(0) is the header and the rest are value tuples; joined with commas they form one
            ' multi-row INSERT per batch. The stored batch is left as it is, header included.
            Return Me.ExecutarLotes(Me.SQLInsert, Function(item) item(0) & String.Join(",", item.Skip(1).ToArray), listaErros)
        End Function
        ''' <summary>
        ''' Batches run one at a time on the shared connection. A failing batch does not stop the
        ''' others; its exception is recorded and the remaining batches still run. The command is
        ''' built inside the Try, so a failure building it is recorded the same way.
        ''' </summary>
        Private Function ExecutarLotes(ByVal lotes As List(Of List(Of String)), ByVal montarComando As Func(Of List(Of String), String), ByVal listaErros As List(Of BDExceptions)) As List(Of BDExceptions)
            ' When the queue is Nothing, the incoming list is returned unchanged.
            If lotes IsNot Nothing Then
                For Each item As List(Of String) In lotes
                    Try
                        Me.Conexao.Execute(montarComando(item))
                    Catch ex As SqlException
                        ' The SqlException overload keeps the server's error collection, so
                        ' ErrosOcorridos can report the number and line of each error.
                        listaErros.Add(New BDExceptions(ex))
                    Catch ex As Exception
                        listaErros.Add(New BDExceptions(ex))
                    End Try
                Next
            End If
            Return listaErros
        End Function
#End Region

#Region "Single Itens Update/Delete"
        ''' <summary>
        ''' Requires AddNewRowInsert first. Setting the same column twice, in any letter case,
        ''' throws from the row's dictionary.
        ''' </summary>
        Public Sub ItemInsert(ByVal column As String, ByVal value As Object)
            If Me.NovaLinhaInsert Is Nothing Then Throw New Exception("Não foi criado a linha de inserção, não é possível informar valores em uma linha nula")
            Me.NovaLinhaInsert.Add(column, value)
        End Sub
        Public Sub ItemUpdate(ByVal column As String, ByVal value As Object)
            If Me.NovaLinhaUpdate Is Nothing Then Throw New Exception("Não foi criado a linha de update, não é possível informar valores em uma linha nula")

            Me.NovaLinhaUpdate.Add(column, value)
        End Sub

        ''' <summary>
        ''' Adds an equality filter, column = value, joined with AND to the row's other filters.
        ''' </summary>
        Public Sub ItemUpdateFilter(ByVal column As String, ByVal value As Object)
            If Me.NovaLinhaUpdate Is Nothing Then Throw New Exception("Não foi criado a linha de update, não é possível informar valores em uma linha nula")

            Me.NovaLinhaUpdate.AddFilter(column, value)
        End Sub
        ''' <summary>
        ''' Takes a raw condition without the WHERE keyword. It is wrapped in parentheses and joined
        ''' with AND to the other filters, with no escaping.
        ''' </summary>
        Public Sub ItemUpdateFilter(ByVal sintaxeSemWhere As String)
            If Me.NovaLinhaUpdate Is Nothing Then Throw New Exception("Não foi criado a linha de update, não é possível informar valores em uma linha nula")

            Me.NovaLinhaUpdate.AddFilter(sintaxeSemWhere)
        End Sub
        Public Sub ItemDeleteFilter(ByVal column As String, ByVal value As Object)
            If Me.NovaLinhaDelete Is Nothing Then Throw New Exception("Não foi criado a linha de delete, não é possível informar valores em uma linha nula")
            Me.NovaLinhaDelete.AddFilter(column, value)
        End Sub
        Public Sub ItemDeleteFilter(ByVal sintaxeSemWhere As String)
            If Me.NovaLinhaDelete Is Nothing Then Throw New Exception("Não foi criado a linha de delete, não é possível informar valores em uma linha nula")

            Me.NovaLinhaDelete.AddFilter(sintaxeSemWhere)
        End Sub
        ''' <summary>
        ''' Turns the row into SQL now and clears the slot, so AddNewRowInsert must be called again
        ''' before further ItemInsert calls. If conversion throws, the row stays open.
        ''' </summary>
        Public Sub SaveRowInsert()
            If Me.NovaLinhaInsert Is Nothing Then Throw New Exception("Não foi criado a linha de inserção, não é possível salvar uma linha nula")
            Me.AddRow(CType(Me.NovaLinhaInsert, IUAURow))
            Me.NovaLinhaInsert = Nothing
        End Sub
        Public Sub SaveRowUpdate()
            If Me.NovaLinhaUpdate Is Nothing Then Throw New Exception("Não foi criado a linha de update, não é possível salvar uma linha nula")
            Me.AddRow(CType(Me.NovaLinhaUpdate, IUAURowFilter))
            Me.NovaLinhaUpdate = Nothing
        End Sub

        Public Sub SaveRowDelete()
            If Me.NovaLinhaDelete Is Nothing Then Throw New Exception("Não foi criado a linha de delete, não é possível salvar uma linha nula")
            Me.AddRow(CType(Me.NovaLinhaDelete, IUAURowFilter))
            Me.NovaLinhaDelete = Nothing
        End Sub
        ''' <summary>
        ''' Replaces any row already open for insert, discarding its values without queuing them.
        ''' </summary>
        Public Sub AddNewRowInsert()
            Me.NovaLinhaInsert = New UAURowBD(Me.NomeTabela, UAUBDState.Insert)
        End Sub
        Public Sub AddNewRowUpdate()
            Me.NovaLinhaUpdate = New UAURowBD(Me.NomeTabela, UAUBDState.Update)
        End Sub
        Public Sub AddNewRowDelete()
            Me.NovaLinhaDelete = New UAURowBD(Me.NomeTabela, UAUBDState.Delete)
        End Sub
#End Region

#Region "Rotinas utilizadas"

        ''' <summary>
        ''' Resets the instance to an empty state. The schema is read through the wrapped ADO
        ''' connection when there is one; otherwise through the shared Cnuau connection if it is
        ''' set; otherwise Nothing is passed to GetDataTableSchema.
        ''' </summary>
        Private Sub CriarInstancia()
            If Me.Schema Is Nothing Then
                If Me.ConexaoValue.TypeConnection = UAUConnectionType.SqlAdo Then
                    Me.Schema = UAUBulkApi.GetDataTableSchema(Me.NomeTabela, "", CType(ConexaoValue.Conexao(), UAUADODB.Connection))
                ElseIf Talledex.UAU.DAL.UAUADODBUtil.Cnuau IsNot Nothing Then
                    Me.Schema = UAUBulkApi.GetDataTableSchema(Me.NomeTabela, "", UAUADODBUtil.Cnuau)
                Else
                    Me.Schema = UAUBulkApi.GetDataTableSchema(Me.NomeTabela, "", Nothing)
                End If
            End If
            ' Rebuilt on each reset so the builder always matches the current Schema columns and
            ' table name.
            Me.SintaxeCommand = New DBCreateSintaxe(Me.Schema.Columns, Me.NomeTabela)
            Me.SQLDelete = New List(Of List(Of String))
            Me.SQLInsert = New List(Of List(Of String))
            Me.SQLUpdate = New List(Of List(Of String))

            ' Because open rows are dropped here, values that were set but not saved before
            ' ExecuteBD are lost.
            Me.NovaLinhaInsert = Nothing
            Me.NovaLinhaUpdate = Nothing
            Me.NovaLinhaDelete = Nothing

        End Sub

#Region "Monta Instruções SQL"
        ''' <summary>
        ''' Each builder locks its own list while it picks the current batch and appends, so AddRow
        ''' calls from several threads do not interleave inside a batch.
        ''' </summary>
        Private Sub MontaInsert(ByVal item As UAURowBD)
            SyncLock SQLInsert
                ' Starts a new batch when there is none yet or the last one has reached the cap.
                If Me.SQLInsert.Count = 0 OrElse Me.SQLInsert(Me.SQLInsert.Count - 1).Count >= QuantidadePorOperacao Then
                    Me.SQLInsert.Add(New List(Of String))
                End If

                ' An empty batch first receives the INSERT INTO ... VALUES header;
                ' ExecuteInsertsBD relies on item(0) being that header.
                If Me.SQLInsert(Me.SQLInsert.Count - 1).Count = 0 Then
                    ' Adicione as colunas no primeiro item
                    Me.SQLInsert(Me.SQLInsert.Count - 1).Add(Me.SintaxeCommand.CreateInsertColumns)
                End If
                ' Values are rendered for every schema column, so a row that lacks a non-nullable
                ' column throws here.
                Me.SQLInsert(Me.SQLInsert.Count - 1).Add(Me.SintaxeCommand.CreateInsertValues(item))
            End SyncLock
        End Sub
        Private Sub MontaUpdate(ByVal item As UAURowBD)
            SyncLock SQLUpdate
                If Me.SQLUpdate.Count = 0 OrElse Me.SQLUpdate(Me.SQLUpdate.Count - 1).Count >= QuantidadePorOperacao Then
                    Me.SQLUpdate.Add(New List(Of String))
                End If

                ' Alteracao em Update não pode manter vázio ao iniciar um updates em Sql Server
                If Me.SQLUpdate(Me.SQLUpdate.Count - 1).Count > 1 Then
                    ' From the third statement of a batch onward, the text is prefixed with "; ".
                    ' ExecuteUpdatesBD also joins all of a batch's statements with ";".
                    Me.SQLUpdate(Me.SQLUpdate.Count - 1).Add("; " & Me.SintaxeCommand.CreateUpdate(item))
                Else
                    Me.SQLUpdate(Me.SQLUpdate.Count - 1).Add(Me.SintaxeCommand.CreateUpdate(item))
                End If
            End SyncLock
        End Sub
        ''' <summary>
        ''' Batches the same way as MontaUpdate, with one DELETE statement per row.
        ''' </summary>
        Private Sub MontaDelete(ByVal item As UAURowBD)
            SyncLock SQLDelete
                If Me.SQLDelete.Count = 0 OrElse Me.SQLDelete(Me.SQLDelete.Count - 1).Count >= QuantidadePorOperacao Then
                    Me.SQLDelete.Add(New List(Of String))
                End If

                ' Alteracao em Update não pode manter vázio ao iniciar um updates em Sql Server
                If Me.SQLDelete(Me.SQLDelete.Count - 1).Count > 1 Then
                    Me.SQLDelete(Me.SQLDelete.Count - 1).Add("; " & Me.SintaxeCommand.CreateDelete(item))
                Else
                    Me.SQLDelete(Me.SQLDelete.Count - 1).Add(Me.SintaxeCommand.CreateDelete(item))
                End If

            End SyncLock
        End Sub

#End Region
#End Region

#Region "Classes de Rotinas"
        ''' <summary>   Representa uma linha de BD, esta linha pode ser 3 tipos, Insert, Update, Delete </summary>
        Protected Friend Class UAURowBD
            Implements IUAURow, IUAURowFilter
            ''' <summary>
            ''' Column and filter names are compared ignoring case under the invariant culture, so
            ''' "Nome" and "NOME" are the same key and adding both throws.
            ''' </summary>
            Sub New(ByVal table As String, ByVal state As UAUBDState)
                Me._TableName = table
                Me._RowState = state
                Me.Valores = New Dictionary(Of String, Object)(StringComparer.InvariantCultureIgnoreCase)
                Me.Filtros = New Dictionary(Of String, Object)(StringComparer.InvariantCultureIgnoreCase)
                Me.FiltrosPersonalizados = New List(Of String)
            End Sub

            ''' <summary>
            ''' Uses Dictionary.Add, so a repeated column name throws ArgumentException instead of
            ''' overwriting the value.
            ''' </summary>
            Public Sub Add(ByVal column As String, ByVal value As Object) Implements IUAURow.Add, IUAURowFilter.Add
                Me.Valores.Add(column, value)
            End Sub
            Public Sub AddFilter(ByVal column As String, ByVal value As Object) Implements IUAURowFilter.AddFilter
                Me.Filtros.Add(column, value)
            End Sub
            Public Sub AddFilter(ByVal sintaxeSemWhere As String) Implements IUAURowFilter.AddFilter
                Me.FiltrosPersonalizados.Add(sintaxeSemWhere)
            End Sub

            Public ReadOnly Property TableName As String Implements IUAURow.TableName, IUAURowFilter.TableName
            Public ReadOnly Property RowState As UAUBDState Implements IUAURow.RowState, IUAURowFilter.RowState


            ''' <summary>
            ''' Public so DBCreateSintaxe can read values directly. Keys are column names; values
            ''' are raw .NET objects that ConvertValueBD converts later.
            ''' </summary>
            Public Valores As Dictionary(Of String, Object)
            Public Filtros As Dictionary(Of String, Object)
            ''' <summary>
            ''' Raw condition texts, each later wrapped in parentheses in the WHERE clause.
            ''' </summary>
            Public FiltrosPersonalizados As List(Of String)

        End Class
        ''' <summary>   Rotinas para criar uma sintaxe para executar no BD </summary>
        Protected Friend Class DBCreateSintaxe
            Private Schema As DataColumnCollection
            Private TableName As String

            Sub New(ByVal scm As DataColumnCollection, ByVal name As String)
                Me.Schema = scm
                Me.TableName = name
            End Sub

            ''' <summary>
            ''' The header lists every schema column in ordinal order, for example "INSERT INTO T
            ''' (Id, Nome) VALUES ", so every values tuple must follow the same order. Column and
            ''' table names are written without brackets.
            ''' </summary>
            Public Function CreateInsertColumns() As String
                Dim SQL As StringBuilder = New StringBuilder

                Dim Columns = Me.GetColumns

                SQL.AppendFormat("INSERT INTO {0} (", Me.TableName)

                Dim Sep = ""
                For Each col As DataColumn In Columns
                    SQL.AppendFormat("{0}{1}", Sep, col.ColumnName)
                    Sep = ", "
                Next
                SQL.Append(") VALUES ")

                Return SQL.ToString
            End Function

            ''' <summary>
            ''' Emits one tuple covering every schema column in ordinal order. With Id (not null)
            ''' and Nome (nullable), a row holding only Id = 5 gives "(5, NULL)", and a row without
            ''' Id throws. Values for columns that are not in the schema are ignored here.
            ''' </summary>
            Public Function CreateInsertValues(ByVal row As UAURowBD) As String
                Dim SQL As StringBuilder = New StringBuilder
                Dim Columns = Me.GetColumns

                SQL.Append("(")

                Dim Sep = ""
                For Each col As DataColumn In Columns
                    ' Paading de valores
                    If row.Valores.ContainsKey(col.ColumnName) Then
                        SQL.AppendFormat("{0}{1}", Sep, Me.ConvertValueBD(col.ColumnName, row.Valores(col.ColumnName)))
                    ElseIf col.AllowDBNull Then
                        SQL.AppendFormat("{0}{1}", Sep, "NULL")
                    Else
                        Throw New Exception(String.Concat("O valor da coluna [", col.ColumnName, "] da tabela [", Me.TableName, "] não aceita nulo, o valor fornecido é inválido"))
                    End If
                    Sep = ", "
                Next
                SQL.Append(")")

                Return SQL.ToString
            End Function

            ''' <summary>
            ''' SET lists only the columns in Valores, in the dictionary's order, and a column
            ''' missing from the schema throws through ConvertValueBD. With Valores {Nome: "Ana"} on
            ''' a text column and Filtros {Id: 5}, the result is "UPDATE T SET  Nome = 'Ana' WHERE
            ''' Id = 5".
            ''' </summary>
            Public Function CreateUpdate(ByVal row As UAURowBD) As String
                Dim SQL As StringBuilder = New StringBuilder
                SQL.AppendFormat("UPDATE {0} SET ", Me.TableName)
                Dim ColumnsUpdate = row.Valores.Keys.ToArray
                Dim ColumnsFilter = row.Filtros.Keys.ToArray

                Dim Sep = ""
                For Each col In ColumnsUpdate
                    SQL.AppendFormat("{0} {1} = {2}", Sep, col, Me.ConvertValueBD(col, row.Valores(col)))
                    Sep = ", "
                Next
                SQL.Append(CreateFilterSintaxe(row))
                Return SQL.ToString
            End Function
            ''' <summary>
            ''' When the row has no filters of either kind, the statement has no WHERE clause and
            ''' covers the whole table.
            ''' </summary>
            Public Function CreateDelete(ByVal row As UAURowBD) As String
                Dim SQL As StringBuilder = New StringBuilder
                SQL.AppendFormat("DELETE FROM {0} ", Me.TableName)

                SQL.Append(CreateFilterSintaxe(row))
                Return SQL.ToString
            End Function

            ''' <summary>
            ''' Returns an empty string only when both filter collections are empty. Otherwise
            ''' column filters come first as "col = value", then the raw conditions in parentheses,
            ''' all joined by AND: Filtros {Id: 5} plus raw "Status &lt;&gt; 2" gives " WHERE  Id =
            ''' 5 AND (Status &lt;&gt; 2)".
            ''' </summary>
            Private Function CreateFilterSintaxe(ByVal row As UAURowBD) As String

                If row.Filtros Is Nothing OrElse row.Filtros.Count = 0 Then
                    If row.FiltrosPersonalizados Is Nothing OrElse row.FiltrosPersonalizados.Count = 0 Then
                        Return String.Empty
                    End If
                End If

                Dim ColumnsFilters = row.Filtros.Keys.ToArray

                Dim SQLFilter As StringBuilder = New StringBuilder
                Dim Sep = ""
                SQLFilter.Append(" WHERE ")
                For Each col In ColumnsFilters
                    SQLFilter.AppendFormat("{0} {1} = {2}", Sep, col, Me.ConvertValueBD(col, row.Filtros(col)))
                    Sep = " AND "
                Next

                If Not row.FiltrosPersonalizados Is Nothing AndAlso row.FiltrosPersonalizados.Count > 0 Then
                    For Each sintaxeFiltro In row.FiltrosPersonalizados
                        SQLFilter.AppendFormat("{0}({1})", Sep, sintaxeFiltro) ' Adicionando o parenteneses 
                        Sep = " AND "
                    Next
                End If
                Return SQLFilter.ToString

            End Function

            ''' <summary>
            ''' Turns one value into SQL literal text based on the schema column's type, not the
            ''' value's own type. The checks run in order: the column must exist, a null is rejected
            ''' for a non-nullable column, and only then is any other null rendered as NULL.
            ''' </summary>
            Private Function ConvertValueBD(ByVal column As String, ByVal value As Object) As String

                Dim obtemColumn = Me.GetColumn(column)
                Dim isNull As Boolean = (value Is Nothing) OrElse IsDBNull(value)

                If obtemColumn Is Nothing Then
                    Throw New Exception(String.Concat("A coluna [", column, "] não foi encontrada no schema da tabela [", Me.TableName, "]."))
                End If

                If Not obtemColumn.AllowDBNull Then
                    If isNull Then
                        Throw New Exception(String.Concat("O valor da coluna [", obtemColumn.ColumnName, "] da tabela [", Me.TableName, "] não aceita nulo, o valor fornecido é inválido"))
                    End If
                End If

                If isNull Then Return "NULL" ' Valor do Null

                Dim RetornoValor As String = String.Empty
                Select Case obtemColumn.DataType
                    Case GetType(DateTime), GetType(Date), GetType(DateTimeOffset)
                        ' A DateTimeOffset is reduced to its DateTime part, dropping the offset,
                        ' before formatting.
                        If TypeOf value Is DateTimeOffset Then
                            RetornoValor = FormatarDataBD(DirectCast(value, DateTimeOffset).DateTime, True)
                        Else
                            RetornoValor = FormatarDataBD(CDate(value), True)
                        End If
                    Case GetType(Decimal), GetType(Single), GetType(Double)
                        RetornoValor = FormatarValorMoedaBD(value)
                    Case GetType(Boolean)
                        ' Boolean columns become the bit literals 1 or 0.
                        RetornoValor = IIf(CBool(value), "1", "0")
                    Case GetType(Integer), GetType(Short), GetType(Long), GetType(Byte)
                        ' Integer text is returned as is once commas are swapped for dots;
                        ' TryParse only checks that the result reads as a number. For example, the
                        ' string "12,0" becomes "12.0" and passes.
                        RetornoValor = value.ToString.Replace(",", ".")
                        Dim numero As Decimal
                        If Not Decimal.TryParse(RetornoValor, NumberStyles.Float, CultureInfo.InvariantCulture, numero) Then
                            Throw New Exception(String.Concat("O valor da coluna [", obtemColumn.ColumnName, "] da tabela [", Me.TableName, "] não é numérico, o valor fornecido é inválido"))
                        End If
                    Case Else
                        ' Every other type is quoted with embedded single quotes doubled, so
                        ' O'Brien becomes 'O''Brien'.
                        RetornoValor = String.Format("'{0}'", value.ToString.Replace("'", "''"))
                End Select

                RetornoValor.IndexOf(",")
                Return RetornoValor

            End Function
            ''' <summary>
            ''' Lowercases both names under the current culture and returns the first match, or
            ''' Nothing when there is none.
            ''' </summary>
            Private Function GetColumn(ByVal column As String) As DataColumn
                Return (From c As DataColumn In Me.Schema.Cast(Of DataColumn)
                        Where c.ColumnName.ToLower = column.ToLower
                        Select c).FirstOrDefault
            End Function
            ''' <summary>
            ''' Ordinal order keeps the INSERT header and every values tuple aligned column by
            ''' column.
            ''' </summary>
            Private Function GetColumns() As List(Of DataColumn)
                Return (From column As DataColumn In Me.Schema.Cast(Of DataColumn)
                        Select column
                        Order By column.Ordinal).ToList
            End Function

        End Class

        ''' <summary>   Classe que repressenta as conexcões existentes com BD </summary>
        Protected Friend Class BDConnectionNET
            Implements IBDUAUConnection

            ''' <summary>
            ''' Without a connection, one is obtained through OPENSqlConnectionADONET. Passing a
            ''' transaction marks it as external, which makes Open, Close, BeginTransaction and
            ''' CommitTransaction do nothing here.
            ''' </summary>
            Sub New(Optional ByVal conexaoUAU As SqlConnection = Nothing, Optional ByVal Transaction As SqlTransaction = Nothing)
                Me.ConexaoBD = conexaoUAU
                If Me.ConexaoBD Is Nothing Then
                    Me.ConexaoBD = UAUADODBUtil.OPENSqlConnectionADONET(New SqlConnection, True)
                End If
                Me.TxSql = Transaction
                TransactionExterna = Not Me.TxSql Is Nothing
                Me.txQtd = 0
            End Sub
            Public ReadOnly Property TypeConnection As UAUConnectionType Implements IBDUAUConnection.TypeConnection
                Get
                    Return UAUConnectionType.SqlNet
                End Get
            End Property
            Public Sub Open() Implements IBDUAUConnection.Open
                If Not Me.TransactionExterna Then Me.ConexaoBD.Open()
            End Sub
            Public Sub Close() Implements IBDUAUConnection.Close
                If Not Me.TransactionExterna Then Me.ConexaoBD.Close()
            End Sub
            ''' <summary>
            ''' Resets the nesting count and rolls back whatever transaction is held, external ones
            ''' included. Only a transaction this class created is dropped afterwards.
            ''' </summary>
            Public Sub RollbackTransaction() Implements IBDUAUConnection.RollbackTransaction
                Me.txQtd = 0
                If Not Me.TxSql Is Nothing Then Me.TxSql.Rollback()
                If Not Me.TransactionExterna Then Me.TxSql = Nothing
            End Sub
            ''' <summary>
            ''' Commits only when the count of BeginTransaction calls returns to zero: Begin, Begin,
            ''' Commit, Commit commits once, on the second Commit. A Commit with a count of zero
            ''' does nothing.
            ''' </summary>
            Public Sub CommitTransaction() Implements IBDUAUConnection.CommitTransaction
                If Not Me.TransactionExterna Then
                    If Me.txQtd >= 1 Then
                        Me.txQtd -= 1
                        If Me.txQtd = 0 Then
                            Me.TxSql.Commit()
                            TxSql = Nothing
                        End If
                    End If
                End If
            End Sub
            ''' <summary>
            ''' The first call opens a transaction on the connection; later calls only raise the
            ''' count.
            ''' </summary>
            Public Sub BeginTransaction() Implements IBDUAUConnection.BeginTransaction
                If Not Me.TransactionExterna Then
                    If Me.TxSql Is Nothing Then Me.TxSql = Me.ConexaoBD.BeginTransaction
                    Me.txQtd += 1
                End If
            End Sub

            ''' <summary>
            ''' Statements join the held transaction when there is one, as SqlClient requires
            ''' whenever the connection has a local transaction open.
            ''' </summary>
            Public Sub Execute(ByVal sintaxe As String) Implements IBDUAUConnection.Execute
                Dim cmd = New SqlCommand(sintaxe, Me.ConexaoBD)
                If Not Me.TxSql Is Nothing Then cmd.Transaction = Me.TxSql
                cmd.ExecuteNonQuery()
            End Sub


            Function Conexao() As Object Implements IBDUAUConnection.Conexao
                Return Me.ConexaoBD
            End Function

            Function Transaction() As Object Implements IBDUAUConnection.Transaction
                Return Me.TxSql
            End Function


            Private ConexaoBD As SqlConnection
            Private TxSql As SqlTransaction
            Private txQtd As Integer
            Private TransactionExterna As Boolean

        End Class
        ''' <summary>   Classe que repressenta as conexcões existentes com BD </summary>
        Protected Friend Class BDConnectionADO
            Implements IBDUAUConnection

            ''' <summary>
            ''' TransactionExterna is set whenever a connection is supplied, whatever the
            ''' transaction argument is.
            ''' </summary>
            Sub New(ByVal cn As UAUADODB.Connection, Optional ByVal transaction As TransactionMgr = Nothing)
                Me.cnUauValue = cn
                Me.ConexaoBD = New SqlClientEntity()
                Me.tx = transaction
                Me.TransactionExterna = Not cn Is Nothing
            End Sub
            Public ReadOnly Property TypeConnection As UAUConnectionType Implements IBDUAUConnection.TypeConnection
                Get
                    Return UAUConnectionType.SqlAdo
                End Get
            End Property
            Public Sub Open() Implements IBDUAUConnection.Open
                If Not Me.TransactionExterna Then
                    ' Não implementar Transação Externa
                End If
            End Sub
            Public Sub Close() Implements IBDUAUConnection.Close
                If Not Me.TransactionExterna Then
                    ' Não implementado Transação
                End If
            End Sub
            ''' <summary>
            ''' Commit and rollback are passed to the TransactionMgr when one is set, and do nothing
            ''' otherwise.
            ''' </summary>
            Public Sub RollbackTransaction() Implements IBDUAUConnection.RollbackTransaction
                If Not Me.tx Is Nothing Then Me.tx.RollbackTransaction()
            End Sub
            Public Sub CommitTransaction() Implements IBDUAUConnection.CommitTransaction
                If Not Me.tx Is Nothing Then Me.tx.CommitTransaction()
            End Sub
            ''' <summary>
            ''' Replaces any TransactionMgr given at construction with the thread's shared
            ''' TransactionMgr, then begins it.
            ''' </summary>
            Public Sub BeginTransaction() Implements IBDUAUConnection.BeginTransaction
                Me.tx = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
                Me.tx.BeginTransaction()
            End Sub

            ''' <summary>
            ''' Runs the text through the ADO connection; no transaction is attached at this point.
            ''' </summary>
            Public Sub Execute(ByVal sintaxe As String) Implements IBDUAUConnection.Execute
                Me.cnUauValue.Execute(sintaxe)
            End Sub

            Function Conexao() As Object Implements IBDUAUConnection.Conexao
                Return Me.cnUauValue
            End Function

            Function Transaction() As Object Implements IBDUAUConnection.Transaction
                Return Me.tx
            End Function

            Private ConexaoBD As SqlClientEntity
            Private tx As TransactionMgr
            Private cnUauValue As UAUADODB.Connection
            Private TransactionExterna As Boolean

        End Class

        ''' <summary>
        ''' Holds one failure. Only one of ErroSQL and Erro is set, depending on which constructor
        ''' ran.
        ''' </summary>
        Protected Friend Class BDExceptions
            Sub New(ex As SqlException)
                Me.ErroSQL = ex
                Me.Erro = Nothing
            End Sub
            Sub New(ex As Exception)
                Me.ErroSQL = Nothing
                Me.Erro = ex
            End Sub


            Public Property ErroSQL As SqlException
            Public Property Erro As Exception

            ''' <summary>
            ''' Builds one message. An SQL error adds a "Number:..-Line:..-Message:.." line for each
            ''' server error; any other error adds its message and then each inner exception's
            ''' message; failures are separated by a blank line. The exception is returned, not
            ''' thrown; ExecuteBD throws it.
            ''' </summary>
            Public Shared Function ErrosOcorridos(ByVal dados As List(Of BDExceptions)) As Exception
                Dim retMsg As StringBuilder = New StringBuilder
                Dim sqlError As StringBuilder = New StringBuilder
                For Each erro As BDExceptions In dados
                    sqlError = New StringBuilder

                    If Not erro.ErroSQL Is Nothing Then
                        For Each sqlerro As SqlError In erro.ErroSQL.Errors
                            sqlError.AppendFormat("Number:{0}-Line:{1}-Message:{2}{3}", sqlerro.Number, sqlerro.LineNumber, sqlerro.Message, vbCrLf)
                        Next
                    End If

                    If Not erro.Erro Is Nothing Then
                        sqlError.AppendFormat("Message:{0}{1}", erro.Erro.Message, vbCrLf)
                        Dim inner = erro.Erro.InnerException
                        While Not inner Is Nothing
                            sqlError.AppendFormat("Message:{0}{1}", inner.Message, vbCrLf)
                            inner = inner.InnerException
                        End While
                    End If
                    ' colocando erro
                    retMsg.AppendFormat("{0}{1}{1}", sqlError.ToString, vbCrLf)
                Next
                Return New Exception(retMsg.ToString)

            End Function

        End Class
#End Region

    End Class

End Namespace
