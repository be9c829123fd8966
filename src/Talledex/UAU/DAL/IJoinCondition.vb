Imports UAUADODB

Namespace UAU.DAL
''' <summary>
''' A where parameter that also names JoinColumn, the column compared with Column.
''' </summary>
Public Interface IJoinCondition
    Inherits IWhereParameter

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the column name to be compared with the where parameter column.
    ''' </summary>
    ''' <value>Column name</value>
    ''' <returns>Column name.</returns>
    ''' <remarks></remarks>
    Property JoinColumn() As String

#End Region

End Interface
End Namespace
