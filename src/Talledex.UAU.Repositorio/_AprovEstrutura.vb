''' <summary>
''' The column names of the Aprov_Estrutura table, for AprovEstruturaInfo.ColumnNames.
''' </summary>
Partial Public MustInherit Class _AprovEstrutura

    ''' <summary>
    ''' Wraps the ColumnNames constants as read-only properties so COM clients, which cannot see
    ''' ColumnNames, can still read each column name.
    ''' </summary>
    <ComClass()> _
    Public Class AprovEstruturaColumnNames

        Public ReadOnly Property CodApEst As String
            Get
                Return ColumnNames.CodApEst
            End Get
        End Property

        Public ReadOnly Property DescrApEst As String
            Get
                Return ColumnNames.DescrApEst
            End Get
        End Property

        Public ReadOnly Property OrdenadorApEst As String
            Get
                Return ColumnNames.OrdenadorApEst
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Each value is the exact column name, so a rename needs only this constant to change, and
        ''' the COM properties above follow it.
        ''' </summary>
        Public Const CodApEst As String = "CodApEst"
        Public Const DescrApEst As String = "DescrApEst"
        Public Const OrdenadorApEst As String = "OrdenadorApEst"
    End Class

End Class
