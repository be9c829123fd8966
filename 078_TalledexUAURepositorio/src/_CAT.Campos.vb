''' <summary>
''' The row fields and the clauses of CAT that its properties and Where, Aggregate and Joins read
''' (the file that declared them, _CAT.vb, repeats _CAT.4.vb and stays out of the build).
''' </summary>
Partial Public MustInherit Class _CAT

    Private fields As New MyFields()

    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

    Private _joins As JoinsProxy = Nothing

End Class
