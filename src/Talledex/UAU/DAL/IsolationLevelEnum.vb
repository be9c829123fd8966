Namespace UAU.DAL
    ''' <summary>
    ''' Isolation level of the transactions TransactionMgr opens; the values are ADO's, so they pass
    ''' straight to the connection.
    ''' </summary>
    Public Enum IsolationLevelEnum
        Unspecified = -1
        ReadUncommitted = 256
        ReadCommitted = 4096
        RepeatableRead = 65536
        Serializable = 1048576
    End Enum
End Namespace
