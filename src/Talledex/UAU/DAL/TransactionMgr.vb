Imports System.Runtime.InteropServices

Namespace UAU.DAL
    ''' <summary>
    ''' One per thread (ThreadTransactionMgr). Every command the entities of that thread run is
    ''' enlisted here and goes through the same connection; between BeginTransaction and the
    ''' matching CommitTransaction they share one database transaction. Calls nest: only the
    ''' outermost Begin opens the transaction and only the outermost Commit commits it, while a
    ''' Rollback at any depth undoes the whole of it.
    ''' </summary>
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class TransactionMgr

        <ThreadStatic> Private Shared _threadMgr As TransactionMgr
        Private Shared _isolationLevel As IsolationLevelEnum = IsolationLevelEnum.ReadCommitted

        Private _connection As UAUADODB.Connection
        Private _nestingCount As Integer = 0
        Private _hasBeenRolledBack As Boolean = False
        Private _executeSQLTimeOut As Integer = 0

        Protected Sub New()
        End Sub

        Public Shared Function ThreadTransactionMgr() As TransactionMgr
            If _threadMgr Is Nothing Then
                _threadMgr = New TransactionMgr()
            End If
            Return _threadMgr
        End Function

        ''' <summary>
        ''' Forgets this thread's manager; an open transaction is rolled back first.
        ''' </summary>
        Public Shared Sub ThreadTransactionMgrReset()
            If _threadMgr IsNot Nothing AndAlso _threadMgr._nestingCount > 0 Then
                _threadMgr.RollbackTransaction()
            End If
            _threadMgr = Nothing
        End Sub

        Public Shared Property IsolationLevel() As IsolationLevelEnum
            Get
                Return _isolationLevel
            End Get
            Set(ByVal value As IsolationLevelEnum)
                _isolationLevel = value
            End Set
        End Property

        Public ReadOnly Property NestingCount() As Integer
            Get
                Return _nestingCount
            End Get
        End Property

        ''' <summary>
        ''' Seconds the commands of ExecuteSql may run on this thread; 0 keeps the command's own.
        ''' </summary>
        Public Property ExecuteSQLTimeOut() As Integer
            Get
                Return _executeSQLTimeOut
            End Get
            Set(ByVal value As Integer)
                _executeSQLTimeOut = value
            End Set
        End Property

        Public ReadOnly Property HasBeenRolledBack() As Boolean
            Get
                Return _hasBeenRolledBack
            End Get
        End Property

        ''' <summary>
        ''' The open connection of this thread: the shared connection when one is open, otherwise
        ''' one opened from the configuration.
        ''' </summary>
        Public Function Connection() As UAUADODB.Connection
            If _connection Is Nothing OrElse _connection.State = UAUADODB.ObjectStateEnum.adStateClosed Then
                _connection = UAUADODBUtil.OPENSqlConnection(New UAUADODB.Connection)
            End If
            Return _connection
        End Function

        Public Sub BeginTransaction()
            If _nestingCount = 0 Then
                Dim cn As UAUADODB.Connection = Connection()
                If _isolationLevel <> IsolationLevelEnum.Unspecified Then
                    cn.IsolationLevel = CType(_isolationLevel, UAUADODB.IsolationLevelEnum)
                End If
                cn.BeginTrans()
                _hasBeenRolledBack = False
            End If
            _nestingCount += 1
        End Sub

        Public Sub CommitTransaction()
            If _nestingCount = 0 Then
                Throw New InvalidOperationException("CommitTransaction sem BeginTransaction correspondente.")
            End If
            _nestingCount -= 1
            If _nestingCount = 0 Then
                If _hasBeenRolledBack Then
                    Throw New InvalidOperationException("A transação já foi desfeita por um RollbackTransaction.")
                End If
                _connection.CommitTrans()
            End If
        End Sub

        Public Sub RollbackTransaction()
            If _nestingCount = 0 Then Return
            If Not _hasBeenRolledBack Then
                _hasBeenRolledBack = True
                _connection.RollbackTrans()
            End If
            _nestingCount = 0
        End Sub

        ''' <summary>
        ''' Gives the command this thread's connection, so it runs inside the open transaction;
        ''' an entity given a NotRecommendedConnection runs on that one.
        ''' </summary>
        Public Sub Enlist(ByVal cmd As UAUADODB.Command, ByVal entity As BusinessEntity)
            If entity IsNot Nothing AndAlso entity.NotRecommendedConnection IsNot Nothing Then
                cmd.ActiveConnection = entity.NotRecommendedConnection
            Else
                cmd.ActiveConnection = Connection()
            End If
        End Sub

        ''' <summary>
        ''' Takes the connection back from a command run through Enlist.
        ''' </summary>
        Public Sub DeEnlist(ByVal cmd As UAUADODB.Command, ByVal entity As BusinessEntity)
            cmd.ActiveConnection = Nothing
        End Sub
    End Class
End Namespace
