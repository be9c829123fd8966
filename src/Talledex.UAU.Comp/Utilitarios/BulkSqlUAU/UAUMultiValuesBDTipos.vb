Namespace Utilitarios.BulkSqlUAU

    ''' <summary> Operação que uma linha acumulada em UAUMultiValuesBD fará no BD. </summary>
    Public Enum UAUBDState
        Insert
        Update
        Delete
    End Enum

    ''' <summary> Ordem em que ExecuteBD executa os blocos de insert, update e delete. </summary>
    Public Enum UAUBDOrder
        InsertUpdateDelete
        InsertDeleteUpdate
        UpdateInsertDelete
        UpdateDeleteInsert
        DeleteInsertUpdate
        DeleteUpdateInsert
    End Enum

    ''' <summary> Tipo da conexão usada: ADO (UAUADODB) ou ADO.NET (SqlClient). </summary>
    Public Enum UAUConnectionType
        SqlAdo
        SqlNet
    End Enum

    ''' <summary> Linha de insert: colunas e valores. </summary>
    Public Interface IUAURow
        Sub Add(ByVal column As String, ByVal value As Object)
        ReadOnly Property TableName As String
        ReadOnly Property RowState As UAUBDState
    End Interface

    ''' <summary> Linha de update ou delete: colunas, valores e filtros. </summary>
    Public Interface IUAURowFilter
        Sub Add(ByVal column As String, ByVal value As Object)
        Sub AddFilter(ByVal column As String, ByVal value As Object)
        Sub AddFilter(ByVal sintaxeSemWhere As String)
        ReadOnly Property TableName As String
        ReadOnly Property RowState As UAUBDState
    End Interface

    ''' <summary> Conexão em que UAUMultiValuesBD executa as sintaxes montadas. </summary>
    Public Interface IBDUAUConnection
        ReadOnly Property TypeConnection As UAUConnectionType
        Sub Open()
        Sub Close()
        Sub BeginTransaction()
        Sub CommitTransaction()
        Sub RollbackTransaction()
        Sub Execute(ByVal sintaxe As String)
        Function Conexao() As Object
        Function Transaction() As Object
    End Interface

End Namespace
